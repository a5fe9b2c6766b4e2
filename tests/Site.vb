Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.Script.Serialization
Imports Npgsql

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The running site (start.sh) and its database, as the tests reach them.</summary>
Public Class Site
    ''' <summary>
    ''' The environment variable overrides the default local address.
    ''' </summary>
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("BILLREFUND_URL"), "http://127.0.0.1:8080")
    Public Const PageUrl As String = "/OP/BillRefund.aspx"
    ''' <summary>
    ''' Shared for the whole test process. With parallel tests turned off, only one test at a time
    ''' can reach LoadData.
    ''' </summary>
    Private Shared _loaded As Boolean

    ''' <summary>
    ''' Each Site has its own client and cookie container, so each Site holds its own server
    ''' session.
    ''' </summary>
    Public ReadOnly Client As HttpClient
    ''' <summary>
    ''' Holds the last page body from Open or PostBack. Value, Text, Options and GridRows all read
    ''' it.
    ''' </summary>
    Public Html As String

    ''' <summary>The tests' own hospitals, counters, users and bills (data.sql), loaded once a run.</summary>
    Public Shared Sub LoadData()
        If _loaded Then Return
        ' data.sql sits beside the test binary and is sent as one command, so all its statements
        ' run in a single call.
        Exec(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.sql")))
        ' The flag is set only after the load succeeds, so a failed load is tried again by the
        ' next test.
        _loaded = True
    End Sub

    Public Shared Function Exec(ByVal sql As String) As Object
        ' This connection is separate from the site's "CAS" connection string. The checks on saved
        ' rows only hold if both point to the same database.
        Using cn As New NpgsqlConnection("Host=127.0.0.1;Port=5432;Database=billrefund;Username=billrefund;Password=billrefund"), cmd As New NpgsqlCommand(sql, cn)
            cn.Open()
            ' Returns the first column of the first row: a String for ::text results, a Long for
            ' count(*), and Nothing when there is no row.
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub New()
        ' Automatic redirects are off so tests can see the 302s. Cookies still persist between
        ' requests.
        Client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(BaseUrl)}
    End Sub

    ''' <summary>Signs in through the sign-in stand-in and opens the screen (with the query given).</summary>
    Public Shared Function SignedIn(ByVal user As String, ByVal ho As String, ByVal counter As String, Optional ByVal query As String = "") As Site
        LoadData()
        Dim s As New Site()
        ' Posts the fields that the sign-in handler reads. The bill serial is always TS.
        Dim signIn As HttpResponseMessage = s.Client.PostAsync("/Login.aspx", New FormUrlEncodedContent(New Dictionary(Of String, String) From {
            {"UserCode", user}, {"HoCode", ho}, {"OpCounter", counter}, {"BLCode", "TS"}})).Result
        ' Only a known user is redirected. An unknown one gets the form page back with status 200
        ' and fails here.
        Xunit.Assert.Equal(HttpStatusCode.Redirect, signIn.StatusCode)
        s.Open(query)
        Return s
    End Function

    Public Function Open(Optional ByVal query As String = "") As HttpResponseMessage
        Dim response As HttpResponseMessage = Client.GetAsync(PageUrl & query).Result
        Html = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    ''' <summary>Calls a page method the way the page's script does; answers its .d.</summary>
    Public Function Method(ByVal name As String, ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, Object)
        Dim json As New JavaScriptSerializer()
        ' The JSON body wraps the arguments as {"paramData": {...}} and is posted to the page URL
        ' plus "/" and the method name.
        Dim body As New StringContent(json.Serialize(New Dictionary(Of String, Object) From {{"paramData", paramData}}), Encoding.UTF8, "application/json")
        Dim response As HttpResponseMessage = Client.PostAsync(PageUrl & "/" & name, body).Result
        Dim text As String = response.Content.ReadAsStringAsync().Result
        ' Any non-success status fails the test, with the response body as the failure message.
        Xunit.Assert.True(response.IsSuccessStatusCode, text)
        ' The "d" member is a nested object, which JavaScriptSerializer returns as a Dictionary(Of
        ' String, Object).
        Return json.Deserialize(Of Dictionary(Of String, Object))(text)("d")
    End Function

    ''' <summary>Posts the page's form back as a click on the control named, with the fields changed.</summary>
    Public Sub PostBack(ByVal target As String, ByVal changes As Dictionary(Of String, String))
        Dim fields As New Dictionary(Of String, String)
        ' Collects inputs the way a browser would post them: inputs without a name, buttons,
        ' submits and unchecked checkboxes are left out.
        For Each m As Match In Regex.Matches(Html, "<input\b[^>]*>", RegexOptions.IgnoreCase)
            Dim name As String = Attr(m.Value, "name"), type As String = Attr(m.Value, "type")
            ' A checkbox counts as checked when its tag text contains "checked" anywhere.
            If name Is Nothing OrElse type = "submit" OrElse type = "button" OrElse (type = "checkbox" AndAlso Not m.Value.Contains("checked")) Then Continue For
            ' A checked checkbox with no value is sent as "on", and any other input with no value
            ' as "".
            fields(name) = If(Attr(m.Value, "value"), If(type = "checkbox", "on", ""))
        Next
        For Each m As Match In Regex.Matches(Html, "<select\b[^>]*name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            ' The option regex needs selected="selected" written before value, in exactly this
            ' form. When no option is selected, the first option is sent, as a browser does.
            Dim selected As Match = Regex.Match(m.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            If Not selected.Success Then selected = Regex.Match(m.Groups(2).Value, "<option value=""([^""]*)""")
            If selected.Success Then fields(m.Groups(1).Value) = HttpUtility.HtmlDecode(selected.Groups(1).Value)
        Next
        ' Naming the control in __EVENTTARGET makes the server handle the post as that control's
        ' postback event.
        fields("__EVENTTARGET") = target
        fields("__EVENTARGUMENT") = ""
        For Each c In changes
            ' A change whose value is Nothing removes the field; any other value adds or replaces
            ' it.
            If c.Value Is Nothing Then fields.Remove(c.Key) Else fields(c.Key) = c.Value
        Next
        ' Keeps the query part of the form's action, such as ?type=print, and decodes "&amp;" back
        ' to "&". The path is always PageUrl.
        Dim response As HttpResponseMessage = Client.PostAsync(PageUrl & Regex.Match(Html, "<form[^>]*action=""[^""?]*(\?[^""]*)?""").Groups(1).Value.Replace("&amp;", "&"), New FormUrlEncodedContent(fields)).Result
        Html = response.Content.ReadAsStringAsync().Result
        Xunit.Assert.True(response.IsSuccessStatusCode, Html)
    End Sub

    Public Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        ' Matches only a double-quoted attribute preceded by whitespace, ignoring case. Returns
        ' the decoded value, or Nothing when the attribute is absent.
        Dim m As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, HttpUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The value of the input of that id, the text of the element of that id, or the options of the select of that id.</summary>
    Public Function Value(ByVal id As String) As String
        ' Uses the first input with that id. An input with no value attribute gives "", and no
        ' input at all gives Nothing.
        Dim m As Match = Regex.Match(Html, "<input\b[^>]*\bid=""" & id & """[^>]*>")
        Return If(m.Success, If(Attr(m.Value, "value"), ""), Nothing)
    End Function

    Public Function Text(ByVal id As String) As String
        ' The \1 backreference closes on the same tag name, and the lazy match stops at the first
        ' such closing tag.
        Dim m As Match = Regex.Match(Html, "<(\w+)\b[^>]*\bid=""" & id & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Return If(m.Success, HttpUtility.HtmlDecode(m.Groups(2).Value).Trim(), Nothing)
    End Function

    Public Function Options(ByVal id As String) As List(Of String)
        Dim m As Match = Regex.Match(Html, "<select\b[^>]*\bid=""" & id & """[^>]*>(.*?)</select>", RegexOptions.Singleline)
        ' Each option becomes "value=text", with "*" in front when selected, for example "*TS=Test
        ' Serial". A missing select gives an empty list.
        Return (From o As Match In Regex.Matches(m.Groups(1).Value, "<option( selected=""selected"")? value=""([^""]*)"">([^<]*)</option>")
                Select If(o.Groups(1).Success, "*", "") & o.Groups(2).Value & "=" & HttpUtility.HtmlDecode(o.Groups(3).Value)).ToList()
    End Function

    ''' <summary>The rows of a grid, each its cells' text.</summary>
    Public Function GridRows(ByVal id As String) As List(Of String())
        Dim grid As Match = Regex.Match(Html, "<table\b[^>]*\bid=""" & id & """[^>]*>(.*?)</table>", RegexOptions.Singleline)
        Dim rows As New List(Of String())
        For Each tr As Match In Regex.Matches(grid.Groups(1).Value, "<tr\b[^>]*>(.*?)</tr>", RegexOptions.Singleline)
            ' Inner tags are stripped, so a cell that holds only an input gives "" rather than its
            ' value.
            Dim cells = (From td As Match In Regex.Matches(tr.Groups(1).Value, "<td\b[^>]*>(.*?)</td>", RegexOptions.Singleline)
                         Select HttpUtility.HtmlDecode(Regex.Replace(td.Groups(1).Value, "<[^>]*>", "")).Trim()).ToArray()
            ' Rows without td cells, such as header rows, are skipped. A missing table gives an
            ' empty list.
            If cells.Length > 0 Then rows.Add(cells)
        Next
        Return rows
    End Function
End Class
