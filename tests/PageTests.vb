' Runs against the page that scripts/start.sh serves (PORT, default 8080), posting what the browser and the
' page's script post; each test starts from db/schema.sql and db/sample.sql.
Public Class PageTests
    ''' <summary>
    ''' Every request in these tests goes to this page with ?Module=RAD.
    ''' </summary>
    Private Const PagePath As String = "/Radiology/RadiologyOrderAcceptance.aspx"
    Private strBase As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080")
    ''' <summary>
    ''' The cookie container keeps the ASP.NET session between requests. Redirects are not followed,
    ''' so a test can inspect the 302 itself.
    ''' </summary>
    Private objClient As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False})

    Public Sub New()
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        ' Loads the schema and the sample rows as one batch before every test.
        DataAccess.GetTable(IO.File.ReadAllText(IO.Path.Combine(strDir, "schema.sql")) & IO.File.ReadAllText(IO.Path.Combine(strDir, "sample.sql")))
    End Sub

    Private Shared Function Scalar(ByVal strSql As String, ParamArray v() As Object) As String
        Return Convert.ToString(DataAccess.GetTable(strSql, v).Rows(0)(0))
    End Function

    Private Function Send(ByVal url As String, Optional ByVal body As String = Nothing, Optional ByVal type As String = "application/x-www-form-urlencoded") As HttpResponseMessage
        ' Sends a GET when there is no body and a POST otherwise, form-encoded by default. It
        ' waits on .Result.
        If body Is Nothing Then Return objClient.GetAsync(strBase & url).Result
        Return objClient.PostAsync(strBase & url, New StringContent(body, System.Text.Encoding.UTF8, type)).Result
    End Function

    Private Function Open() As String
        ' Signs in as ADMIN at OUT1/HO1, which sets the session cookie that the page's session
        ' check needs, then loads the page with a GET.
        Send("/Login.aspx", "UserCode=ADMIN&OutletCode=OUT1&HoCode=HO1")
        Return Send(PagePath & "?Module=RAD").Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Attr(ByVal tag As String, ByVal name As String) As String
        ' Matches only a double-quoted attribute preceded by whitespace. Returns the HTML-decoded
        ' value, or Nothing when the attribute is absent.
        Dim m As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ' The full name of the form field whose name ends with $id.
    Private Shared Function Field(ByVal html As String, ByVal id As String) As String
        ' For example, "ctl01$chkSelect" finds the full name of the first grid row's checkbox,
        ' whatever naming containers come before it.
        Return Regex.Match(html, "name=""([^""]*\$" & Regex.Escape(id) & ")""").Groups(1).Value
    End Function

    ' Posts the form back as the browser does: enabled fields, checked boxes, selected options, then the given
    ' id/value pairs. A submit button posts its own name; any other control is the __EVENTTARGET.
    Private Function PostBack(ByVal html As String, ByVal target As String, ParamArray fields() As String) As String
        Dim objForm As New Dictionary(Of String, String)
        ' Text and hidden inputs, including __VIEWSTATE, post their value, or an empty value when
        ' they have none. Checkboxes post "on" only when checked. Disabled inputs and buttons post
        ' nothing. A later input with the same name overwrites an earlier one.
        For Each m As Match In Regex.Matches(html, "<input[^>]*>")
            Dim strName As String = Attr(m.Value, "name"), strType As String = Attr(m.Value, "type")
            If strName Is Nothing OrElse m.Value.Contains("disabled=") OrElse strType = "submit" OrElse strType = "button" Then Continue For
            If strType <> "checkbox" Then objForm(strName) = If(Attr(m.Value, "value"), "")
            If strType = "checkbox" AndAlso m.Value.Contains("checked=") Then objForm(strName) = "on"
        Next
        For Each m As Match In Regex.Matches(html, "<select([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            If m.Groups(1).Value.Contains("disabled=") Then Continue For
            ' A selected option is found only when it is rendered as selected="selected" before
            ' value. Otherwise the first option's value is posted, as a browser would post it.
            Dim objSelected As Match = Regex.Match(m.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            objForm(Attr(m.Value, "name")) = If(objSelected.Success, objSelected, Regex.Match(m.Groups(2).Value, "value=""([^""]*)""")).Groups(1).Value
        Next
        Dim strTarget As String = Field(html, target)
        ' The clicked submit button is sent with an arbitrary value "x", which is enough for
        ' ASP.NET to raise its click. Any other target goes in __EVENTTARGET, as the page's
        ' postback script would send it.
        If Regex.IsMatch(html, "type=""submit"" name=""" & Regex.Escape(strTarget) & """") Then objForm(strTarget) = "x" Else objForm("__EVENTTARGET") = strTarget
        For i As Integer = 0 To fields.Length - 1 Step 2
            ' Overrides come in id/value pairs and replace what the page rendered, for example
            ' ("txtID", "101").
            objForm(Field(html, fields(i))) = fields(i + 1)
        Next
        ' Only the values are URL-encoded. The keys are sent as they are, including their $
        ' separators.
        Dim strBody As String = String.Join("&", objForm.Select(Function(p) p.Key & "=" & WebUtility.UrlEncode(p.Value)))
        Return Send(PagePath & "?Module=RAD", strBody).Content.ReadAsStringAsync().Result
    End Function

    Private Shared Function Values(ByVal html As String, ByVal id As String) As String
        ' Collects the value of every input whose name ends with $id, in page order. Each grid row
        ' gives one value, so a bill with two lines appears twice.
        Return String.Join(",", Regex.Matches(html, "<input name=""[^""]*\$" & id & """[^>]*value=""([^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
    End Function

    Private Shared Function Text(ByVal html As String, ByVal id As String) As String
        ' Collects the text of spans whose id ends with _id and may be followed by _digits, which
        ' covers grid copies such as lblOrderNo_0.
        Return String.Join(",", Regex.Matches(html, "<span id=""[^""]*_" & id & "[_0-9]*""[^>]*>([^<]*)<").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
    End Function

    Private Function PageMethod(ByVal name As String, ByVal json As String) As String
        ' Page methods are POSTed to Page.aspx/Name with a JSON body. The reply is JSON whose "d"
        ' member holds the result.
        Return Send(PagePath & "/" & name, json, "application/json").Content.ReadAsStringAsync().Result
    End Function

    <Fact>
    Public Sub OpenListsPendingLinesWithCountersFilmSizesAndNextSerial()
        Dim html As String = Open()
        ' The sample has four pending bills, and 000102 has two lines, so five rows are shown.
        Assert.Equal("000101,000102,000102,000103,000104", Values(html, "hidBMNO"))
        ' The counters are read in the order vvip, vip, hp, ip, op, emergency, total. The total of
        ' 5 counts lines, not bills.
        Assert.Equal("1,2,2,1,4,1,5", String.Join(",", {"LBlvvip", "LBLvip", "LBLhp", "LBLip", "LBLop", "LBLemergency", "LBLtotal"}.Select(Function(id) Text(html, id))))
        ' Each of the five rows has its own film-size list containing F1.
        Assert.Equal(5, Regex.Matches(html, "<option value=""F1"">8 X 10</option>").Count)
        Assert.Equal("1", Values(html, "hidSerialNo"))
        ' The date range defaults to seven days before today through today, formatted as
        ' dd/MM/yyyy.
        Assert.Equal(Today.AddDays(-7).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture) & "," & Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), Values(html, "txtFdate") & "," & Values(html, "txtTdate"))
        Assert.Contains("<li data-Nscode=CT>", html)
    End Sub

    <Fact>
    Public Sub OpenWithoutSessionGoesToSignIn()
        ' Without sign-in the page answers 302 to Login.aspx. The page path is encoded as
        ' ReturnUrl with lower-case %2f.
        Dim objResponse As HttpResponseMessage = Send(PagePath & "?Module=RAD")
        Assert.Equal(HttpStatusCode.Found, objResponse.StatusCode)
        Assert.StartsWith("/Login.aspx?ReturnUrl=%2fRadiology%2fRadiologyOrderAcceptance.aspx", objResponse.Headers.Location.ToString())
    End Sub

    ''' <summary>
    ''' Dates must match dd/MM/yyyy exactly, so a one-digit day or an ISO date fails. A from date
    ''' after the to date is also refused.
    ''' </summary>
    <Theory>
    <InlineData("1/12/2026", "15/12/2026", "Invalid from date")>
    <InlineData("01/12/2026", "2026-12-15", "Invalid to date")>
    <InlineData("16/12/2026", "15/12/2026", "From date cannot be greater than To date.")>
    Public Sub ShowRejectsBadDates(ByVal fromDate As String, ByVal toDate As String, ByVal message As String)
        Dim html As String = PostBack(Open(), "btnshow", "txtFdate", fromDate, "txtTdate", toDate)
        Assert.Contains("ShowError('Info','" & message & "')", html)
    End Sub

    <Fact>
    Public Sub ResetListsAgain()
        ' Narrows the list to bill 101 with txtID, then checks that Reset brings the full list
        ' back.
        Dim html As String = PostBack(Open(), "BTNsearchProcess", "txtID", "101")
        Assert.Equal("000101", Values(html, "hidBMNO"))
        Assert.Equal("000101,000102,000102,000103,000104", Values(PostBack(html, "BTNReset"), "hidBMNO"))
    End Sub

    ''' <summary>
    ''' Each case sets one search field and sends a second field empty. hidSelectedBaseSearch
    ''' decides how txtID is read: BW as a bill number, PW as a patient number, PNW as a name
    ''' fragment.
    ''' </summary>
    <Theory>
    <InlineData("hidSelectedBaseSearch", "BW", "txtID", "101", "000101")>
    <InlineData("hidSelectedBaseSearch", "PW", "txtID", "p14", "000103")>
    <InlineData("hidSelectedBaseSearch", "PNW", "txtID", "mary", "000102,000102")>
    <InlineData("hidSelectedType", "C", "hidDoctor", "", "000101,000104")>
    <InlineData("hidSelectedIPOP", "I", "hidDoctor", "", "000103")>
    <InlineData("hidDoctor", "D01", "hidPatientType", "", "000101,000103")>
    <InlineData("hidPatientType", "VI", "hidDoctor", "", "000102,000102")>
    <InlineData("hidInvestigation", "US01", "hidDoctor", "", "000102")>
    Public Sub SearchFiltersTheList(ByVal field1 As String, ByVal value1 As String, ByVal field2 As String, ByVal value2 As String, ByVal expected As String)
        Assert.Equal(expected, Values(PostBack(Open(), "BTNsearchProcess", field1, value1, field2, value2), "hidBMNO"))
    End Sub

    <Fact>
    Public Sub CounterListsItsRowsAndMarksIt()
        ' The vvip counter keeps only bill 000103, and the response marks that counter in orange.
        Dim html As String = PostBack(Open(), "BTNsearchProcess", "hdnFilterTxt", "vvip")
        Assert.Equal("000103", Values(html, "hidBMNO"))
        Assert.Contains("$('span[id*=LBlvvip]').parent().css('background-color', 'orange');", html)
    End Sub

    <Fact>
    Public Sub ProcedureGroupsLimitTheList()
        ' Posting XR in hdnNSCode leaves only bills 000101 and 000104.
        Assert.Equal("000101,000104", Values(PostBack(Open(), "BTNsearchProcess", "hdnNSCode", "XR"), "hidBMNO"))
    End Sub

    <Fact>
    Public Sub ProcessNumbersTheCheckedRows()
        ' The checked rows ctl01 and ctl03 get serials 1 and 2 (XR1, US2), and unchecked rows stay
        ' blank. hidLastSerial holds the last serial used.
        Dim html As String = PostBack(Open(), "BTNprocess", "ctl01$chkSelect", "on", "ctl03$chkSelect", "on")
        Assert.Equal("XR1,,US2,,", Text(html, "lblOrderNo"))
        Assert.Equal("2", Values(html, "hidLastSerial"))
        ' Choosing a film size without a film count is refused, and processing with no row checked
        ' is refused too.
        Assert.Contains("ShowError('Warning','Invalid number of films')", PostBack(Open(), "BTNprocess", "ctl01$chkSelect", "on", "ctl01$DRPfilimsize", "F1"))
        Assert.Contains("ShowError('Warning','Please select any procedure')", PostBack(Open(), "BTNprocess"))
    End Sub

    <Fact>
    Public Sub UpdateSavesTheProcessedLinesAndLastSerial()
        Assert.Contains("ShowError('Warning','Please select any procedure')", PostBack(Open(), "BTNUpdate"))
        Dim html As String = PostBack(Open(), "BTNprocess", "ctl02$chkSelect", "on", "ctl04$chkSelect", "on")
        ' Rows ctl02 and ctl04, which are bills 2 and 3, were numbered CT1 and CT2. Only the first
        ' gets film F2 × 3, so the second is saved with a NULL film and 0 films. lastserial
        ' becomes 2, so the next serial is 3.
        html = PostBack(html, "BTNUpdate", "ctl02$DRPfilimsize", "F2", "ctl02$txtNoOfFilim", "3")
        Assert.Contains("BarcodePrintConfirmation();", html)
        Assert.Contains("$('#divSaveMessage').text('Data Updated')", html)
        Assert.Equal("2:1:CT1:F2:3:ADMIN|3:1:CT2:-:0:ADMIN", Scalar("SELECT string_agg(concat_ws(':', bmc_slno, bmc_cnt, bmc_ordno, coalesce(fl_code, '-'), bmn_films, bmc_accuser), '|' ORDER BY bmc_slno) FROM billdetl WHERE bmc_ordno IS NOT NULL"))
        Assert.Equal("2", Scalar("SELECT lastserial FROM radserial WHERE ho_code = @p0 AND yr = @p1", "HO1", Today.Year))
        Assert.Equal("3", Values(Open(), "hidSerialNo"))
    End Sub

    <Fact>
    Public Sub BarcodePrintTakesTheProcessedRows()
        ' Barcode print before Process finds no processed procedure.
        Assert.Contains("ShowError('Warning','Procedure not found ')", PostBack(Open(), "btnBarcodePrint", "ctl01$chkSelect", "on"))
        Dim html As String = PostBack(Open(), "BTNprocess", "ctl02$chkSelect", "on", "ctl03$chkSelect", "on")
        ' After processing rows ctl02 and ctl03, the script receives slnos "2,2" and counts "1,2",
        ' which are both lines of one bill.
        Assert.Contains("ActivateBarcodePrint('2,2','1,2');", PostBack(html, "btnBarcodePrint"))
    End Sub

    <Fact>
    Public Sub LoadAjaxLooksUpAndAnswersWithoutSession()
        ' Without a session, LoadAjax answers "Session Expired". After Open, the same call finds
        ' the doctor from a lower-case fragment.
        Assert.Contains("Session Expired", PageMethod("LoadAjax", "{""paramData"":{""Type"":""Doctor"",""sFilter"":""jo""}}"))
        Open()
        Assert.Contains("InsertDoctor(\u0027JOHN MATHEW\u0027,\u0027D02\u0027)", PageMethod("LoadAjax", "{""paramData"":{""Type"":""Doctor"",""sFilter"":""jo""}}"))
        Assert.Contains("InsertPatientTypes(\u0027VVIP\u0027,\u0027VV\u0027)", PageMethod("LoadAjax", "{""paramData"":{""Type"":""PatientType"",""sFilter"":""vv""}}"))
        Assert.Contains("InsertInvestigation(\u0027USG ABDOMEN\u0027,\u0027US01\u0027)", PageMethod("LoadAjax", "{""paramData"":{""Type"":""Investigation"",""sFilter"":""usg""}}"))
        DataAccess.GetTable("INSERT INTO procmast VALUES (@p0, @p1, @p2)", "CT03", "CT BRAIN (PLAIN)", "CT")
        ' The parenthesis in the filter is matched as a literal character.
        Assert.Contains("InsertInvestigation(\u0027CT BRAIN (PLAIN)\u0027,\u0027CT03\u0027)", PageMethod("LoadAjax", "{""paramData"":{""Type"":""Investigation"",""sFilter"":""(plain""}}"))
        Assert.Contains("No Data Found", PageMethod("LoadAjax", "{""paramData"":{""Type"":""Investigation"",""sFilter"":""zzz""}}"))
        ' An unknown doctor gives an empty d, while an unknown investigation reports "No Data
        ' Found".
        Assert.Equal("{""d"":""""}", PageMethod("LoadAjax", "{""paramData"":{""Type"":""Doctor"",""sFilter"":""zzz""}}"))
    End Sub

    <Fact>
    Public Sub ExamDetailsShowTheProcedureAndBillingRemark()
        Dim strJson As String = PageMethod("GetProcedureExamDetails", "{""BmcSlNo"":""2"",""BmcCount"":""1"",""ProDesc"":""CT brain <plain>"",""TechInstns"":""Plain study"",""ClinicalInfo"":""Headache"",""BilRem"":""Report today""}")
        Assert.Contains("CT brain &lt;plain&gt;", strJson)
        Assert.Contains("Instruction to Technician \u003c/i\u003e\u003c/b\u003e : Plain study", strJson)
        Assert.Contains("Clinical Info \u003c/i\u003e\u003c/b\u003e: Headache", strJson)
        Assert.Contains("Report today", strJson)
    End Sub
End Class
