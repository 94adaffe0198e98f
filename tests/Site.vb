Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Starts the site with the repository's start script on its own port, in a copy of src/ with a
''' fresh database, and stops it by process id when the tests are done.
''' </summary>
Public Class SiteFixture
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "tws-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly BaseUrl As String
    Private ReadOnly server As Process

    Public Sub New()
        Dim repo As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
        Run("cp", "-r", Path.Combine(repo, "src"), Folder)
        For Each leftover As String In Directory.GetFiles(Path.Combine(Folder, "App_Data"), "*.db*")
            File.Delete(leftover)
        Next
        Dim port As Integer = 20000 + Random.Shared.Next(20000)
        BaseUrl = $"http://127.0.0.1:{port}/"
        server = Process.Start(Path.Combine(repo, "start"), {port.ToString(), Folder})
        Dim browser As New Browser(BaseUrl)
        For attempt As Integer = 1 To 120
            Try
                If browser.Open("Account/Login.aspx").Contains("LoginUser") Then Return
            Catch ex As HttpRequestException
            End Try
            Threading.Thread.Sleep(1000)
        Next
        Throw New TimeoutException("the site did not start")
    End Sub

    ''' <summary>Runs a query with the sqlite3 command on the site's database and returns its output.</summary>
    Public Function Sql(query As String) As String
        Return Run("sqlite3", Path.Combine(Folder, "App_Data", "Sheets.db"), query).Trim()
    End Function

    ''' <summary>Uploads a sheet through SheetUploading.aspx as the signed-in user and returns its ID.</summary>
    Public Function AddSheet(browser As Browser, name As String, Optional subject As String = "Maths") As String
        browser.Open("SheetUploading.aspx")
        browser.Post(New Dictionary(Of String, String) From {{"tb_SName", name}, {"dd_ShtSubjects", subject}, {"dd_Shtgrade", "4"}, {"Button1", "Upload"}},
                     Tuple.Create("fup_SFile", name & ".txt", Text.Encoding.UTF8.GetBytes("sheet " & name)))
        Return Sql($"SELECT ID FROM ActivitySheet WHERE ShtName = '{name}'")
    End Function

    Private Shared Function Run(program As String, ParamArray args As String()) As String
        Dim info As New ProcessStartInfo(program, args) With {.RedirectStandardOutput = True}
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Run("kill", server.Id.ToString())
        server.WaitForExit(30000)
        Directory.Delete(Folder, True)
    End Sub
End Class

<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of SiteFixture)
End Class

''' <summary>
''' A browser: keeps cookies, follows the site's own redirects, and posts a page's form back with
''' its hidden fields. Field names not starting "ctl00$" or "__" are controls of the page's MainContent.
''' </summary>
Public Class Browser
    Private ReadOnly client As HttpClient
    Public Url As Uri
    Public Html As String

    Public Sub New(baseUrl As String)
        client = New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = New Uri(baseUrl)}
    End Sub

    Public Function Open(path As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Get, path))
    End Function

    ''' <summary>Posts the current page's form; returns the page it leads to, or an outside redirect's address.</summary>
    Public Function Post(fields As Dictionary(Of String, String), Optional file As Tuple(Of String, String, Byte()) = Nothing) As String
        Dim values As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input type=""(?:hidden|text)""([^>]*)>")
            Dim value As Match = Regex.Match(input.Value, " value=""([^""]*)""")
            values(Regex.Match(input.Value, " name=""([^""]+)""").Groups(1).Value) = WebUtility.HtmlDecode(value.Groups(1).Value)
        Next
        For Each list As Match In Regex.Matches(Html, "<select name=""([^""]+)""[^>]*>.*?selected=""selected"" value=""([^""]*)""", RegexOptions.Singleline)
            values(list.Groups(1).Value) = WebUtility.HtmlDecode(list.Groups(2).Value)
        Next
        For Each field As KeyValuePair(Of String, String) In fields
            values(If(field.Key.StartsWith("ctl00$") OrElse field.Key.StartsWith("__"), field.Key, "ctl00$MainContent$" & field.Key)) = field.Value
        Next
        Dim form As New MultipartFormDataContent()
        For Each field As KeyValuePair(Of String, String) In values
            form.Add(New StringContent(field.Value), field.Key)
        Next
        If file IsNot Nothing Then form.Add(New ByteArrayContent(file.Item3), "ctl00$MainContent$" & file.Item1, file.Item2)
        Return Send(New HttpRequestMessage(HttpMethod.Post, Url) With {.Content = form})
    End Function

    ''' <summary>Posts the current page's form with the given name, value pairs.</summary>
    Public Function Post(ParamArray fields As String()) As String
        Dim values As New Dictionary(Of String, String)
        For i As Integer = 0 To fields.Length - 1 Step 2
            values(fields(i)) = fields(i + 1)
        Next
        Return Post(values)
    End Function

    Public Sub SignIn(user As String, password As String)
        Open("Account/Login.aspx")
        Post("LoginUser$UserName", user, "LoginUser$Password", password, "LoginUser$LoginButton", "Log In")
    End Sub

    Private Function Send(request As HttpRequestMessage) As String
        Dim response As HttpResponseMessage = client.Send(request)
        Dim target As Uri = response.Headers.Location
        If target IsNot Nothing Then
            target = New Uri(request.RequestUri, target)
            If target.Host <> "127.0.0.1" Then Return target.AbsoluteUri
            Return Send(New HttpRequestMessage(HttpMethod.Get, target))
        End If
        Url = request.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function
End Class
