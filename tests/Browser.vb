''' <summary>
''' Drives the started site over HTTP as a browser does: keeps the session cookie, follows no
''' redirect, and posts a page's form back with its hidden __VIEWSTATE and __EVENTVALIDATION.
''' </summary>
Public Class Browser
    Public Shared ReadOnly Repo As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer}) With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}
    Private PagePath As String
    Public Page As String

    Public Function Open(ByVal path As String) As HttpResponseMessage
        PagePath = path
        Return Send(New HttpRequestMessage(HttpMethod.Get, path))
    End Function

    ''' <summary>A plain form post, as the newsletter form on index.aspx makes.</summary>
    Public Function Post(ByVal path As String, ByVal ParamArray fields() As (String, String)) As HttpResponseMessage
        Return Send(New HttpRequestMessage(HttpMethod.Post, path) With {.Content = New FormUrlEncodedContent(fields.Select(Function(f) New KeyValuePair(Of String, String)(f.Item1, f.Item2)))})
    End Function

    ''' <summary>Posts the last page opened back to itself, with its hidden state.</summary>
    Public Function PostBack(ByVal ParamArray fields() As (String, String)) As HttpResponseMessage
        Dim state = Text.RegularExpressions.Regex.Matches(Page, "name=""(__VIEWSTATE|__EVENTVALIDATION)"" id=""\w+"" value=""([^""]*)""").Select(Function(m) (m.Groups(1).Value, m.Groups(2).Value))
        Return Post(PagePath, state.Concat(fields).ToArray())
    End Function

    Private Function Send(ByVal request As HttpRequestMessage) As HttpResponseMessage
        Dim response = Client.Send(request)
        If response.StatusCode = HttpStatusCode.OK Then Page = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    Public Shared Function RedirectOf(ByVal response As HttpResponseMessage) As String
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Return New Uri(response.RequestMessage.RequestUri, response.Headers.Location).PathAndQuery
    End Function

    ''' <summary>Runs SQL on the site's database with sqlite3 and returns its output lines.</summary>
    Public Shared Function Sql(ByVal query As String) As String()
        Dim run = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("sqlite3", {Path.Combine(Repo, "src/db/atlas.mdb"), query}) With {.RedirectStandardOutput = True})
        Dim output = run.StandardOutput.ReadToEnd()
        run.WaitForExit()
        Return output.Split(ControlChars.Lf, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>Counts the handles that the site's Mono process holds open on its database.</summary>
    Public Shared Function DatabaseHandles() As Integer
        Dim site = Diagnostics.Process.GetProcessesByName("mono").Single(Function(p) File.ReadAllText($"/proc/{p.Id}/cmdline").Contains("fastcgi-mono-server4.exe"))
        Return Directory.GetFiles($"/proc/{site.Id}/fd").Count(Function(fd) New FileInfo(fd).LinkTarget = Path.Combine(Repo, "src/db/atlas.mdb"))
    End Function

    Public Shared Function MailLog() As String
        Return File.ReadAllText(Path.Combine(Repo, "run/mail.log"))
    End Function
End Class
