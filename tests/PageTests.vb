Imports Npgsql

''' <summary>
''' The Recalled Kits page's jobs, run over HTTP against the site that ./start serves. Each test
''' makes its own kits with names of its own, so rows left by other tests do not disturb it.
''' </summary>
Public Class PageTests

    ''' <summary>
    ''' Every URL the tests request starts from this address. The ReturnUrl in SignedIn uses the
    ''' same page path as PageUrl.
    ''' </summary>
    Private Const Site As String = "http://127.0.0.1:8080"
    Private Const PageUrl As String = Site & "/CSSD/RecalledKitsfromCSSD.aspx"
    ''' <summary>
    ''' AddKit writes rows straight into this database through the connection string, and the tests
    ''' then read them back through the site's page.
    ''' </summary>
    Private Const Db As String = "Host=127.0.0.1;Port=5432;Database=cssd;Username=cssd;Password=cssd"

    ''' <summary>Adds a kit recalled on the given date for the outlet, and returns its name.</summary>
    Private Shared Function AddKit(ByVal outlet As String, ByVal recalled As Date, Optional ByVal reason As String = "Wet pack") As String
        ' The 32 hex digits of a fresh GUID make each kit name unique, so Contains and
        ' DoesNotContain can only match this kit's row.
        Dim item As String = "Kit " & Guid.NewGuid().ToString("N")
        Using connection As New NpgsqlConnection(Db)
            connection.Open()
            ' The outlet insert ignores a conflict, so several kits can share one outlet. Each CTE
            ' inserts and returns one new id, so the cross join of i and r yields exactly one
            ' detail row. That detail INSERT has no column list, so its values fill the table's
            ' columns in order: recall id, item id, recall date.
            Using command As New NpgsqlCommand("INSERT INTO OUTLET VALUES (@outlet, 'Outlet ' || @outlet) ON CONFLICT DO NOTHING;" &
                "WITH i AS (INSERT INTO ITEMCATALOG (ITC_DESC, ITC_BATCHNO) VALUES (@item, 'B-1') RETURNING ITC_ID)," &
                " r AS (INSERT INTO RECALLEDKIT (RKC_OUC_CODE, RKC_RECALLREASON) VALUES (@outlet, @reason) RETURNING RKC_ID)" &
                " INSERT INTO RECALLEDKITDETAIL SELECT RKC_ID, ITC_ID, @recalled FROM i, r", connection)
                command.Parameters.AddWithValue("outlet", outlet)
                command.Parameters.AddWithValue("item", item)
                command.Parameters.AddWithValue("reason", reason)
                command.Parameters.AddWithValue("recalled", recalled)
                command.ExecuteNonQuery()
            End Using
        End Using
        Return item
    End Function

    ''' <summary>
    ''' Takes the first 12 of the 32 hex digits. The page shows the outlet as "Outlet " plus this
    ''' code, which the grid assertions match.
    ''' </summary>
    Private Shared Function NewOutlet() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    ''' <summary>
    ''' The cookie container keeps the session cookie set at sign-in, so later requests on this
    ''' client count as signed in.
    ''' </summary>
    Private Shared Function SignedIn() As HttpClient
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
        ' The sign-in post is redirected to the ReturnUrl and HttpClient follows it.
        ' EnsureSuccessStatusCode therefore checks the status of the page reached at the end, and
        ' .Result blocks until it arrives.
        client.PostAsync(Site & "/Login.aspx?ReturnUrl=/CSSD/RecalledKitsfromCSSD.aspx", New FormUrlEncodedContent({New KeyValuePair(Of String, String)("UserName", "nurse")})).Result.EnsureSuccessStatusCode()
        Return client
    End Function

    ''' <summary>
    ''' The query string is appended as given, for example "?reqFrom=" plus an outlet code.
    ''' </summary>
    Private Shared Function GetPage(ByVal client As HttpClient, Optional ByVal query As String = "") As String
        Return client.GetStringAsync(PageUrl & query).Result
    End Function

    ''' <summary>
    ''' Posts the page back asynchronously, as the UpdatePanels do in a browser, with the hidden
    ''' fields of the last response (a whole page or an asynchronous one), and returns the answer.
    ''' </summary>
    Private Shared Function PostBack(ByVal client As HttpClient, ByVal last As String, ByVal fromDate As String, ByVal toDate As String,
                                     Optional ByVal target As String = "btnSearch", Optional ByVal argument As String = "", Optional ByVal query As String = "") As String
        ' ScriptManager1 carries the panel and the control that raised the postback, as
        ' "updPanel1|btnSearch". __ASYNCPOST marks the post as asynchronous.
        Dim fields As New Dictionary(Of String, String) From {
            {"ScriptManager1", "updPanel1|" & target}, {"__ASYNCPOST", "true"},
            {"txtFrom", fromDate}, {"txtTo", toDate}}
        ' The first alternative matches hidden inputs in a whole page, where \1 requires the id to
        ' equal the name. The second matches "|hiddenField|name|value|" entries in an asynchronous
        ' response. The alternative that did not match leaves its groups empty, so joining groups
        ' 1 and 3 (and 2 and 4) gives the name and value of whichever matched. For example,
        ' "|hiddenField|__VIEWSTATE|abc|" yields __VIEWSTATE = abc.
        For Each hidden As Match In Regex.Matches(last, "name=""(__\w+)"" id=""\1"" value=""([^""]*)""|\|hiddenField\|(__\w+)\|([^|]*)\|")
            Dim name As String = hidden.Groups(1).Value & hidden.Groups(3).Value
            fields(name) = WebUtility.HtmlDecode(hidden.Groups(2).Value & hidden.Groups(4).Value)
        Next
        ' These are set after the loop, so they replace any __EVENTTARGET or __EVENTARGUMENT
        ' copied from the last response.
        fields("__EVENTTARGET") = target
        fields("__EVENTARGUMENT") = argument
        Dim request As New HttpRequestMessage(HttpMethod.Post, PageUrl & query) With {.Content = New FormUrlEncodedContent(fields)}
        ' This header asks for a delta response, whose hiddenField entries the next PostBack
        ' reads.
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Dim response As HttpResponseMessage = client.SendAsync(request).Result
        response.EnsureSuccessStatusCode()
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>
    ''' Gives the dd/MM/yyyy text used in the date boxes and the grid; for example, 5 March 2003
    ''' becomes "05/03/2003".
    ''' </summary>
    Private Shared Function Day(ByVal value As Date) As String
        Return value.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub OpeningThePageListsTheKitsRecalledInTheLastMonth()
        Dim outlet As String = NewOutlet()
        Dim recent As String = AddKit(outlet, Today.AddDays(-3), "Indicator failed")
        ' This date is one day before the default range starts (a month ago), so the kit must not
        ' be listed.
        Dim older As String = AddKit(outlet, Today.AddMonths(-1).AddDays(-1))
        Dim html As String = GetPage(SignedIn())

        Assert.Contains("value=""" & Day(Today.AddMonths(-1)) & """", html)
        Assert.Contains("value=""" & Day(Today) & """", html)
        ' Matches treats the text as a regular expression. The names and codes are hex and the
        ' dates contain only digits and slashes, so nothing in the pattern needs escaping.
        Assert.Matches("<td>" & recent & "</td><td>B-1</td><td>Outlet " & outlet & "</td><td>Indicator failed</td><td>" & Day(Today.AddDays(-3)) & "</td>", html)
        Assert.DoesNotContain(older, html)
        Assert.Matches("id=""txtFrom""[^>]*readonly", html)
        Assert.Contains("datePick();", html)
    End Sub

    <Fact>
    Public Sub SearchListsTheKitsRecalledInTheChosenRangeBothEndsIncluded()
        Dim outlet As String = NewOutlet()
        ' VB date literals are month/day, so these kits are dated the 10th, 20th, 9th and 21st of
        ' March 2003. They test both ends of the range and the days just outside it.
        Dim first As String = AddKit(outlet, #3/10/2003#)
        Dim last As String = AddKit(outlet, #3/20/2003#)
        Dim before As String = AddKit(outlet, #3/9/2003#)
        Dim after As String = AddKit(outlet, #3/21/2003#)
        Dim client As HttpClient = SignedIn()
        Dim html As String = PostBack(client, GetPage(client), "10/03/2003", "20/03/2003")

        Assert.Contains(first, html)
        Assert.Contains(last, html)
        ' The kit recalled earlier must appear earlier in the response.
        Assert.True(html.IndexOf(first) < html.IndexOf(last), "ordered by recall date")
        Assert.DoesNotContain(before, html)
        Assert.DoesNotContain(after, html)
        Assert.Contains("$('#divItemSelection').show();", html)
    End Sub

    <Fact>
    Public Sub FromLaterThanToOrMissingShowsAnErrorAndEmptiesTheGrid()
        Dim client As HttpClient = SignedIn()
        Dim html As String = PostBack(client, GetPage(client), "20/03/2003", "10/03/2003")

        Assert.Contains("ShowError('Error','Please select a valid date range.');", html)
        Assert.Contains("$('#infodiv').show();$('#divItemSelection').hide();", html)
        Assert.DoesNotContain("id=""grdResults""", html)

        ' The delta answer from the first postback is passed as `last`, so its hidden fields come
        ' through the hiddenField branch of the regex. An empty From date must give the same
        ' error.
        html = PostBack(client, html, "", "10/03/2003")
        Assert.Contains("ShowError('Error','Please select a valid date range.');", html)
        Assert.DoesNotContain("id=""grdResults""", html)
    End Sub

    <Fact>
    Public Sub ARangeWithoutRecalledKitsHidesTheGridAndShowsTheInfoMessage()
        Dim client As HttpClient = SignedIn()
        ' No kit is added for 1901, so no kit recalled in that range is expected.
        Dim html As String = PostBack(client, GetPage(client), "01/01/1901", "31/12/1901")

        Assert.DoesNotContain("id=""grdResults""", html)
        Assert.Contains("$('#infodiv').show();$('#divItemSelection').hide();", html)
        Assert.DoesNotContain("ShowError(", html)
    End Sub

    <Fact>
    Public Sub ReqFromListsOnlyThatOutletsKitsAlsoAfterSearch()
        Dim outlet As String = NewOutlet()
        Dim own As String = AddKit(outlet, Today)
        Dim other As String = AddKit(NewOutlet(), Today)
        Dim client As HttpClient = SignedIn()
        ' reqFrom restricts the list to one outlet. The postback below repeats the query in its
        ' URL, and the final plain GET without it lists both outlets.
        Dim html As String = GetPage(client, "?reqFrom=" & outlet)
        Assert.Contains(own, html)
        Assert.DoesNotContain(other, html)

        html = PostBack(client, html, Day(Today), Day(Today), query:="?reqFrom=" & outlet)
        Assert.Contains(own, html)
        Assert.DoesNotContain(other, html)

        html = GetPage(client)
        Assert.Contains(own, html)
        Assert.Contains(other, html)
    End Sub

    <Fact>
    Public Sub NotSignedInGoesToTheSignInPageAndBack()
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
        Dim response As HttpResponseMessage = client.GetAsync(PageUrl).Result
        ' RequestUri is the URI after redirects, so it shows where the unsigned request ended up.
        Assert.Equal("/Login.aspx", response.RequestMessage.RequestUri.AbsolutePath)
        Assert.DoesNotContain("txtFrom", response.Content.ReadAsStringAsync().Result)

        ' Posting to that URI keeps its ReturnUrl, which sends the user back to the page.
        response = client.PostAsync(response.RequestMessage.RequestUri, New FormUrlEncodedContent({New KeyValuePair(Of String, String)("UserName", "nurse")})).Result
        Assert.Equal(PageUrl, response.RequestMessage.RequestUri.ToString())
        Assert.Contains("id=""txtFrom""", response.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub ThePagerShowsTheEleventhKitOnPageTwoAndComesBack()
        Dim outlet As String = NewOutlet()
        Dim kits As New List(Of String)
        For i As Integer = 1 To 11
            ' With i running from 1 to 11, the kits are dated 2 to 12 May 2004 in order, so
            ' kits(10) is the eleventh and latest.
            kits.Add(AddKit(outlet, #5/1/2004#.AddDays(i)))
        Next
        Dim query As String = "?reqFrom=" & outlet
        Dim client As HttpClient = SignedIn()
        Dim html As String = PostBack(client, GetPage(client, query), "01/05/2004", "31/05/2004", query:=query)
        ' The first page shows ten kits: the tenth is present and the eleventh is not.
        Assert.Contains(kits(9), html)
        Assert.DoesNotContain(kits(10), html)

        ' "Page$2" is the event argument for paging the grdResults grid.
        html = PostBack(client, html, "01/05/2004", "31/05/2004", "grdResults", "Page$2", query)
        ' The "11" in a span must sit in the cell just before the eleventh kit's name.
        Assert.Matches(">11</span>\s*</td><td>" & kits(10) & "<", html)
        Assert.DoesNotContain(kits(0), html)

        html = PostBack(client, html, "01/05/2004", "31/05/2004", "grdResults", "Page$1", query)
        Assert.Matches(">1</span>\s*</td><td>" & kits(0) & "<", html)
        Assert.DoesNotContain(kits(10), html)
    End Sub

End Class
