Imports System.Collections.Generic
Imports System.Data
Imports System.Web.Services
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Script.Serialization
Imports System.Text.RegularExpressions

Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Text

''' <summary>
''' Drives a radiology order-acceptance page. On first load it sets the default date window, builds
''' the procedure-group picker, and binds pending tests to the rptRadiology repeater, along with
''' per-row film-size lists and category counts. Acceptance takes two steps: BTNprocess gives
''' consecutive order numbers to the checked rows, starting from hidSerialNo and recording the last
''' one in hidLastSerial. Only after that is BTNUpdate enabled, and it sends the numbered rows to
''' RadiologyBLL.UpdateOrderAcceptance. Search buttons build extra " AND ..." filter clauses that
''' InitializeContents passes to the business layer, while hdnFilterTxt chooses which summary
''' counter is highlighted. Two shared web methods return HTML fragments for autocomplete lists and
''' exam details, and server actions queue client scripts such as SetPagination and DateFunction
''' through RunScript.
''' </summary>
Public Class Radiology_OrderAcceptance
    Inherits System.Web.UI.Page

    Protected WithEvents UpdateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents btnBarcodePrint As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents LBlvvip As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LBLvip As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LBLhp As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LBLip As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LBLop As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LBLemergency As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LBLtotal As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtFdate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtTdate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents btnshow As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents DivOrderAcceptance As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents cmbWiseSelection As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents hidSelectedBaseSearch As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtID As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents cmbType As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents hidSelectedType As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents cmbOPIP As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents hidSelectedIPOP As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtInvestigation As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidInvestigation As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtPatientType As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidPatientType As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtDoctor As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidDoctor As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btnSearch As Global.System.Web.UI.WebControls.Image
    Protected WithEvents divNurseStationSel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents BTNprocessSearch As Global.System.Web.UI.HtmlControls.HtmlInputButton
    ''' <summary>
    ''' Comma-separated procedure-group codes sent with every list query; FillProcedures fills it
    ''' when it is empty.
    ''' </summary>
    Protected WithEvents hdnNSCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents rptRadiology As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents LBLselectedCNT As Global.System.Web.UI.WebControls.Label
    Protected WithEvents BTNprocess As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents BTNReset As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents BTNUpdate As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BTNsearchProcess As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BTNrightDivFill As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BTNsaveAll As Global.System.Web.UI.WebControls.Button
    ''' <summary>
    ''' First serial number for the next BTNprocess run, taken from GetNextOrderNo each time the
    ''' list is bound with rows.
    ''' </summary>
    Protected WithEvents hidSerialNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Last serial number handed out by BTNprocess; BTNUpdate passes its last six characters to
    ''' UpdateOrderAcceptance.
    ''' </summary>
    Protected WithEvents hidLastSerial As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Key of the summary counter the list is filtered by (for example "ip" or "total"). While it
    ''' is non-empty, only the span counters are refreshed and the matching box is coloured orange.
    ''' </summary>
    Protected WithEvents hdnFilterTxt As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents SpnVip As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SpnVVip As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SpnEmerg As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SpnOp As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents SpnIp As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents UpdHome As Global.System.Web.UI.UpdatePanel

    ''' <summary>
    ''' Shared helper for the session check, date parsing, logging and script registration across
    ''' the instance handlers; the shared web methods create their own instance.
    ''' </summary>
    Private objGenFun As New GenFunction

    ''' <summary>
    ''' On first request this sets the dates, then the procedure groups, then loads the list.
    ''' InitializeContents reads both txtFdate/txtTdate and hdnNSCode, so that order is required.
    ''' Postbacks only repeat the session check.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs before the IsPostBack test, so it applies to every request, postbacks included.
        objGenFun.CheckSession()
        If Me.Page.IsPostBack = False Then
            ' Must run before InitializeContents, which exits with an "Invalid from date" message
            ' if the date boxes cannot be parsed.
            fixDefaultFilterDatePeriod()
            ' FillProcedures stores every group code in hdnNSCode, so the first list load covers
            ' all procedure groups.
            If Len(hdnNSCode.Value) = 0 Then
                FillProcedures()
            End If
            BTNUpdate.Enabled = False
            InitializeContents()
            FocuscmbWiseSelection()
        End If
    End Sub

    ''' <summary>
    ''' Loads the pending tests for the date window and procedure groups, binds them, and refreshes
    ''' the counters. sFilter holds the " AND ..." clauses built by BTNsearchProcess_Click; the
    ''' empty default adds no extra condition. Any exception is logged and reported to the client as
    ''' a page-load error.
    ''' </summary>
    Sub InitializeContents(Optional ByVal sFilter As String = "")
        Try
            Dim objRadiologyBll As New RadiologyBLL()
            Dim objTests As DataTable
            Dim objFilmSizes As DataTable
            Dim objSerial As DataTable
            ' Both start at DateTime.MinValue until ConvertToDate reads the text boxes.
            Dim dtFromDate As DateTime = Nothing
            Dim dtToDate As DateTime = Nothing

            ' Dates are read as dd/MM/yyyy, the same format fixDefaultFilterDatePeriod writes. On
            ' any date error the repeater keeps its previous contents and only the client message
            ' is queued.
            If objGenFun.ConvertToDate(Trim(txtFdate.Value), dtFromDate, "dd/MM/yyyy") = False Then
                RunScript("ShowError('Info','Invalid from date');SetPagination();DateFunction();")
                Exit Sub
            End If
            If objGenFun.ConvertToDate(Trim(txtTdate.Value), dtToDate, "dd/MM/yyyy") = False Then
                RunScript("ShowError('Info','Invalid to date');SetPagination();DateFunction();")
                Exit Sub
            End If
            ' Equal dates pass, so a single-day window is allowed.
            If dtFromDate > dtToDate Then
                RunScript("ShowError('Info','From date cannot be greater than To date.');SetPagination();DateFunction();")
                Exit Sub
            End If
            ' Turned off on every reload, so a freshly bound list always needs BTNprocess again
            ' before it can be saved.
            BTNUpdate.Enabled = False
            Dim objHospitalSettingsDto As New HospitalSettingsDto
            Dim objSettingsBll As New SettingsBLL
            objHospitalSettingsDto = objSettingsBll.GetHospitalSettings()

            objTests = objRadiologyBll.GetListOfTestForOrderAcceptance(Session("OutletCode"), Trim(hdnNSCode.Value), dtFromDate, dtToDate, Session("HoCode"), sFilter, Trim(hdnFilterTxt.Value))
            objFilmSizes = objRadiologyBll.GetFilmSize()

            ' Asks for the next order number for the current calendar year and head office. Row 0
            ' is read further down only when tests were found.
            objSerial = objRadiologyBll.GetNextOrderNo(Now.Year, Trim(Session("HoCode")))
            If objTests.Rows.Count > 0 Then
                ' Adds a column with the web image path from hospital settings; every row gets the
                ' same value.
                objTests.Columns.Add("PtImgPAth")
                For Each drRow As DataRow In objTests.Rows

                    drRow("PtImgPAth") = objHospitalSettingsDto.WebImagePath.ToString
                Next


                rptRadiology.DataSource = objTests
                rptRadiology.DataBind()
                Dim iRows As Integer
                ' Each row gets its own film-size list with a blank entry inserted at index 0.
                ' BTNprocess and BTNUpdate treat SelectedIndex 0 as "no film chosen". The list and
                ' the film-count box start disabled on the server; the scripts queued after
                ' processing call reEnableDropDownANDtext.
                For iRows = 0 To rptRadiology.Items.Count - 1
                    Dim DrpDown As DropDownList = rptRadiology.Items(iRows).FindControl("DRPfilimsize")
                    DrpDown.DataSource = objFilmSizes
                    DrpDown.DataTextField = "flc_desc"
                    DrpDown.DataValueField = "fl_Code"
                    DrpDown.DataBind()
                    DrpDown.Items.Insert(0, "")
                    DrpDown.Enabled = False

                    CType(rptRadiology.Items(iRows).FindControl("txtNoOfFilim"), TextBox).Text = ""
                    CType(rptRadiology.Items(iRows).FindControl("txtNoOfFilim"), TextBox).Enabled = False
                Next
                ' With a counter filter active, only the span counters are recounted from the
                ' filtered rows. The LBL labels keep the values from the last unfiltered load, so
                ' the summary panel still shows the full figures. For example, 4 rows with
                ' BMC_IPOP='O' and 2 with 'I' give SpnOp 4 and SpnIp 2.
                If Len(hdnFilterTxt.Value.Trim()) > 0 Then
                    SpnOp.InnerText = objTests.Select("BMC_IPOP='O'").Count()
                    SpnIp.InnerText = objTests.Select("BMC_IPOP='I'").Count()
                    SpnVVip.InnerText = objTests.Select("PTC_PTTYPE='VV'").Count()
                    SpnVip.InnerText = objTests.Select("PTC_PTTYPE='VI'").Count()
                    SpnEmerg.InnerText = objTests.Select("BMC_ER='Y'").Count()
                Else
                    LBLop.Text = objTests.Select("BMC_IPOP='O'").Count()
                    SpnOp.InnerText = LBLop.Text
                    LBLip.Text = objTests.Select("BMC_IPOP='I'").Count()
                    SpnIp.InnerText = LBLip.Text
                    LBlvvip.Text = objTests.Select("PTC_PTTYPE='VV'").Count()
                    SpnVVip.InnerText = LBlvvip.Text
                    LBLvip.Text = objTests.Select("PTC_PTTYPE='VI'").Count()
                    SpnVip.InnerText = LBLvip.Text
                    LBLemergency.Text = objTests.Select("BMC_ER='Y'").Count()
                    SpnEmerg.InnerText = LBLemergency.Text
                    ' The priority count has no span counterpart and is only refreshed on
                    ' unfiltered loads.
                    LBLhp.Text = objTests.Select("BMC_PRIORITY='Y'").Count()

                    ' The total counts every row, including rows that match none of the categories
                    ' above.
                    LBLtotal.Text = objTests.Rows.Count
                End If
                ' Resets the client-side selection counter shown above the list.
                LBLselectedCNT.Text = "Selected Count : 0"

                ' Requires GetNextOrderNo to return at least one row; otherwise the exception goes
                ' to the Catch block and the page shows its load-error message.
                hidSerialNo.Value = Trim(objSerial.Rows(0)("RadSerial"))
                ' Highlights the summary box that matches the active filter key by colouring the
                ' label's parent and the div after it. Keys are compared case-sensitively after
                ' trimming, and any other value highlights nothing.
                Select Case hdnFilterTxt.Value.Trim()
                    Case "ip"
                        RunScript("$('span[id*=LBLip]').parent().css('background-color', 'orange');")
                        RunScript("$('span[id*=LBLip]').parent().next('div').css('background-color', 'orange');")
                    Case "op"
                        RunScript("$('span[id*=LBLop]').parent().css('background-color', 'orange');")
                        RunScript("$('span[id*=LBLop]').parent().next('div').css('background-color', 'orange');")
                    Case "hp"
                        RunScript("$('span[id*=LBLhp]').parent().css('background-color', 'orange');")
                        RunScript("$('span[id*=LBLhp]').parent().next('div').css('background-color', 'orange');")
                    Case "vip"
                        RunScript("$('span[id*=LBLvip]').parent().css('background-color', 'orange');")
                        RunScript("$('span[id*=LBLvip]').parent().next('div').css('background-color', 'orange');")
                    Case "vvip"
                        RunScript("$('span[id*=LBlvvip]').parent().css('background-color', 'orange');")
                        RunScript("$('span[id*=LBlvvip]').parent().next('div').css('background-color', 'orange');")
                    Case "emergency"
                        RunScript("$('span[id*=LBLemergency]').parent().css('background-color', 'orange');")
                        RunScript("$('span[id*=LBLemergency]').parent().next('div').css('background-color', 'orange');")
                    Case "total"
                        RunScript("$('span[id*=LBLtotal]').parent().css('background-color', 'orange');")
                        RunScript("$('span[id*=LBLtotal]').parent().next('div').css('background-color', 'orange');")
                End Select

                RunScript("SetPagination();DateFunction();")
            Else
                ' Binding an empty string gives the repeater no items, which clears the list.
                rptRadiology.DataSource = ""
                rptRadiology.DataBind()


                ' With no rows, every counter is set to zero, including the LBL labels. The total
                ' shows Rows.Count, which is 0 on this path.
                SpnOp.InnerText = 0
                SpnIp.InnerText = 0
                SpnVVip.InnerText = 0
                SpnVip.InnerText = 0
                SpnEmerg.InnerText = 0

                LBLop.Text = 0
                LBLip.Text = 0
                LBlvvip.Text = 0
                LBLvip.Text = 0
                LBLemergency.Text = 0
                LBLhp.Text = 0
                LBLtotal.Text = objTests.Rows.Count
            End If

        Catch ex As Exception
            ' Logs the method name, message and request URL; the client only sees a generic
            ' warning.
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Warning', 'Page Load Error ');")
        End Try
    End Sub

    ''' <summary>
    ''' Queues a script block for the current response, using ScriptManager so it also works during
    ''' partial postbacks. The key combines the current second with a random number from Rnd, so
    ''' several calls in one request each register their own block. Blocks that share a key would
    ''' only be emitted once. With addScriptTag the script is wrapped in a jQuery document-ready
    ''' handler.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional addScriptTag As Boolean = False)
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Gives order numbers to the checked rows in repeater order. The first checked row gets
    ''' hidSerialNo itself, and each later one gets the previous number plus one, prefixed with that
    ''' row's hidPrefixChar. For example, with hidSerialNo 105 and three checked rows whose prefix
    ''' is "R", the rows get R105, R106 and R107, and hidLastSerial becomes 107. Nothing is saved
    ''' here; this only prepares the rows and enables BTNUpdate.
    ''' </summary>
    Protected Sub BTNprocess_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNprocess.ServerClick
        Try
            Dim IsSelected As Boolean = False
            Dim iRows As Integer, lnSerial As Integer
            ' Val returns 0 for empty or non-numeric text, so a blank serial makes numbering start
            ' at 0.
            lnSerial = Val(Trim(hidSerialNo.Value))

            Dim GenerateSerial As Boolean = False
            For iRows = 0 To rptRadiology.Items.Count - 1
                If CType(rptRadiology.Items(iRows).FindControl("chkSelect"), HtmlInputCheckBox).Checked = True Then
                    IsSelected = True
                    ' A missing or non-positive film count is an error only when a film size is
                    ' chosen. A row with the blank size and no count passes.
                    If Val(Trim(CType(rptRadiology.Items(iRows).FindControl("txtNoOfFilim"), TextBox).Text)) <= 0 Then
                        If CType(rptRadiology.Items(iRows).FindControl("DRPfilimsize"), DropDownList).SelectedIndex <> 0 Then
                            ' Processing stops at the first invalid row. Rows numbered before it
                            ' keep their labels and disabled checkboxes in this response, but
                            ' BTNUpdate stays off.
                            CType(rptRadiology.Items(iRows).FindControl("txtNoOfFilim"), TextBox).Focus()
                            RunScript("ShowError('Warning','Invalid number of films');SetPagination();reEnableDropDownANDtext();DateFunction();")
                            BTNUpdate.Enabled = False
                            Exit Sub
                        End If
                    End If

                    ' The flag skips the increment for the first selected row only, so numbering
                    ' starts exactly at hidSerialNo.
                    If GenerateSerial = True Then
                        lnSerial = lnSerial + 1
                    End If
                    Dim lblOrderNo As Label = rptRadiology.Items(iRows).FindControl("lblOrderNo")
                    lblOrderNo.Text = Trim(CType(rptRadiology.Items(iRows).FindControl("hidPrefixChar"), HtmlInputHidden).Value) & Trim(lnSerial)
                    If GenerateSerial = False Then
                        GenerateSerial = True
                    End If
                    ' Marks the processed row's checkbox disabled in the rendered page.
                    CType(rptRadiology.Items(iRows).FindControl("chkSelect"), HtmlInputCheckBox).Disabled = True
                End If
            Next iRows

            hidLastSerial.Value = Trim(lnSerial)
            If IsSelected = True Then
                BTNUpdate.Enabled = True
                RunScript("SetPagination();reEnableDropDownANDtext();DateFunction();")
            Else
                ' With nothing checked, hidLastSerial is still set, to the unchanged starting
                ' serial, but BTNUpdate stays disabled.
                objGenFun.RunScript(Me, "ShowError('Warning','Please select any procedure')", False)
                RunScript("SetPagination();reEnableDropDownANDtext();DateFunction();")
            End If
        Catch ex As Exception
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Warning', 'Order Number Processing Error ');")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the rows that are both checked and numbered by BTNprocess as one list of DTOs. Checked
    ''' rows without an order number are skipped. If every checked row is unnumbered, the user is
    ''' told to select a procedure.
    ''' </summary>
    Protected Sub BTNUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNUpdate.Click
        Try
            Dim boolToCheckProcessed As Boolean = False
            ' Clears the counter filter, so later reloads count and highlight the full list again.
            hdnFilterTxt.Value = ""
            Dim lstOrderAcceptance As New List(Of RadiologyOrderAcceptanceDTO)
            Dim objRadiologyBll As New RadiologyBLL()
            Dim IsSelected As Boolean = False
            Dim iRows As Integer
            For iRows = 0 To rptRadiology.Items.Count - 1
                If CType(rptRadiology.Items(iRows).FindControl("chkSelect"), HtmlInputCheckBox).Checked = True Then
                    If Len(Trim(CType(rptRadiology.Items(iRows).FindControl("lblOrderNo"), Label).Text)) > 0 Then
                        ' The same film check as BTNprocess. One invalid row aborts the whole
                        ' batch before anything is sent to the business layer.
                        If Val(Trim(CType(rptRadiology.Items(iRows).FindControl("txtNoOfFilim"), TextBox).Text)) <= 0 Then
                            If CType(rptRadiology.Items(iRows).FindControl("DRPfilimsize"), DropDownList).SelectedIndex <> 0 Then
                                RunScript("ShowError('Warning','Invalid number of films');SetPagination();reEnableDropDownANDtext();DateFunction();")
                                Exit Sub
                            End If
                        End If
                        Dim objOrderAcceptanceDTO As New RadiologyOrderAcceptanceDTO
                        boolToCheckProcessed = True
                        objOrderAcceptanceDTO.BmcSlno = Trim(CType(rptRadiology.Items(iRows).FindControl("hidBillSerial"), HtmlInputHidden).Value)
                        objOrderAcceptanceDTO.BmcCnt = Trim(CType(rptRadiology.Items(iRows).FindControl("hidBillCnt"), HtmlInputHidden).Value)
                        objOrderAcceptanceDTO.BMNo = Trim(CType(rptRadiology.Items(iRows).FindControl("hidBMNO"), HtmlInputHidden).Value)
                        objOrderAcceptanceDTO.pdcode = Trim(CType(rptRadiology.Items(iRows).FindControl("hidPdcode"), HtmlInputHidden).Value)
                        objOrderAcceptanceDTO.FilimCode = Trim(CType(rptRadiology.Items(iRows).FindControl("DRPfilimsize"), DropDownList).SelectedValue)
                        ' The film count is stored as the numeric value of the text, so an empty
                        ' box becomes 0.
                        objOrderAcceptanceDTO.NoOfFilims = Val(Trim(CType(rptRadiology.Items(iRows).FindControl("txtNoOfFilim"), TextBox).Text))
                        objOrderAcceptanceDTO.SerialNo = Trim(CType(rptRadiology.Items(iRows).FindControl("lblOrderNo"), Label).Text)
                        objOrderAcceptanceDTO.PrefixChar = Trim(CType(rptRadiology.Items(iRows).FindControl("hidPrefixChar"), HtmlInputHidden).Value)
                        objOrderAcceptanceDTO.User = Trim(Session("UserCode"))
                        lstOrderAcceptance.Add(objOrderAcceptanceDTO)
                    End If
                End If
            Next iRows
            If boolToCheckProcessed = True Then
                Dim boolBillUpdated As Boolean
                ' Passes only the last six characters of the last serial, together with the
                ' current year and head office. For example, "1234567" is sent as "234567", and
                ' "107" is sent unchanged.
                boolBillUpdated = objRadiologyBll.UpdateOrderAcceptance(lstOrderAcceptance, Right(Trim(hidLastSerial.Value), 6), Now.Year, Trim(Session("HoCode")))
                If boolBillUpdated Then
                    ' On success, the barcode confirmation is queued and BTNUpdate is disabled so
                    ' this response cannot submit the same batch again. The repeater is not
                    ' rebound here.
                    objGenFun.RunScript(Me, "BarcodePrintConfirmation();", True)
                    objGenFun.RunScript(Me, "$('#divSaveMessage').text('Data Updated');$('#divSaveMessage').show().delay(500).fadeOut('medium');", False)
                    BTNUpdate.Enabled = False
                Else
                    RunScript("ShowError('Warning', 'Sorry, Unable to save...Something went wrong ');SetPagination();DateFunction();")
                End If
            Else
                objGenFun.RunScript(Me, "ShowError('Warning','Please select any procedure')", False)
                RunScript("SetPagination();DateFunction();")
            End If
        Catch ex As Exception
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Warning', 'Updation Failed ');")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads with no search clauses; a non-empty hdnFilterTxt still applies. InitializeContents
    ''' queues these client scripts only on some of its paths, so they are queued again here.
    ''' </summary>
    Protected Sub BTNReset_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNReset.ServerClick
        InitializeContents()

        RunScript("SetPagination();DateFunction();")
    End Sub

    ''' <summary>
    ''' Same reload as Reset, triggered by the date "show" button after the user changes the window.
    ''' </summary>
    Protected Sub btnshow_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnshow.ServerClick
        InitializeContents()
        RunScript("SetPagination();DateFunction();")
    End Sub

    ''' <summary>
    ''' Sets the filter window to end today and start N days earlier, where N is the back-days
    ''' parameter for the head office. For example, a parameter of 7 puts the from date seven days
    ''' before today, and 0 gives a single-day window.
    ''' </summary>
    Public Sub fixDefaultFilterDatePeriod()
        Dim objRadBll As New RadiologyBLL
        ' InvariantCulture keeps "/" as the separator whatever the server culture, matching the
        ' dd/MM/yyyy parse in InitializeContents.
        txtTdate.Value = DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        Dim numDays As Integer = objRadBll.GetRADBackdaysParameter(Session("HoCode"))
        numDays = numDays * -1
        Dim fDate As Date = Now.Date.AddDays(numDays)
        txtFdate.Value = fDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

    End Sub

    <WebMethod()> _
    Public Shared Function LoadAjax(paramData As Dictionary(Of String, String)) As String
        Dim objInfo As DataTable

        Dim sb As New StringBuilder()
        Try
            If (IsNothing(HttpContext.Current.Session("OutletCode"))) Then
                sb.AppendLine("<Ul>")
                sb.AppendLine("<li><a><span style='color:red'>Session Expired</span></a><li>")
                sb.AppendLine("</Ul>")
                Return sb.ToString()

            End If
            Select Case paramData("Type")
                Case "PatientType"
                    Dim objRadBLL As New RadiologyBLL
                    ' The filter is upper-cased and single quotes are doubled before it is passed
                    ' down. An empty result produces no markup at all for this type.
                    objInfo = objRadBLL.GetPatientTypes(paramData("sFilter").ToUpper().Replace("'", "''"))
                    If objInfo.Rows.Count > 0 Then
                        sb.AppendLine("<Ul>")
                    End If
                    For Each drRow As DataRow In objInfo.Rows
                        ' Every case-insensitive occurrence of the typed text in the description
                        ' is wrapped in a red span. Regex.Escape makes characters such as "." or
                        ' "(" match literally. For example, typing "ct" in "CT Chest" highlights
                        ' "CT" but shows the typed "ct" in place.
                        sb.AppendLine("<li><a href=""javascript:InsertPatientTypes('" & drRow("ptc_desc").ToString() & "','" & drRow("pt_code") & "');"">" & Regex.Replace(drRow("ptc_desc").ToString(), Regex.Escape(paramData("sFilter")), "<span style='color:red'>" & HttpUtility.HtmlEncode(paramData("sFilter")) & "</span>", (RegexOptions.IgnoreCase)) & "</a></li>")
                    Next
                    If objInfo.Rows.Count > 0 Then
                        sb.AppendLine("</Ul>")
                    End If
                Case "Doctor"
                    Dim objDocBll As New DoctorBLL
                    Dim strFilter As String = ""
                    ' Builds a contains match on DOC_NAME for DoctorBLL.GetDatatable, so "ram"
                    ' matches any name with "RAM" in it.
                    strFilter = " DOC_NAME like '%" & paramData("sFilter").ToUpper().Replace("'", "''") & "%' "
                    objInfo = objDocBll.GetDatatable(strFilter, "", "", "")
                    If objInfo.Rows.Count > 0 Then
                        sb.AppendLine("<Ul>")
                    End If
                    For Each drRow As DataRow In objInfo.Rows
                        sb.AppendLine("<li><a href=""javascript:InsertDoctor('" & drRow("DocName").ToString() & "','" & drRow("DoCode") & "');"">" & Regex.Replace(drRow("DocName").ToString(), Regex.Escape(paramData("sFilter")), "<span style='color:red'>" & HttpUtility.HtmlEncode(paramData("sFilter")) & "</span>", (RegexOptions.IgnoreCase)) & "</a></li>")
                    Next
                    If objInfo.Rows.Count > 0 Then
                        sb.AppendLine("</Ul>")
                    End If
                Case "Investigation"
                    Dim objRadBLL As New RadiologyBLL
                    If (IsNothing(HttpContext.Current.Session("OutletCode"))) Then
                        sb.AppendLine("<Ul>")
                        sb.AppendLine("<li><a><span style='color:red'>Session Expired</span></a><li>")
                        sb.AppendLine("</Ul>")
                        Return sb.ToString()

                    End If
                    objInfo = objRadBLL.GetInvestigations(HttpContext.Current.Session("OutletCode"), HttpContext.Current.Session("HoCode"), paramData("sFilter").ToUpper().Replace("'", "''"))
                    'use the HoCode in master tables calling.
                    If objInfo.Rows.Count > 0 Then
                        sb.AppendLine("<Ul>")
                    End If
                    For Each drRow As DataRow In objInfo.Rows
                        sb.AppendLine("<li><a href=""javascript:InsertInvestigation('" & drRow("PDC_DESC").ToString() & "','" & drRow("pd_code") & "');"">" & Regex.Replace(drRow("PDC_DESC").ToString(), Regex.Escape(paramData("sFilter")), "<span style='color:red'>" & HttpUtility.HtmlEncode(paramData("sFilter")) & "</span>", (RegexOptions.IgnoreCase)) & "</a></li>")
                    Next
                    ' Unlike the other two types, an empty investigation search returns a visible
                    ' "No Data Found" item.
                    If objInfo.Rows.Count > 0 Then
                        sb.AppendLine("</Ul>")
                    Else
                        sb.AppendLine("<Ul>")
                        sb.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                        sb.AppendLine("</Ul>")
                    End If
            End Select
            Return sb.ToString()
        Catch ex As Exception
            Dim objGeneral As New GenFunction
            objGeneral.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Turns the search controls into " AND ..." clauses on billmast/billdetl and reloads the list
    ''' with them. Each control adds a clause only when its value is non-blank, so a blank form
    ''' reloads with the date and group filters alone. hdnFilterTxt is left unchanged.
    ''' </summary>
    Protected Sub BTNsearchProcess_Click(sender As Object, e As System.EventArgs) Handles BTNsearchProcess.Click
        Try
            Dim sFilter As New Text.StringBuilder()


            If Len(Trim(txtID.Value)) > 0 Then
                Select Case hidSelectedBaseSearch.Value
                    Case "BW"
                        ' Bill numbers are left-padded to six digits, and the padded value is
                        ' written back to the box. For example, "123" becomes "000123"; values of
                        ' six or more characters are unchanged.
                        txtID.Value = txtID.Value.PadLeft(6, "0"c)
                        sFilter.AppendLine(" AND billmast.bm_no = '" & Trim(txtID.Value).Replace("'", "''") & "' ")
                    Case "PW"
                        ' The typed patient number is replaced by PatientBLL's converted form
                        ' before the equality clause is built.
                        txtID.Value = New PatientBLL().PatientNumberConvert(txtID.Value)
                        sFilter.AppendLine(" AND billmast.PT_NO = '" & Trim(txtID.Value).Replace("'", "''") & "' ")
                    Case "PNW"
                        ' A name search is a case-insensitive contains match on the upper-cased
                        ' text.
                        sFilter.AppendLine(" AND billmast.PTC_NAME like '%" & Trim(txtID.Value).ToUpper().Replace("'", "''") & "%' ")
                End Select
            End If

            If Len(Trim(hidSelectedType.Value)) > 0 Then
                sFilter.AppendLine(" AND billmast.bmc_cacr = '" & Trim(hidSelectedType.Value).Replace("'", "''") & "' ")
            End If
            If Len(Trim(hidSelectedIPOP.Value)) > 0 Then
                sFilter.AppendLine(" AND billmast.bmc_ipop = '" & Trim(hidSelectedIPOP.Value).Replace("'", "''") & "' ")
            End If

            If hidDoctor.Value.Trim().Length > 0 Then
                sFilter.AppendLine(" AND billmast.do_code = '" & hidDoctor.Value.Trim().ToUpper().Replace("'", "''") & "' ")
            End If

            If hidPatientType.Value.Trim().Length > 0 Then
                sFilter.AppendLine(" AND billmast.bmc_ptcode = '" & hidPatientType.Value.Trim().ToUpper().Replace("'", "''") & "' ")
            End If

            If hidInvestigation.Value.Trim().Length > 0 Then
                sFilter.AppendLine(" AND billdetl.pd_code = '" & hidInvestigation.Value.Trim().ToUpper().Replace("'", "''") & "' ")
            End If

            InitializeContents(sFilter.ToString())
            RunScript("SetPagination();DateFunction();")
        Catch ex As Exception
            Dim objGeneral As New GenFunction
            objGeneral.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        ' Runs after the Try block, so the selection change is re-triggered on the client even
        ' when building the filter failed.
        Dim objGen As New GenFunction
        objGen.RunScript(Me, "$('#ContentPlaceHolder1_cmbWiseSelection').trigger('change')", True)
    End Sub

    ''' <summary>
    ''' Builds the procedure-group picker as raw HTML in divNurseStationSel, listing the groups for
    ''' the requested module and current user, sorted by description. A group is checked when
    ''' hdnNSCode is empty, or when its code appears in hdnNSCode. When no groups come back, the
    ''' picker is hidden and hdnNSCode ends up empty.
    ''' </summary>
    Sub FillProcedures()
        Try
            Dim objDataTable As DataTable, ActiveCss As String = "", CheckedCss As String = ""
            Dim ResultString As String = "", iCount As Integer = 0, lstrProGroupsCode As String = ""

            Dim ObjBllLab As New LabResultBLL

            objDataTable = ObjBllLab.GetProcedureGroups(Request.Item("Module"), Session("UserCode"))

            If objDataTable.Rows.Count > 0 Then
                ResultString = "<span style=""line-height: 10px;margin-top: 0px;width: 285px;"" class='DocSelTitle'><input type='checkbox' id='ChkAll' runat='server' style='float: left;margin-right: 20px;margin-top: -1px;margin-left: 24px;'/>Change Procedure Group</span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style='background: rgb(100, 93, 93);width: 20px;height: 20px;margin-right: 6px;margin-top:16px;opacity: 100;'><ul>"

                Dim objrow As DataRow
                For Each objrow In objDataTable.Select("", "PGC_DESC")
                    If hdnNSCode.Value <> "" Then
                        If hdnNSCode.Value.Contains(objrow("PG_CODE").ToString()) Then
                            ActiveCss = " class='Active' "
                            CheckedCss = " checked='checked' "
                        Else
                            ActiveCss = ""
                            CheckedCss = ""
                        End If
                    Else
                        ActiveCss = " class='Active' "
                        CheckedCss = " checked='checked' "
                    End If
                    iCount = iCount + 1
                    ' Each item carries its code in data-Nscode. Checkbox ids are numbered from 1
                    ' in sort order so each label can target its box. Descriptions are shown in
                    ' proper case.
                    ResultString = ResultString & "<li data-Nscode=" & objrow("PG_CODE") & "><a href='#' " & ActiveCss & "><input type='checkbox' " & CheckedCss & " id=chkProcedure" & iCount.ToString & " style='float: left;margin-right: 19px;top: 3px;'/><label for=chkProcedure" & iCount.ToString & ">" & Trim(StrConv(Trim(objrow("PGC_DESC")), VbStrConv.ProperCase)) & "</label></a></li>"
                    ' Every group code is collected, checked or not, so hdnNSCode below always
                    ' holds the full list.
                    lstrProGroupsCode = lstrProGroupsCode & objrow("PG_CODE").ToString() & ","
                Next
                ResultString = ResultString & "</ul>"
                ResultString = ResultString & "<input type='button' class='NewButton' id='btnNurseOk' value='OK' runat='server' style='width: 55px;margin-left: 110px;margin-top: 5px;margin-bottom: 5px;'/>"
                ResultString = ResultString & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px' />"
                divNurseStationSel.InnerHtml = ResultString
            Else
                divNurseStationSel.InnerHtml = ""
                RunScript("$('#divNurseStationSel').hide();", True)

            End If
            lstrProGroupsCode = Trim(lstrProGroupsCode)
            ' Drops the trailing comma. For example, groups "A" and "B" give "A,B,", which is
            ' stored as "A,B".
            If Right(lstrProGroupsCode, 1) = "," Then lstrProGroupsCode = Left(lstrProGroupsCode, Len(lstrProGroupsCode) - 1)
            hdnNSCode.Value = lstrProGroupsCode

        Catch ex As Exception
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")


        End Try
    End Sub

    ''' <summary>
    ''' Shortens a value for display. DBNull gives "". A value whose trimmed length is over 25
    ''' returns its first 25 characters plus "..", so a 30-character text becomes 27 characters. The
    ''' length test uses the trimmed text, but the cut is taken from the untrimmed text.
    ''' </summary>
    Public Function TrimData(ByVal Val) As String

        If IsDBNull(Val) = True Then
            TrimData = ""
        Else
            If Val.ToString.Trim.Length > 25 Then
                TrimData = Val.ToString.Substring(0, 25) & ".."
            Else
                TrimData = Val
            End If

        End If
    End Function

    ''' <summary>
    ''' Collects bill serials and bill counts from checked rows that already have an order number.
    ''' They are sent as two comma-separated lists in the same row order to the client
    ''' ActivateBarcodePrint. For example, rows (S1,C1) and (S2,C2) produce 'S1,S2' and 'C1,C2'.
    ''' After the print is queued, the list is rebound.
    ''' </summary>
    Protected Sub btnBarcodePrint_ServerClick(sender As Object, e As System.EventArgs) Handles btnBarcodePrint.ServerClick
        Dim objGen As New GenFunction
        Try
            Dim strBmSlnos As String = ""
            Dim strBillCounts As String = ""
            Dim boolToCheckProcessed As Boolean = False

            For Each itm As RepeaterItem In rptRadiology.Items
                If CType(itm.FindControl("chkSelect"), HtmlInputCheckBox).Checked = True Then
                    If Len(Trim(CType(itm.FindControl("lblOrderNo"), Label).Text)) > 0 Then
                        strBmSlnos = strBmSlnos + Trim(CType(itm.FindControl("hidBillSerial"), HtmlInputHidden).Value) + ","
                        strBillCounts = strBillCounts + Trim(CType(itm.FindControl("hidBillCnt"), HtmlInputHidden).Value) + ","
                        boolToCheckProcessed = True
                    End If

                End If
            Next

            ' With no checked and numbered rows, nothing is printed and the list is not reloaded.
            If boolToCheckProcessed = False Then
                objGen.RunScript(Me, "ShowError('Warning','Procedure not found ');", True)
                Exit Sub
            End If

            Dim BillCnts As String = strBillCounts.Trim().TrimEnd(","c)
            Dim Slnos As String = strBmSlnos.Trim().TrimEnd(","c)

            objGen.RunScript(Me, "ActivateBarcodePrint('" & Slnos.Trim() & "','" & BillCnts.Trim() & "');", False)
            InitializeContents()
        Catch ex As Exception
            objGen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            objGen.RunScript(Me, "ShowError('Error','Failed to Print barcode ');", True)
        End Try
    End Sub

    <WebMethod()> _
    Public Shared Function GetProcedureExamDetails(BmcSlNo As String, BmcCount As String, ProDesc As String, TechInstns As String, ClinicalInfo As String, BilRem As String) As String
        Try
            Dim strOutput As String = ""
            If ProDesc.Trim().Length > 0 Or BilRem.Trim().Length > 0 Then
                strOutput = "<table style='width:100%;margin-top: 6px;' cellpadding='2' cellspacing='1' >"
                strOutput = strOutput & "<tr><td></td></tr>"
                If Not String.IsNullOrEmpty(ProDesc) Then
                    strOutput = strOutput & "<tr style='background-color:rgba(132, 128, 124, 0.72)'><td style='padding: 5px;'><b>" & HttpUtility.HtmlEncode(ProDesc) & "</b></td></tr>"
                    strOutput = strOutput & "<tr><td style='padding: 2px;'><b><i>Clinical Info </i></b>: " & HttpUtility.HtmlEncode(ClinicalInfo) & "</td></tr>"
                    strOutput = strOutput & "<tr><td style='padding: 2px;'><b><i>Instruction to Technician </i></b> : " & HttpUtility.HtmlEncode(TechInstns) & "</td></tr>"
                End If
                If BilRem.Trim().Length > 0 Then
                    strOutput = strOutput & "<tr style='background-color:rgba(132, 128, 124, 0.72)'><td style='padding: 5px;'><b>Billing Remark</b></td></tr>"
                    strOutput = strOutput & "<tr><td style='padding: 2px;'> " & HttpUtility.HtmlEncode(BilRem.Trim()) & "</td></tr>"
                End If
                strOutput = strOutput & "</table>"
            End If
            Return strOutput
        Catch ex As Exception
            Dim objGen As New GenFunction
            objGen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Chooses the search mode from the SearchSelection query value when it is BW, PW or PNW, and
    ''' otherwise uses BW. It selects that option, shows its text as the placeholder in txtID, and
    ''' focuses txtID. The allowed-value test uses the raw query value; only the lookup trims it.
    ''' </summary>
    Sub FocuscmbWiseSelection()
        Dim placeHoldertoFocuscmbWiseSelection As ListItem
        Dim searchOptions As String = "BW,PW,PNW"
        If Not IsNothing(Request.Item("SearchSelection")) Then
            If searchOptions.Split(","c).Contains(Request.Item("SearchSelection")) Then
                placeHoldertoFocuscmbWiseSelection = cmbWiseSelection.Items.FindByValue(Request.Item("SearchSelection").Trim())
            Else
                placeHoldertoFocuscmbWiseSelection = cmbWiseSelection.Items.FindByValue("BW")
            End If
        Else
            placeHoldertoFocuscmbWiseSelection = cmbWiseSelection.Items.FindByValue("BW")
        End If
        ' ListItem.ToString returns the item's text, so the option is found again by its display
        ' text.
        cmbWiseSelection.Items.FindByText(placeHoldertoFocuscmbWiseSelection.ToString()).Selected = True
        txtID.Attributes.Add("placeholder", placeHoldertoFocuscmbWiseSelection.ToString())
        txtID.Focus()
    End Sub

End Class
