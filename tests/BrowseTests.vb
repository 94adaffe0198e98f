Imports Xunit

''' <summary>
''' The "Site" collection shares one SiteFixture, so one running site and one database, with the
''' other test classes, and xUnit runs a collection's tests one at a time. Rows added by earlier
''' tests stay, so these assertions look for their own named rows rather than counting.
''' </summary>
<Collection("Site")>
Public Class BrowseTests
    Private ReadOnly site As SiteFixture
    Private ReadOnly browser As Browser

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own Browser with its own
    ''' cookies, already signed in as anna.
    ''' </summary>
    Public Sub New(fixture As SiteFixture)
        site = fixture
        browser = New Browser(site.BaseUrl)
        browser.SignIn("anna", "anna-pass")
    End Sub

    <Fact>
    Public Sub ListShowsTheSheetsWithTheirLinks()
        ' AddSheet leaves the browser on whatever page the upload led to, and returns the new
        ' row's ID as the text sqlite3 printed.
        Dim id As String = site.AddSheet(browser, "Listed sheet")
        Dim page As String = browser.Open("List.aspx")
        Assert.Contains("<td>Listed sheet</td>", page)
        Assert.Contains($"href=""Details.aspx?ID={id}""", page)
        Assert.Contains($"href=""ShowIt.aspx?ID={id}""", page)
        ' The [^>]* keeps the match inside one tag, so SheetUploading.aspx must appear in the
        ' ImageButton1 element itself.
        Assert.Matches("ImageButton1""[^>]*SheetUploading\.aspx", page)
    End Sub

    <Fact>
    Public Sub TagSearchListsExactlyTheSheetsWithThatTag()
        Dim tagged As String = site.AddSheet(browser, "Tagged for search")
        site.AddSheet(browser, "Not tagged for search")
        browser.Open($"Details.aspx?ID={tagged}")
        ' "cut & paste" checks encoding: the link must carry the & as %26 and the spaces as +, so
        ' the whole name stays one TagName value.
        browser.Post("tb_AddNewTag", "cut & paste", "btn_AddNewTag", "Add tag")
        Assert.Contains("SheetTags.aspx?TagName=cut+%26+paste", browser.Open("List.aspx"))
        Dim page As String = browser.Post("tb_TagSearch", "cut & paste", "btn_TagSearch", "Find sheets")
        ' Send sets Url only for the request that finally returns a page, so Url is the redirect's
        ' end and Query must be exactly this one value.
        Assert.Equal("?TagName=cut+%26+paste", browser.Url.Query)
        Assert.Contains("Tagged for search", page)
        ' The second sheet exists but has no tag, so its absence shows the search filters.
        Assert.DoesNotContain("Not tagged for search", page)
    End Sub

    <Fact>
    Public Sub SheetTagsAllDetailsAndProfilesShowTheirRows()
        Dim id As String = site.AddSheet(browser, "Overview sheet")
        browser.Open($"Details.aspx?ID={id}")
        browser.Post("tb_AddNewTag", "overview", "btn_AddNewTag", "Add tag")
        Assert.Contains("<td>Overview sheet</td><td>overview</td>", browser.Open("SheetsTags.aspx"))
        browser.Open("SheetDetails.aspx")
        ' The row is checked only in the page returned after the Button1 postback.
        Assert.Contains("<td>Overview sheet</td>", browser.Post("Button1", "Refresh"))
        Dim profiles As String = browser.Open("UseProfileDisplay.aspx")
        Assert.Contains("<td>anna</td>", profiles)
        ' Both accounts must be listed, though only anna signs in within this test.
        Assert.Contains("<td>ben</td>", profiles)
        Assert.Contains("<h2>Profiles</h2>", profiles)
        Assert.Contains("Link tags", browser.Open("LinkTagToSheet.aspx"))
    End Sub
End Class
