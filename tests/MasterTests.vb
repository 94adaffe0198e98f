Imports Xunit

<Collection("Site")>
Public Class MasterTests
    Private ReadOnly site As SiteFixture

    Public Sub New(fixture As SiteFixture)
        site = fixture
    End Sub

    ''' <summary>
    ''' Both field names start with "ctl00$", so Post sends them unprefixed, as the master page's
    ''' header controls rather than MainContent ones.
    ''' </summary>
    <Fact>
    Public Sub HeaderSearchRedirectsWithTheTextAsOneQueryValue()
        Dim browser As New Browser(site.BaseUrl)
        browser.Open("Account/Login.aspx")
        Dim target As String = browser.Post("ctl00$tb_google", "a & b", "ctl00$bt_google", "Search")
        Assert.Equal("http://www.google.com/search?q=a+%26+b", target)
    End Sub

    <Fact>
    Public Sub SignInShowsTheUserAndLogOutAndAWrongPasswordStays()
        Dim browser As New Browser(site.BaseUrl)
        ' Without a sign-in each page must end, after the redirects, on the login page showing the
        ' Log In link.
        For Each signedInPage As String In {"EditProfile.aspx", "SheetUploading.aspx"}
            Assert.Contains(">Log In</a>", browser.Open(signedInPage))
            Assert.EndsWith("/Account/Login.aspx", browser.Url.AbsolutePath)
        Next
        ' Html still holds the login page from the loop's last pass; the link is relative because
        ' that page sits under Account/.
        Assert.Contains("href=""../UseProfileDisplay.aspx""", browser.Html)
        browser.SignIn("anna", "wrong")
        Assert.EndsWith("/Account/Login.aspx", browser.Url.AbsolutePath)
        Assert.DoesNotContain("Log Out", browser.Html)
        browser.SignIn("anna", "anna-pass")
        Assert.Contains("Welcome <span>anna</span>", browser.Html)
        Assert.Contains("Log Out", browser.Html)
    End Sub
End Class
