Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

<Collection("Site")>
Public Class ProfileAndUploadTests
    Private ReadOnly site As SiteFixture

    Public Sub New(fixture As SiteFixture)
        site = fixture
    End Sub

    <Fact>
    Public Sub UploadStoresTheFileAndTheRowAndListsTheSheet()
        Dim browser As New Browser(site.BaseUrl)
        browser.SignIn("anna", "anna-pass")
        Dim id As String = site.AddSheet(browser, "Upload check", "Science")
        Assert.EndsWith("/List.aspx", browser.Url.AbsolutePath)
        Assert.Contains("Upload check", browser.Html)
        Assert.Equal("sheet Upload check", File.ReadAllText(Path.Combine(site.Folder, "Sheets", "Upload check.txt")))
        Assert.Equal($"Sheets/Upload check.txt|Science|4|anna|{Date.Today:yyyy-MM-dd} 00:00:00",
                     site.Sql($"SELECT ShtFile, ShtSubject, ShtGrade, ShtCreator, ShtRegDate FROM ActivitySheet WHERE ID = {id}"))
    End Sub

    <Fact>
    Public Sub EditedProfileIsShownAgain()
        Dim browser As New Browser(site.BaseUrl)
        browser.SignIn("ben", "ben-pass")
        browser.Open("EditProfile.aspx")
        browser.Post("tb_FirstName", "Benjamin", "tb_Age", "51", "ddl_Day", "31", "ddl_Month", "12", "ddl_Year", "1975", "btn_Submit", "Save")
        Dim page As String = browser.Open("EditProfile.aspx")
        Assert.Contains("value=""Benjamin""", page)
        Assert.Contains("value=""Cole""", page)
        Assert.Contains("value=""51""", page)
        Assert.Equal(3, Regex.Matches(page, "selected=""selected"" value=""(31|12|1975)""").Count)
    End Sub

    <Fact>
    Public Sub PngPortraitIsSavedAndANonImageLeavesIt()
        Dim png As Byte() = Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAIAAACQd1PeAAAADElEQVR4nGP4z8AAAAMBAQDJ/pLvAAAAAElFTkSuQmCC")
        Dim browser As New Browser(site.BaseUrl)
        browser.SignIn("anna", "anna-pass")
        browser.Open("EditProfile.aspx")
        browser.Post(New Dictionary(Of String, String) From {{"btn_Submit", "Save"}}, Tuple.Create("fup_Picture", "me.jpg", png))
        Dim portrait As String = site.Sql("SELECT portrait FROM UserProfile WHERE DinerId = 'anna'")
        Assert.Matches("^~/Images/[0-9a-f-]{36}\.png$", portrait)
        Assert.Equal(png, File.ReadAllBytes(Path.Combine(site.Folder, portrait.Substring(2))))
        Assert.Contains("src=""Images/" & portrait.Substring(9), browser.Open("EditProfile.aspx"))

        browser.Post(New Dictionary(Of String, String) From {{"btn_Submit", "Save"}}, Tuple.Create("fup_Picture", "notes.png", Text.Encoding.UTF8.GetBytes("not an image")))
        Assert.Equal(portrait, site.Sql("SELECT portrait FROM UserProfile WHERE DinerId = 'anna'"))
    End Sub
End Class
