Imports System.Text.RegularExpressions
Imports Xunit

<Collection("Site")>
Public Class SheetPageTests
    Private ReadOnly site As SiteFixture
    Private ReadOnly browser As Browser
    Private ReadOnly id As String

    ''' <summary>
    ''' Each test gets its own sheet: the "N" GUID gives a name no other test uses, so AddSheet's
    ''' lookup by name finds exactly one ID.
    ''' </summary>
    Public Sub New(fixture As SiteFixture)
        site = fixture
        browser = New Browser(site.BaseUrl)
        browser.SignIn("anna", "anna-pass")
        id = site.AddSheet(browser, "Sheet " & Guid.NewGuid().ToString("N"), "History")
    End Sub

    <Fact>
    Public Sub DetailsShowTheSheet()
        Dim page As String = browser.Open($"Details.aspx?ID={id}")
        Assert.Contains("<td>Subject</td><td>History</td>", page)
        Assert.Contains("<td>Creator</td><td>anna</td>", page)
    End Sub

    <Fact>
    Public Sub ShowItShowsTheSheet()
        ' sqlite3 joins the two columns with "|", so row(0) is the name and row(1) the stored file
        ' path.
        Dim row As String() = site.Sql($"SELECT ShtName, ShtFile FROM ActivitySheet WHERE ID = {id}").Split("|"c)
        Dim page As String = browser.Open($"ShowIt.aspx?ID={id}")
        Assert.Contains($"<td>Name</td><td>{row(0)}</td>", page)
        Assert.Contains($"href=""{row(1)}""", page)
    End Sub

    <Fact>
    Public Sub CommentsFromDetailsAndShowItAreListed()
        browser.Open($"Details.aspx?ID={id}")
        ' Details and ShowIt use different control names for the same comment form.
        browser.Post("tb_CommTitle", "First title", "tb_commBody", "From details", "btn_AddComm", "Add comment")
        browser.Open($"ShowIt.aspx?ID={id}")
        browser.Post("tb_TitleCom", "Second title", "tb_ComntBody", "From show", "btn_AddComnt", "Add comment")
        ' Adding a comment on ShowIt must end back on ShowIt for the same sheet.
        Assert.EndsWith($"ShowIt.aspx?ID={id}", browser.Url.PathAndQuery)
        Dim page As String = browser.Open($"Details.aspx?ID={id}")
        ' Both comments must be listed on Details, each with anna as author.
        Assert.Contains("<td>anna</td><td>First title</td><td>From details</td>", page)
        Assert.Contains("<td>anna</td><td>Second title</td><td>From show</td>", page)
    End Sub

    <Fact>
    Public Sub CheckedTagsAndANewTagAreLinked()
        ' The tag name contains the sheet ID, so no other test creates the same tag.
        Dim tag As String = "new " & id
        browser.Open($"Details.aspx?ID={id}")
        browser.Post("tb_AddNewTag", tag, "btn_AddNewTag", "Add tag")
        ' "1|id" means exactly one link to this tag, and it points to this sheet.
        Assert.Equal($"1|{id}", site.Sql($"SELECT COUNT(*), MAX(st.Sheets_fkID) FROM Tags t JOIN SheetsTags st ON st.Tags_fkID = t.ID WHERE t.Tags = '{tag}'"))
        ' Html is now the page the first add returned, so this posts that form.
        browser.Post("tb_AddNewTag", "other " & id, "btn_AddNewTag", "Add tag")

        Dim other As String = site.AddSheet(browser, "Checked tags " & id)
        Dim page As String = browser.Open($"Details.aspx?ID={other}")
        Dim checks As New Dictionary(Of String, String)
        For Each label As String In {tag, "other " & id}
            ' Each checkbox is found by its label text; group 1 is its posted name, which Post
            ' keeps unchanged when it starts with "ctl00$", and group 2 its value.
            Dim box As Match = Regex.Match(page, "name=""([^""]+)"" value=""([^""]+)"" /><label for=""[^""]+"">" & label & "<")
            checks(box.Groups(1).Value) = box.Groups(2).Value
        Next
        ' This key gets the MainContent prefix.
        checks("btn_AddTagToDb") = "Tag the sheet"
        browser.Post(checks)
        ' The inner ORDER BY sorts the tags before GROUP_CONCAT joins them, so "new …" comes
        ' before "other …", and exactly these two must be linked.
        Assert.Equal($"new {id}|other {id}", site.Sql($"SELECT GROUP_CONCAT(t.Tags, '|') FROM (SELECT t.Tags FROM SheetsTags st JOIN Tags t ON t.ID = st.Tags_fkID WHERE st.Sheets_fkID = {other} ORDER BY t.Tags) t"))
    End Sub

    <Fact>
    Public Sub ALikeCountsOnceAndDisablesTheLink()
        browser.Open($"ShowIt.aspx?ID={id}")
        ' The copy is taken before the like, while ShowIt still offers the link.
        Dim stale As String = browser.Html
        browser.Open($"Details.aspx?ID={id}")
        ' Posting __EVENTTARGET copies the LinkButton's postback; "__" keys are sent unprefixed.
        Dim page As String = browser.Post("__EVENTTARGET", "ctl00$MainContent$LinkButton1")
        Assert.Equal("1", site.Sql($"SELECT Likes FROM ActivitySheet WHERE ID = {id}"))
        ' After the like the link must render disabled, with no href.
        Assert.Contains("<a id=""ctl00_MainContent_LinkButton1"" class=""aspNetDisabled"">", page)

        browser.Open($"ShowIt.aspx?ID={id}")
        ' Open sets Url to ShowIt, and swapping in the old HTML makes Post send the form as it was
        ' before the like, a second like from anna that must not count.
        browser.Html = stale
        browser.Post("__EVENTTARGET", "ctl00$MainContent$LinkButton1")
        Assert.Equal("1", site.Sql($"SELECT Likes FROM ActivitySheet WHERE ID = {id}"))

        ' A second user's like must count.
        Dim ben As New Browser(site.BaseUrl)
        ben.SignIn("ben", "ben-pass")
        ben.Open($"ShowIt.aspx?ID={id}")
        ben.Post("__EVENTTARGET", "ctl00$MainContent$LinkButton1")
        ' The expected result is two likes and one usersheetliking row for each of anna and ben.
        Assert.Equal("2|anna,ben", site.Sql($"SELECT Likes, (SELECT GROUP_CONCAT(liker) FROM usersheetliking WHERE sheetid = {id}) FROM ActivitySheet WHERE ID = {id}"))
    End Sub

    <Fact>
    Public Sub ASecondRatingReplacesTheFirst()
        browser.Open($"Details.aspx?ID={id}")
        ' The value posts as the MainContent Rating1 field; the Rating control keeps only whole
        ' numbers from 1 to MaxRating.
        browser.Post("Rating1", "4", "btn_SaveRating", "Save rating")
        Assert.Equal("4|anna", site.Sql($"SELECT Rating, Rater FROM UserSheetRating WHERE SheetID = {id}"))
        browser.Open($"ShowIt.aspx?ID={id}")
        browser.Post("Rating1", "2", "btn_SaveRating", "Save rating")
        ' A single "2|anna" line means the first row was replaced; a second row would print a
        ' second line.
        Assert.Equal("2|anna", site.Sql($"SELECT Rating, Rater FROM UserSheetRating WHERE SheetID = {id}"))
    End Sub
End Class
