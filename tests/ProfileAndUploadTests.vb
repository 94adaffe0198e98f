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
        ' "Science" replaces AddSheet's default subject of Maths.
        Dim id As String = site.AddSheet(browser, "Upload check", "Science")
        Assert.EndsWith("/List.aspx", browser.Url.AbsolutePath)
        Assert.Contains("Upload check", browser.Html)
        ' sqlite3 prints the columns joined by "|" and Sql trims the trailing newline, so one row
        ' is one line split on "|".
        Dim row As String = site.Sql($"SELECT ShtFile, ShtSubject, ShtGrade, ShtCreator, ShtRegDate FROM ActivitySheet WHERE ID = {id}")
        ' The file must be stored under Sheets/ with a 36-character GUID-style name and .txt,
        ' grade 4 as AddSheet posts it, creator anna, and today's date at midnight; {{36}} is an
        ' escaped brace in the interpolated string.
        Assert.Matches($"^Sheets/[0-9a-f-]{{36}}\.txt\|Science\|4\|anna\|{Date.Today:yyyy-MM-dd} 00:00:00$", row)
        ' ShtFile is relative to the site's folder, so joining it to Folder finds the stored file.
        Dim sheet As String = Path.Combine(site.Folder, row.Split("|"c)(0))
        Assert.Equal("sheet Upload check", File.ReadAllText(sheet))

        ' Another sheet from a file of the same name, or a file sent with the header search, leaves it.
        browser.Open("SheetUploading.aspx")
        browser.Post(New Dictionary(Of String, String) From {{"tb_SName", "Same file name"}, {"Button1", "Upload"}}, Tuple.Create("fup_SFile", "Upload check.txt", Text.Encoding.UTF8.GetBytes("another sheet")))
        Dim files As Integer = Directory.GetFiles(Path.GetDirectoryName(sheet)).Length
        browser.Open("SheetUploading.aspx")
        ' The "ctl00$" keys go unprefixed, making this the master page's search button with a file
        ' attached; its off-site redirect is returned, not loaded.
        browser.Post(New Dictionary(Of String, String) From {{"ctl00$tb_google", "maths"}, {"ctl00$bt_google", "Search"}}, Tuple.Create("fup_SFile", "search.txt", Text.Encoding.UTF8.GetBytes("not a sheet")))
        Assert.Equal("sheet Upload check", File.ReadAllText(sheet))
        Assert.Equal(files, Directory.GetFiles(Path.GetDirectoryName(sheet)).Length)
    End Sub

    <Fact>
    Public Sub EditedProfileIsShownAgain()
        Dim browser As New Browser(site.BaseUrl)
        browser.SignIn("ben", "ben-pass")
        ' Renaming ben's row makes EditProfile find no profile for ben; the row is put back before
        ' any assertion, so a failing check does not leave it renamed.
        site.Sql("UPDATE UserProfile SET DinerId = 'ben away' WHERE DinerId = 'ben'")
        Dim blank As String = browser.Open("EditProfile.aspx")
        site.Sql("UPDATE UserProfile SET DinerId = 'ben' WHERE DinerId = 'ben away'")
        Assert.Contains("id=""ctl00_MainContent_tb_FirstName""", blank)
        browser.Open("EditProfile.aspx")
        browser.Post("tb_FirstName", "Benjamin", "tb_Age", "51", "ddl_Day", "31", "ddl_Month", "12", "ddl_Year", "1975", "btn_Submit", "Save")
        Dim page As String = browser.Open("EditProfile.aspx")
        Assert.Contains("value=""Benjamin""", page)
        Assert.Contains("value=""Cole""", page)
        Assert.Contains("value=""51""", page)
        ' Three selected options with these values means day, month and year each show the saved
        ' birth date.
        Assert.Equal(3, Regex.Matches(page, "selected=""selected"" value=""(31|12|1975)""").Count)

        browser.Post("tb_FirstName", "Ben", "ddl_Day", "31", "ddl_Month", "2", "ddl_Year", "1976", "btn_Submit", "Save")
        Assert.Equal("Ben|02/29/1976", site.Sql("SELECT FirstName, DateOfBirth FROM UserProfile WHERE DinerId = 'ben'"))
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
        ' Substring(2) drops the leading "~/" to give a path relative to the site's folder.
        Assert.Equal(png, File.ReadAllBytes(Path.Combine(site.Folder, portrait.Substring(2))))
        ' Substring(9) drops "~/Images/", leaving the file name the page must link to.
        Assert.Contains("src=""Images/" & portrait.Substring(9), browser.Open("EditProfile.aspx"))

        ' A .png name with text content must leave the stored portrait unchanged.
        browser.Post(New Dictionary(Of String, String) From {{"btn_Submit", "Save"}}, Tuple.Create("fup_Picture", "notes.png", Text.Encoding.UTF8.GetBytes("not an image")))
        Assert.Equal(portrait, site.Sql("SELECT portrait FROM UserProfile WHERE DinerId = 'anna'"))
    End Sub
End Class
