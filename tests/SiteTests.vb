Imports System.Text.RegularExpressions

''' <summary>
''' One test a job of the site, and the rules they rest on, against the site as start.sh serves it.
''' </summary>
Public Class SiteTests
    ''' <summary>
    ''' The hidden field that Web Forms reads to learn which control raised a postback; setting it
    ''' to a control's name, such as BTNLOGOUT or grvnewsletter, fires that control's event with no
    ''' click.
    ''' </summary>
    Private Const EventTarget As String = "__EVENTTARGET"

    ''' <summary>
    ''' Runs once, before the first test: it seeds the admin login that LoggedIn posts, then polls
    ''' index.aspx once a second, up to 180 times. A refused connection throws HttpRequestException
    ''' and is swallowed so that polling goes on; if the site never answers, the loop ends quietly
    ''' and the tests fail on their own requests.
    ''' </summary>
    Shared Sub New()
        Browser.Sql("insert into AdminLogin (UserName, Passcode) values ('agent', 'harbor-test')")
        ' The site may still be starting.
        For tries = 1 To 180
            Try
                If New Browser().Open("index.aspx").StatusCode = HttpStatusCode.OK Then Exit For
            Catch ex As HttpRequestException
            End Try
            Threading.Thread.Sleep(1000)
        Next
    End Sub

    ''' <summary>
    ''' Appends the first eight hex digits of a new GUID ("N" has no hyphens), so "Ann" becomes
    ''' "Ann" plus eight digits, and each test can find its own rows in shared tables.
    ''' </summary>
    Private Shared Function Unique(ByVal word As String) As String
        Return word & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>
    ''' Opening admin.aspx first gives PostBack the view state it needs. The login must answer with
    ''' a redirect to AdminNewsletter.aspx, and opening that page leaves it as the browser's Page
    ''' and post-back target. The session cookie in the browser's handler carries the login.
    ''' </summary>
    Private Shared Function LoggedIn() As Browser
        Dim b As New Browser
        b.Open("admin.aspx")
        Assert.Equal("/AdminNewsletter.aspx", Browser.RedirectOf(b.PostBack(("txt_UserName", "agent"), ("txt_Password", "harbor-test"), ("btnLogin", "Log in"))))
        b.Open("AdminNewsletter.aspx")
        Return b
    End Function

    ''' <summary>
    ''' Posts the subscribe form directly, with no view state; change is "A" to add or "D" to
    ''' delete, and the redirect path is returned for the caller to check.
    ''' </summary>
    Private Shared Function Newsletter(ByVal b As Browser, ByVal name As String, ByVal change As String) As String
        Return Browser.RedirectOf(b.Post("subscribe.aspx", ("txtname", name), ("txtemail", name & "@example.com"), ("change", change)))
    End Function

    <Fact>
    Public Sub HomePageShowsTheHotDealsInTableOrder()
        Dim b As New Browser
        b.Open("index.aspx")
        ' sqlite3 prints each row as columns joined by '|'. With no ORDER BY, row i-1 of the
        ' output is expected in slot i of the page.
        Dim rows = Browser.Sql("select [from], [to], price from hotdeals")
        Assert.Equal(8, rows.Length)
        For i = 1 To 8
            Dim cells = rows(i - 1).Split("|"c)
            Assert.Contains($"<span id=""from{i}"">{cells(0)}</span></td><td><span id=""to{i}"">{cells(1)}</span></td><td><span id=""lblprice{i}"">{cells(2)}</span>", b.Page)
        Next
        ' Zero means no reader or connection left the database file open after the page was
        ' rendered.
        Assert.Equal(0, Browser.DatabaseHandles())
    End Sub

    <Fact>
    Public Sub FewerThanEightHotDealsFillTheSlotsTheyHave()
        ' Row 8 is kept in a side table so that Finally can put back the same row even when an
        ' assertion fails.
        Browser.Sql("create table kept as select * from hotdeals where id = 8; delete from hotdeals where id = 8")
        Try
            Dim seventh = Browser.Sql("select [from] from hotdeals where id = 7").Single()
            Dim home As New Browser
            Assert.Equal(HttpStatusCode.OK, home.Open("index.aspx").StatusCode)
            Assert.Contains($"<span id=""from7"">{seventh}</span>", home.Page)
            ' A slot with no row renders as an empty span rather than an error.
            Assert.Contains("<span id=""from8""></span>", home.Page)
            Dim b = LoggedIn()
            b.Open("Adminhotdeals.aspx")
            Assert.Contains($"value=""{seventh}"" name=""txtfrom7""", b.Page)
        Finally
            Browser.Sql("insert into hotdeals select * from kept; drop table kept")
        End Try
    End Sub

    <Fact>
    Public Sub SubscribeAddsANameAndEmailOnlyOnce()
        Dim b As New Browser, name = Unique("Ann")
        ' The first post adds the row and goes to subscribe.html. A second post with the same name
        ' and email goes to index.aspx?rec=a and adds nothing.
        Assert.Equal("/subscribe.html", Newsletter(b, name, "A"))
        Assert.Equal("/index.aspx?rec=a", Newsletter(b, name, "A"))
        Assert.Single(Browser.Sql($"select id from newsletter where name = '{name}' and email = '{name}@example.com'"))
        Assert.Equal(0, Browser.DatabaseHandles())
        b.Open("index.aspx?rec=a")
        ' rec=a makes the home page call the status() script.
        Assert.Contains("<script language='javascript'> status();</script>", b.Page)
    End Sub

    <Fact>
    Public Sub UnsubscribeDeletesTheFirstMatchingRowOnly()
        Dim b As New Browser, name = Unique("Bo")
        ' Two identical rows; the one with the higher id is expected to survive the first delete.
        Browser.Sql($"insert into newsletter (name, email) values ('{name}', '{name}@example.com'), ('{name}', '{name}@example.com')")
        Dim second = Browser.Sql($"select max(id) from newsletter where name = '{name}'")
        Assert.Equal("/unsubscribe.html", Newsletter(b, name, "D"))
        ' Both sides are string arrays, so this checks that exactly one row, the later one, is
        ' left.
        Assert.Equal(second, Browser.Sql($"select id from newsletter where name = '{name}'"))
        Assert.Equal("/unsubscribe.html", Newsletter(b, name, "D"))
        ' A third delete finds no row and goes to index.aspx?rec=d, whose page calls status1().
        Assert.Equal("/index.aspx?rec=d", Newsletter(b, name, "D"))
        Assert.Equal(0, Browser.DatabaseHandles())
        b.Open("index.aspx?rec=d")
        Assert.Contains("<script language='javascript'> status1();</script>", b.Page)
    End Sub

    <Fact>
    Public Sub FeedbackIsMailedToTheStaffAsAnEncodedTable()
        Dim b As New Browser, name = Unique("Cy")
        b.Open("feedback.aspx")
        ' The name and email are padded with spaces and the name holds markup; the mail is
        ' expected to show them trimmed, with the markup HTML-encoded.
        Dim sent = b.PostBack(("name", $" {name} <b>Lee</b> "), ("txtcompany", "Acme"), ("txtAddress", "1 Main St"), ("txtCity", "Boston"),
                              ("txtstate", "MA"), ("txtPhone", "555-0100"), ("txtMobile", "555-0101"), ("txtFax", "555-0102"),
                              ("txtemail", $" {name}@example.com "), ("txtQuery", "When is the Lisbon deal?"), ("txtComments", "Thanks"), ("btn", "Send"))
        Assert.Equal("/Thank.html", Browser.RedirectOf(sent))
        ' The log holds every message sent, separated by "MESSAGE FOLLOWS". Single picks the one
        ' containing this test's unique name, so mail from other runs does not interfere.
        Dim mail = Browser.MailLog().Split("MESSAGE FOLLOWS").Single(Function(m) m.Contains(name))
        Assert.Contains($"From: {name}@example.com", mail)
        Assert.Contains("To: contact@harborjourneys.example, agent@harborjourneys.example", mail)
        Assert.Contains("Subject: Feedback Query", mail)
        Assert.Contains($"class='gogo'>{name} &lt;b&gt;Lee&lt;/b&gt;</td>", mail)
        For Each row In {"Company Name :|Acme", "Address :|1 Main St", "City :|Boston", "State :|MA", "Phone :|555-0100", "Mobile :|555-0101",
                         "Fax :|555-0102", $"Email :|{name}@example.com", "Query :|When is the Lisbon deal?", "Comments :|Thanks"}
            Dim cells = row.Split("|"c)
            ' Each label cell must be followed by a cell holding its value. The value is escaped
            ' because "?" and "." are regex metacharacters.
            Assert.Matches($"{cells(0)}</td>\s*<td[^>]*>{Regex.Escape(cells(1))}</td>", mail)
        Next
    End Sub

    <Fact>
    Public Sub FeedbackWithoutAnEmailShowsTheErrorAndSendsNothing()
        Dim b As New Browser, name = Unique("Di")
        b.Open("feedback.aspx")
        Dim sent = b.PostBack(("name", name), ("txtemail", ""), ("btn", "Send"))
        ' A 200 rather than a 302 shows that the form stayed on the page instead of going to
        ' Thank.html.
        Assert.Equal(HttpStatusCode.OK, sent.StatusCode)
        Assert.Contains("'address'", b.Page)
        Assert.DoesNotContain(name, Browser.MailLog())
    End Sub

    <Fact>
    Public Sub AdminLogsInAndOut()
        Dim b As New Browser
        ' Without a session, the admin page redirects to the login page.
        Assert.Equal("/admin.aspx", Browser.RedirectOf(b.Open("AdminNewsletter.aspx")))
        b = LoggedIn()
        Assert.Contains("id=""grvnewsletter""", b.Page)
        ' After logout, the same cookie no longer opens the admin page.
        Assert.Equal("/admin.aspx", Browser.RedirectOf(b.PostBack((EventTarget, "BTNLOGOUT"))))
        Assert.Equal("/admin.aspx", Browser.RedirectOf(b.Open("AdminNewsletter.aspx")))
    End Sub

    <Fact>
    Public Sub AdminLogInRejectsAnUnknownNameAndAWrongPasscode()
        Dim b As New Browser
        b.Open("admin.aspx")
        b.PostBack(("txt_UserName", "nobody"), ("txt_Password", "harbor-test"), ("btnLogin", "Log in"))
        Assert.Contains("value=""Invalid UserName"" name=""txt_UserName""", b.Page)
        ' Posts back the page returned by the failed first attempt, since Send stored it on its
        ' 200 answer.
        Assert.Equal(HttpStatusCode.OK, b.PostBack(("txt_UserName", "agent"), ("txt_Password", "wrong"), ("btnLogin", "Log in")).StatusCode)
        Assert.Contains("value=""Wrong Passcode"" name=""txt_Password""", b.Page)
    End Sub

    <Fact>
    Public Sub AdminEditsCancelsAndDeletesSubscribers()
        Dim name = Unique("Ed"), renamed = Unique("Ella")
        Browser.Sql($"insert into newsletter (name, email) values ('{name}', '{name}@example.com')")
        Dim b = LoggedIn()
        ' Reads the current page on each call: it cuts the page at the grid, splits on "<tr>", and
        ' skips the text before the first row and the header row. The index it returns, or -1 if
        ' no row matches, is the row number that the Edit$, Cancel$ and Delete$ arguments take.
        Dim row = Function(shown As String) b.Page.Substring(b.Page.IndexOf("id=""grvnewsletter""")).Split("<tr>").Skip(2).ToList().FindIndex(Function(r) r.Contains($">{shown}<"))

        b.PostBack((EventTarget, "grvnewsletter"), ("__EVENTARGUMENT", $"Edit${row(name)}"))
        ' Captures the naming-container prefix, ending in $, of the edit row's text boxes.
        Dim box = Regex.Match(b.Page, "name=""([^""]+\$)txtname""").Groups(1).Value
        ' Captures the Update link's postback target from its HTML-encoded __doPostBack call, in
        ' which &#39; stands for an apostrophe.
        Dim update = Regex.Match(b.Page, "__doPostBack\(&#39;([^&]+)&#39;,&#39;&#39;\)"">Update<").Groups(1).Value
        b.PostBack((EventTarget, update), (box & "txtname", renamed), (box & "txtemail", renamed & "@example.com"))
        ' Exactly one row remains under either name, and it holds the new values.
        Assert.Equal({$"{renamed}|{renamed}@example.com"}, Browser.Sql($"select name, email from newsletter where name in ('{name}', '{renamed}')"))

        Dim index = row(renamed)
        b.PostBack((EventTarget, "grvnewsletter"), ("__EVENTARGUMENT", $"Edit${index}"))
        ' Cancel must leave edit mode without saving: no text box remains, and the renamed value
        ' still shows.
        b.PostBack((EventTarget, "grvnewsletter"), ("__EVENTARGUMENT", $"Cancel${index}"))
        Assert.DoesNotContain("txtname", b.Page)
        Assert.Contains($">{renamed}<", b.Page)

        b.PostBack((EventTarget, "grvnewsletter"), ("__EVENTARGUMENT", $"Delete${row(renamed)}"))
        Assert.Empty(Browser.Sql($"select id from newsletter where name = '{renamed}'"))
        Assert.DoesNotContain(renamed, b.Page)
        Assert.Equal(0, Browser.DatabaseHandles())
        ' btnupdate leads to the hot deals editor.
        Assert.Equal("/Adminhotdeals.aspx", Browser.RedirectOf(b.PostBack((EventTarget, "btnupdate"))))
    End Sub

    <Fact>
    Public Sub AdminEditsTheHotDealsThatTheHomePageShows()
        Dim b = LoggedIn()
        b.Open("Adminhotdeals.aspx")
        Dim rows = Browser.Sql("select [from], [to], price from hotdeals order by id")
        For i = 1 To 8
            Dim cells = rows(i - 1).Split("|"c)
            Assert.Contains($"value=""{cells(0)}"" name=""txtfrom{i}""", b.Page)
            Assert.Contains($"value=""{cells(1)}"" name=""txtto{i}""", b.Page)
            Assert.Contains($"value=""{cells(2)}"" name=""txtprice{i}""", b.Page)
        Next

        Dim stamp = Unique("")
        ' Posts all 24 fields plus the Update button. For example, i = 3 gives "From3 " followed
        ' by s, "To3" and "$300".
        Dim submit = Function(s As String) b.PostBack(Enumerable.Range(1, 8).SelectMany(Function(i) {($"txtfrom{i}", $"From{i} {s}"), ($"txtto{i}", $"To{i}"), ($"txtprice{i}", $"${i}00")}).Append(("btnSubmit", "Update")).ToArray())
        submit(stamp)
        Assert.Contains("Updated.......", b.Page)
        ' sqlite3 output is expected as id|from|to|price for ids 1 to 8.
        Assert.Equal(Enumerable.Range(1, 8).Select(Function(i) $"{i}|From{i} {stamp}|To{i}|${i}00"), Browser.Sql("select id, [from], [to], price from hotdeals order by id"))
        Dim home As New Browser
        home.Open("index.aspx")
        Assert.Contains($"<span id=""from8"">From8 {stamp}</span>", home.Page)

        ' A row that the database refuses shows its error, not "Updated".
        Browser.Sql("create trigger refuse before update on hotdeals when new.id = 5 begin select raise(abort, 'price refused'); end")
        submit(Unique(""))
        Browser.Sql("drop trigger refuse")
        Assert.Contains("price refused", b.Page)
        Assert.DoesNotContain("Updated.......", b.Page)
        Assert.Equal(0, Browser.DatabaseHandles())

        Assert.Equal("/AdminNewsletter.aspx", Browser.RedirectOf(b.PostBack((EventTarget, "btnNews"))))
        Assert.Equal("/admin.aspx", Browser.RedirectOf(b.PostBack((EventTarget, "BTNLOGOUT"))))
        Assert.Equal("/admin.aspx", Browser.RedirectOf(b.Open("AdminNewsletter.aspx")))
        Assert.Equal("/admin.aspx", Browser.RedirectOf(b.Open("Adminhotdeals.aspx")))
        ' After logout, a post of the editor's form is turned away to the login page, and the
        ' check on the next line proves that no row took the "Anon" values.
        Assert.Equal("/admin.aspx", Browser.RedirectOf(submit("Anon")))
        Assert.Empty(Browser.Sql("select id from hotdeals where [from] like '% Anon'"))
    End Sub
End Class
