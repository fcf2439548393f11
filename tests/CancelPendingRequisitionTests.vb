Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Xunit

''' <summary>
''' Drives the running site (bash start.sh) as a browser does: sign-in through the stand-in, the page,
''' its form postbacks and its JSON page methods, on rows seeded in PostgreSQL for a hospital of its own.
''' </summary>
Public Class CancelPendingRequisitionTests

    Private Const PagePath As String = "/PharmacyStore/CancelPendingRequisition.aspx"
    ''' <summary>
    ''' The site's port comes from the PORT environment variable, or 8080 when it is unset.
    ''' </summary>
    Private Shared ReadOnly Site As New Uri("http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080"))
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test seeds and reads its rows under a
    ''' hospital code of its own and never sees another test's data.
    ''' </summary>
    Private ReadOnly Hospital As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' The cookie container keeps the session cookie from SignIn, so later postbacks and
    ''' page-method calls run as the signed-in user.
    ''' </summary>
    Private ReadOnly Client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = Site}

    Public Sub New()
        ' Only 901 and 902 are pending for counter C1 of this hospital within the last three days.
        ' 903 is cancelled, 904 is four days back, 905 belongs to counter C2 and 906 to the other
        ' hospital, so each of these rows tests one filter of the search.
        Sql("INSERT INTO hospitals VALUES (@h, 'Test Hospital'), (@h || 'X', 'Other Hospital');
             INSERT INTO outlets VALUES (@h || 'A', 'Main Pharmacy', @h), (@h || 'B', 'Ward Store', @h), (@h || 'X', 'Main Pharmacy', @h || 'X');
             INSERT INTO requisitions (sr_no, srd_date, src_mhcode, src_counter, src_oucode, src_request, secdate, srd_priority, src_cancel) VALUES
               (901, current_date - 3, @h, 'C1', @h || 'A', 'Paracetamol', '2026-12-14 15:04:05', 'L', NULL),
               (902, current_date, @h, 'C1', @h || 'B', 'Insulin', NULL, 'H', NULL),
               (903, current_date - 1, @h, 'C1', @h || 'A', 'Cancelled', NULL, 'L', 'Y'),
               (904, current_date - 4, @h, 'C1', @h || 'A', 'Too old', NULL, 'L', NULL),
               (905, current_date, @h, 'C2', @h || 'A', 'Other counter', NULL, 'L', NULL),
               (906, current_date, @h || 'X', 'C1', @h || 'X', 'Other hospital', NULL, 'L', NULL)")
    End Sub

    Private Function Sql(ByVal text As String) As Object
        Using con As New NpgsqlConnection("Host=127.0.0.1;Database=pharmacystore;Username=pharmacystore;Password=pharmacystore")
            con.Open()
            Dim cmd As New NpgsqlCommand(text, con)
            cmd.Parameters.AddWithValue("h", Hospital)
            ' ExecuteScalar returns the first column of the first row, or Nothing when the
            ' statement returns no rows, as with the seeding INSERTs.
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Shared Function Day(ByVal offset As Integer) As String
        ' Dates are written as dd/MM/yyyy in the invariant culture, the form that the page's date
        ' boxes and the search expect.
        Return Date.Today.AddDays(offset).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    Private Function SignIn() As String
        Return Client.GetStringAsync("/Login.aspx?UserCode=U1&StoreCounter=C1&HoCode=" & Hospital).Result
    End Function

    ''' <summary>
    ''' Posts the page's form back as __doPostBack does for the target control.
    ''' </summary>
    Private Function PostBack(ByVal html As String, ByVal target As String, ByVal fromDate As String, ByVal toDate As String, Optional ByVal ouCode As String = "") As String
        Dim fields As New Dictionary(Of String, String) From {
            {"__EVENTTARGET", target}, {"__EVENTARGUMENT", ""}, {"txtFrmDate", fromDate}, {"txtToDate", toDate},
            {"txtOutlet", ""}, {"hidOutletname", ""}, {"hdnOucode", ouCode}, {"hdnSrcSlNo", ""}, {"hdnSrNo", ""}}
        ' The view state and event validation fields are copied from the page so that the server
        ' accepts the postback. The pattern expects the name attribute before the id attribute in
        ' each hidden input.
        For Each hidden As Match In Regex.Matches(html, "name=""(__VIEWSTATE\w*|__EVENTVALIDATION)"" id=""\w+"" value=""([^""]*)""")
            fields(hidden.Groups(1).Value) = hidden.Groups(2).Value
        Next
        Return Client.PostAsync(PagePath, New FormUrlEncodedContent(fields)).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Function CallPage(ByVal method As String, ByVal json As String) As String
        ' A page method is called by POSTing JSON to the page path followed by /Method, and
        ' ASP.NET wraps the result as {"d": result}.
        Return Client.PostAsync(PagePath & "/" & method, New StringContent(json, Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>
    ''' The listed rows, white space folded.
    ''' </summary>
    Private Shared Function Rows(ByVal html As String) As String()
        ' Singleline lets . cross line breaks, and the lazy .*? stops at each row's first </tr>,
        ' so each element holds one row.
        Return Regex.Matches(html, "<tr class=""TableData"".*?</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(row) Regex.Replace(row.Value, "\s+", " ")).ToArray()
    End Function

    Private Shared Function CellText(ByVal row As String) As String
        Return Regex.Replace(Regex.Replace(row, "<[^>]*>", " "), "\s+", " ").Trim()
    End Function

    ''' <summary>
    ''' The Req. No of each listed row.
    ''' </summary>
    Private Shared Function ListedNumbers(ByVal html As String) As String()
        ' Req. No is the first cell, so the first word of the row text is taken.
        Return Rows(html).Select(Function(row) CellText(row).Split(" "c)(0)).ToArray()
    End Function

    ''' <summary>
    ''' The dates the page opens with: From three days back, To today.
    ''' </summary>
    Private Shared Sub AssertOpeningDates(ByVal html As String)
        Assert.Matches("id=""txtFrmDate""[^>]*value=""" & Day(-3) & """", html)
        Assert.Matches("id=""txtToDate""[^>]*value=""" & Day(0) & """", html)
    End Sub

    Private Function SrcSlNo(ByVal srNo As Integer) As String
        Return Sql("SELECT src_slno FROM requisitions WHERE src_mhcode = @h AND sr_no = " & srNo).ToString()
    End Function

    <Fact>
    Public Sub Opens_signed_in_with_the_last_three_days_and_sends_others_to_the_sign_in()
        ' Redirects are not followed and there is no session cookie, so CheckSession's
        ' Response.Redirect shows up as a 302 to /Login.aspx.
        Using anonymous As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False}) With {.BaseAddress = Site}
            Dim response As HttpResponseMessage = anonymous.GetAsync(PagePath).Result
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            Assert.Equal("/Login.aspx", response.Headers.Location.OriginalString)
        End Using

        Dim html As String = SignIn()
        Assert.Contains("Cancel Pending Requisition", html)
        AssertOpeningDates(html)
    End Sub

    <Fact>
    Public Sub Search_lists_the_pending_rows_of_the_range_hospital_counter_and_outlet()
        Dim html As String = SignIn()
        ' Searching the last three days lists 901 and then 902, in date order.
        Dim listed As String() = Rows(PostBack(html, "SearchBtn", Day(-3), Day(0)))
        Assert.Equal(2, listed.Length)
        Assert.Equal("901 " & Day(-3) & " Test Hospital Main Pharmacy Paracetamol 14/12/2026 03:04:05 HP", CellText(listed(0)))
        ' The first row's Cancel block is expected to be hidden and the second's shown, and the
        ' first row must pass its src_slno and sr_no to loadConfirmationMsg.
        Assert.Contains("<div style='display:none;' class=""LGShadow Cancel"">", listed(0))
        Assert.Contains("loadConfirmationMsg('" & SrcSlNo(901) & "','901');", listed(0))
        Assert.Equal("902 " & Day(0) & " Test Hospital Ward Store Insulin HP", CellText(listed(1)))
        Assert.Contains("<div style='display:block;' class=""LGShadow Cancel"">", listed(1))

        ' Setting hdnOucode to outlet B narrows the same range to 902.
        Assert.Equal({"902"}, ListedNumbers(PostBack(html, "SearchBtn", Day(-3), Day(0), Hospital & "B")))
    End Sub

    <Fact>
    Public Sub Search_warns_when_nothing_is_found_and_when_From_is_after_To()
        Dim html As String = SignIn()
        Dim found As String = PostBack(html, "SearchBtn", Day(-20), Day(-10))
        Assert.Empty(Rows(found))
        Assert.Contains("ShowError('Warning','No data found in this criteria.');", found)

        Dim reversed As String = PostBack(html, "SearchBtn", Day(0), Day(-1))
        Assert.Contains("ShowError('Warning','From date cannot be greater to date');", reversed)
        ' After the From-after-To warning, the date boxes show the opening dates again.
        AssertOpeningDates(reversed)
    End Sub

    <Fact>
    Public Sub UpdateRequisition_cancels_a_pending_row_once_for_a_signed_in_user_and_logs_it()
        Dim key As String = SrcSlNo(901)
        ' Listarr holds [src_slno, sr_no, remarks]. The first call is made before sign-in, and its
        ' response must not hold a {"d": result.
        Dim request As String = "{""Listarr"":[[""" & key & """,""901"",""Not needed""]],""ArrLastIndex"":""901"",""ColNums"":""Not needed""}"
        Assert.DoesNotContain("{""d"":", CallPage("UpdateRequisition", request))

        Dim html As String = SignIn()
        ' Once signed in, the call answers T, and a fresh search leaves only 902. One app_log row
        ' records the key, the remarks as the reason and user U1.
        Assert.Equal("{""d"":""T""}", CallPage("UpdateRequisition", request))
        Assert.Equal({"902"}, ListedNumbers(PostBack(html, "btnDummy", Day(-3), Day(0))))
        Assert.Equal(key & " 901 src_cancel Y|Not needed|U1", Sql("SELECT apc_after || '|' || apc_reason || '|' || us_code FROM app_log WHERE apc_mhcode = @h"))

        ' The row is no longer pending, so a second call answers F.
        Assert.Equal("{""d"":""F""}", CallPage("UpdateRequisition", request))
    End Sub

    <Fact>
    Public Sub UpdateRequisition_answers_null_for_an_empty_list_and_logs_the_failure()
        ' The log file is reached from the test's build directory up to the site's App_Data
        ' folder.
        Dim logFile As String = Path.Combine(AppContext.BaseDirectory, "../../../../src/App_Data/AppLog.txt")
        SignIn()
        ' Only text appended after this length is searched, so earlier log entries cannot satisfy
        ' the assertion.
        Dim before As Long = If(File.Exists(logFile), New FileInfo(logFile).Length, 0)
        Assert.Equal("{""d"":null}", CallPage("UpdateRequisition", "{""Listarr"":[],""ArrLastIndex"":""901"",""ColNums"":""""}"))
        Assert.Contains("Method : UpdateRequisition , Exception: Index was outside the bounds of the array.", File.ReadAllText(logFile).Substring(CInt(before)))
    End Sub

    <Fact>
    Public Sub GetOutlets_answers_the_signed_in_hospitals_outlets_that_match_the_text()
        SignIn()
        ' Only this hospital's outlet A matches: Ward Store lacks the text, and the other
        ' hospital's Main Pharmacy is excluded by hospital code.
        Assert.Equal("{""d"":[[""" & Hospital & "A"",""Main Pharmacy""]]}", CallPage("GetOutlets", "{""prefixText"":""pharm""}"))
    End Sub

End Class
