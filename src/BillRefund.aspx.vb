#Region "NameSpace"
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web
Imports System.Web.Services
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Globalization
Imports System.Drawing
Imports System.IO
Imports System.Collections.Generic
Imports System.Text
Imports System.Linq
Imports Cylaza.Mediware.CAS.SqlDataLayer
#End Region

''' <summary>
''' Code-behind for the outpatient bill refund page. Server-side page events fill the dropdowns,
''' search a receipt's items and show a saved refund. The shared WebMethods are called from client
''' script to look up a patient, save a refund, cancel a refund, check whether a refund can be
''' deleted and resolve a swipe machine's bank. Because they are Shared, the WebMethods see none of
''' the instance fields below and read the session through HttpContext.Current.
''' </summary>
Public Class OP_BillRefund
    Inherits System.Web.UI.Page

    Dim _SettingsBLL As New SettingsBLL
    Dim _HospSettingDto As New HospitalSettingsDto

    Dim OPRefundBLL As New OPRefundBLL
    Dim OPBillBLL As New OPBillBLL
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Decimal places for money. This is set only on the first, non-postback load and copied into
    ''' hdndecimal. Every later FormatNumber call reads hdndecimal, not this field.
    ''' </summary>
    Dim decimalCount As Decimal
    Dim _registrationBLL As New RegistrationBLL
    Dim _BillRefundBLL As New BillRefundBLL
    ''' <summary>
    ''' Set by btSearch_ServerClick the first time a request-based row has requested quantities.
    ''' After that, the list of request serials is built only once per search.
    ''' gvBillRefund_RowDataBound also reads it to lock the gross amount boxes. A new page instance
    ''' serves each request, so the flag starts False every time.
    ''' </summary>
    Public CheckedForRequest As Boolean
    ''' <summary>
    ''' A comma-separated list of quoted request serials, such as "'11','12'". It is built in
    ''' btSearch_ServerClick and copied into hdnReqSlno for the client to send back when saving.
    ''' </summary>
    Public _RequestSlnos As String
#Region "Page Load"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Dim genfun As New GenFunction
            ' The session check comes before any setup, because the code below reads Session
            ' values such as HoCode, OpCounter, UserCode and BLCode.
            genfun.CheckSession()


            If Not IsPostBack Then

                ' Fills hdnTaxMode and hdnUserShift before anything else. Client script and the
                ' save payload rely on these flags.
                LoadTaxSettings()

                ' Counter parameters decide which refund types are offered. Each CNC_* flag equal
                ' to "Y" adds one option, so cash and credit set to "Y" give two options, C/Cash
                ' and R/Credit. If the parameter table is empty, neither the type dropdowns nor
                ' the bill series dropdown is bound.
                Dim paramtable As DataTable = _registrationBLL.GetParamDataSub(Session("HoCode"), Session("OpCounter"))
                If paramtable.Rows.Count > 0 Then
                    Dim dtrefundtype As New DataTable
                    dtrefundtype.Columns.Add("desc")
                    dtrefundtype.Columns.Add("value")
                    If paramtable.Rows(0).Item("CNC_CASHTYPE").ToString() = "Y" Then
                        Dim rowcash As DataRow = dtrefundtype.NewRow()
                        rowcash("value") = "C"
                        rowcash("desc") = "Cash"
                        dtrefundtype.Rows.Add(rowcash)
                    End If
                    If paramtable.Rows(0).Item("CNC_CREDITTYPE").ToString() = "Y" Then
                        Dim rowcredit As DataRow = dtrefundtype.NewRow()
                        rowcredit("value") = "R"
                        rowcredit("desc") = "Credit"
                        dtrefundtype.Rows.Add(rowcredit)
                    End If
                    If paramtable.Rows(0).Item("CNC_COMPLITYPE").ToString() = "Y" Then
                        Dim rowcomp As DataRow = dtrefundtype.NewRow()
                        rowcomp("value") = "M"
                        rowcomp("desc") = "Complimentary"
                        dtrefundtype.Rows.Add(rowcomp)
                    End If
                    If paramtable.Rows(0).Item("CNC_OPCREDITTYPE").ToString() = "Y" Then
                        Dim rowop As DataRow = dtrefundtype.NewRow()
                        rowop("value") = "O"
                        rowop("desc") = "OpCredit"
                        dtrefundtype.Rows.Add(rowop)
                    End If
                    ' The same table feeds both the bill-type and the refund-type dropdowns, so
                    ' they start with identical options. The query-string branch below may add
                    ' items to either one separately.
                    ddlBill.DataSource = dtrefundtype
                    ddlBill.DataTextField = dtrefundtype.Columns("desc").ToString
                    ddlBill.DataValueField = dtrefundtype.Columns("value").ToString
                    ddlBill.DataBind()
                    ddlRefundType.DataSource = dtrefundtype
                    ddlRefundType.DataTextField = dtrefundtype.Columns("desc").ToString
                    ddlRefundType.DataValueField = dtrefundtype.Columns("value").ToString
                    ddlRefundType.DataBind()
                    Dim billtable As New DataTable
                    Dim ob As New OPBillBLL
                    billtable.Clear()
                    billtable = ob.GetBillsl()
                    ddlBillSerial.DataSource = billtable
                    ddlBillSerial.DataTextField = "Blc_Desc"
                    ddlBillSerial.DataValueField = "Bl_Code"
                    ddlBillSerial.DataBind()
                    ' The bill series defaults to the session's BLCode. If that code is not among
                    ' the bound Bl_Code values, setting SelectedValue throws, and the outer Catch
                    ' only logs the error.
                    ddlBillSerial.SelectedValue = Session("BLCode")
                End If
                _HospSettingDto = _SettingsBLL.GetHospitalSettings()
                Dim hosDto As New HospitalDto
                Dim hos As New HospitalBLL
                Dim crit As New Criteria
                ' Only the first hospital record returned is used. Its decimal setting controls
                ' how every amount on the page is formatted.
                hosDto = hos.Retrieve(crit)(0)
                decimalCount = Convert.ToDecimal(hosDto.HospitalDecimal)
                hdndecimal.Value = decimalCount
                hdnedit.Value = "S"
                ' Disables elements with the "enable" class until a saved refund is loaded.
                ' setsearchvalueBtn_Click removes this attribute again.
                _genFun.RunScript(Me, "$('.enable').attr('disabled', 'disabled');", True)
                ' Stores the financial-year code from GetFinYear for client use. If that method
                ' failed and returned Nothing, the hidden field ends up empty.
                hdnFinYear.Value = GetFinYear()

                LoadAuthority(Session("UserCode").ToString())
                hdnblcode.Value = Session("BLCode")

                Dim refundrequest As String
                ' A "Y" from the business layer turns on request-based refunding:
                ' btSearch_ServerClick then takes rates from refund requests and locks the gross
                ' amount boxes. Any other value is stored as "N".
                refundrequest = _BillRefundBLL.OPRefundRequestReq(Session("HoCode"))
                If refundrequest = "Y" Then
                    hdnRefundRequest.Value = "Y"
                Else
                    hdnRefundRequest.Value = "N"
                End If
                Dim dtDate As New DataTable        ' Displaying Date 10 days back
                ' Defaults the search range to the ten days up to the working date. For example, a
                ' working date of 15/03 gives a from-date of 05/03. If no working date is
                ' returned, the server's current date is used instead.
                dtDate = OPBillBLL.GetDate()
                If dtDate.Rows.Count > 0 Then
                    Dim dateString As String = _genFun.GetDateString(dtDate.Rows(0).Item("opd_wdate"), "dd/MM/yyyy")
                    Dim wdate As Date
                    ' The date is re-parsed from the formatted string so that AddDays works on a
                    ' Date value. txttdate keeps the string exactly as formatted.
                    _genFun.ConvertToDate(dateString, wdate, "dd/MM/yyyy")
                    txttdate.Value = dateString


                    txtfdate.Value = wdate.AddDays(-10).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                Else
                    txttdate.Value = Date.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    txtfdate.Value = Date.Now.AddDays(-10).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                End If
                ' Opened from the receipt refund screen
                If Request("from") = "opref" Then
                    ' These values come from the calling screen's query string. They identify the
                    ' receipt (rpno, rpdate, rpcsl, opcslno), the outlet (oucode) and the bill and
                    ' refund types.
                    hdnfrom.Value = Request("from")
                    hdnopno.Value = Request("opno")
                    Dim opdate As Date
                    _genFun.ConvertToDate(Request("opddate"), opdate, "dd/MM/yyyy")
                    hdnopddate.Value = opdate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    txtBill.Text = Request("rpno")
                    Dim li As ListItem
                    ' The bill type from the query string may not be among the options the counter
                    ' allows. It is added when missing so that setting SelectedValue does not
                    ' throw. The other three type branches follow the same pattern.
                    If Request("billtype") = "R" Then
                        li = ddlBill.Items.FindByText("Credit")
                        If li Is Nothing Then
                            ddlBill.Items.Add(New ListItem("Credit", "R"))
                        Else
                            If li.Text <> "Credit" Then
                                ddlBill.Items.Add(New ListItem("Credit", "R"))
                            End If
                        End If
                        ddlBill.SelectedValue = "R"
                    ElseIf Request("billtype") = "C" Then
                        li = ddlBill.Items.FindByText("Cash")
                        If li Is Nothing Then
                            ddlBill.Items.Add(New ListItem("Cash", "C"))
                        Else
                            If li.Text <> "Cash" Then
                                ddlBill.Items.Add(New ListItem("Cash", "C"))
                            End If
                        End If
                        ddlBill.SelectedValue = "C"
                    ElseIf Request("billtype") = "M" Then
                        li = ddlBill.Items.FindByText("Complimentary")
                        If li Is Nothing Then
                            ddlBill.Items.Add(New ListItem("Complimentary", "M"))
                        Else
                            If li.Text <> "Complimentary" Then
                                ddlBill.Items.Add(New ListItem("Complimentary", "M"))
                            End If
                        End If
                        ddlBill.SelectedValue = "M"
                    ElseIf Request("billtype") = "O" Then
                        li = ddlBill.Items.FindByText("OpCredit")
                        If li Is Nothing Then
                            ddlBill.Items.Add(New ListItem("OpCredit", "O"))
                        Else
                            If li.Text <> "OpCredit" Then
                                ddlBill.Items.Add(New ListItem("OpCredit", "O"))
                            End If
                        End If
                        ddlBill.SelectedValue = "O"
                    End If
                    Dim rpdate As Date
                    ' The receipt date arrives with a 12-hour time part, unlike the dd/MM/yyyy
                    ' dates elsewhere. Only the date part is shown.
                    _genFun.ConvertToDate(Request("rpdate"), rpdate, "dd/MM/yyyy hh:mm:ss tt")
                    txtBillDate.Value = rpdate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    If (Request("reftype") = "R") Then
                        li = ddlRefundType.Items.FindByText("Credit")
                        If li Is Nothing Then
                            ddlRefundType.Items.Add(New ListItem("Credit", "R"))
                        Else
                            If li.Text <> "Credit" Then
                                ddlRefundType.Items.Add(New ListItem("Credit", "R"))
                            End If
                        End If
                        ddlRefundType.SelectedValue = "R"
                        ' When opened from another screen, the refund type comes from that screen
                        ' and is locked. Each reftype branch disables the dropdown after
                        ' selecting.
                        ddlRefundType.Enabled = False
                    ElseIf (Request("reftype") = "C") Then
                        li = ddlRefundType.Items.FindByText("Cash")
                        If li Is Nothing Then
                            ddlRefundType.Items.Add(New ListItem("Cash", "C"))
                        Else
                            If li.Text <> "Cash" Then
                                ddlRefundType.Items.Add(New ListItem("Cash", "C"))
                            End If
                        End If
                        ddlRefundType.SelectedValue = "C"
                        ddlRefundType.Enabled = False
                    ElseIf (Request("reftype") = "M") Then
                        li = ddlRefundType.Items.FindByText("Complimentary")
                        If li Is Nothing Then
                            ddlRefundType.Items.Add(New ListItem("Complimentary", "M"))
                        Else
                            If li.Text <> "Complimentary" Then
                                ddlRefundType.Items.Add(New ListItem("Complimentary", "M"))
                            End If
                        End If
                        ddlRefundType.SelectedValue = "M"
                        ddlRefundType.Enabled = False
                    ElseIf (Request("reftype") = "O") Then
                        li = ddlRefundType.Items.FindByText("OpCredit")
                        If li Is Nothing Then
                            ddlRefundType.Items.Add(New ListItem("OpCredit", "O"))
                        Else
                            If li.Text <> "OpCredit" Then
                                ddlRefundType.Items.Add(New ListItem("OpCredit", "O"))
                            End If
                        End If
                        ddlRefundType.SelectedValue = "O"
                        ddlRefundType.Enabled = False
                    End If
                    hdnoptype.Value = Request("opbilltype")
                    ' The outlet code from the query string overrides the session BLCode set
                    ' earlier for this request.
                    hdnblcode.Value = Request("oucode")
                    _genFun.RunScript(Me, "PatientInfo();disablecontrols();", True)
                    ' hdnrpcslno and hdnopcslno must be set before the direct call to
                    ' btSearch_ServerClick below, because that method reads them to fetch the
                    ' receipt's items.
                    hdnrpcslno.Value = Request("rpcsl")
                    hdnopcslno.Value = Request("opcslno")
                    ' Search and delete buttons are hidden because the receipt is already fixed by
                    ' the calling screen.
                    SearchBtn.Visible = False
                    btndelete.Visible = False

                    ' The event handler is called directly, so the receipt's items are bound on
                    ' the first load without a postback.
                    btSearch_ServerClick(sender, e)
                    _genFun.RunScript(Me, "$('#txtRemarks').focus();", True)
                End If
                Dim dtlabresult As DataTable
                dtlabresult = New OPBillBLL().GetLabOutlet(Session("HoCode"))
                If dtlabresult.Rows.Count > 0 Then

                    ' Stores the outlet's separate cash-collection flag when a lab outlet row
                    ' exists. Otherwise the field keeps its markup value. setsearchvalueBtn_Click
                    ' later overwrites it for saved refunds.
                    hdnopccashcollect.Value = dtlabresult.Rows(0).Item("OPC_SEP_CASHCOLLECTION").ToString
                End If

                ' Print mode opens an existing refund by its serial. setsearchvalueBtn_Click is
                ' given hdnedit = "D" and fills the read-only view.
                If Request("type") = "print" Then
                    hdnrfcslno.Value = Request("rfcslno")
                    hdnedit.Value = "D"
                    setsearchvalueBtn_Click(sender, e)
                End If


                Dim dt As New DataTable
                Dim advBLL As New OPAdvanceBLL
                dt.Clear()
                ' For each of the three payment dropdowns, the "--Select--" item with value "0" is
                ' inserted at index 0 after binding. It is inserted even when nothing was
                ' returned, so the list is never empty.
                dt = advBLL.GetBankPaymentDetails()
                If dt.Rows.Count > 0 Then
                    ddlBankpymt.DataSource = dt
                    ddlBankpymt.DataTextField = "Bpc_Paytypes"
                    ddlBankpymt.DataValueField = "Bp_Code"
                    ddlBankpymt.DataBind()

                End If
                ddlBankpymt.Items.Insert(0, New ListItem("--Select--", "0"))

                dt.Clear()
                dt = advBLL.GetBankDetails()
                If dt.Rows.Count > 0 Then
                    ddlBank.DataSource = dt
                    ddlBank.DataTextField = "Bkc_Desc"
                    ddlBank.DataValueField = "Bkc_Code"
                    ddlBank.DataBind()
                End If
                ddlBank.Items.Insert(0, New ListItem("--Select--", "0"))

                dt.Clear()
                dt = advBLL.GetSwipemachines()
                If dt.Rows.Count > 0 Then
                    ddlSwipe.DataSource = dt
                    ddlSwipe.DataTextField = "Swc_Desc"
                    ddlSwipe.DataValueField = "Sw_Code"
                    ddlSwipe.DataBind()
                End If
                ddlSwipe.Items.Insert(0, New ListItem("--Select--", "0"))


            End If
            ' Runs on every request, including postbacks, so the grid headers are rendered as
            ' thead sections even when the grids were not rebound.
            AddHeadForDatatable()

            ' Client-side decimal conversion runs on every request, and copay elements start
            ' hidden. The copay-basis branches in the search can then show the right block.
            _genFun.RunScript(Me, "ConvertToDecimal();$('.CopayClass').hide();", True)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region

#Region "LoadAuthority"

    ''' <summary>
    ''' Binds the discount authorities returned for the given user code, with a "--Select--"
    ''' placeholder of value "0" at the top.
    ''' </summary>
    Private Sub LoadAuthority(ByVal usercode As String)
        Dim advBLL As New OPAdvanceBLL
        Dim dtDico As New DataTable
        dtDico = advBLL.GetDiscountAuthority(usercode)
        DdlAuthority.DataSource = dtDico
        DdlAuthority.DataTextField = "DAC_DESC"
        DdlAuthority.DataValueField = "DA_CODE"
        DdlAuthority.DataBind()
        DdlAuthority.Items.Insert(0, New ListItem("--Select--", "0"))

    End Sub

#End Region

#Region "Finyear"
    ''' <summary>
    ''' Builds the financial-year code from the refund date and the first month of the financial
    ''' year. A first month of 1 gives the four-digit calendar year. Otherwise two two-digit years
    ''' are joined. For example, with a first month of 4 and a two-digit year of 23, month 5 gives
    ''' "2324" and month 2 gives "2223". On an exception, the error is logged and Nothing is
    ''' returned.
    ''' </summary>
    Private Function GetFinYear() As String
        Dim refundBLL As New OPRefundBLL
        Dim finYear As String = ""
        Dim fmonth As Integer
        Dim _Refdate As Date

        Try

            _Refdate = refundBLL.GetRefDate
            fmonth = refundBLL.GetHON_FMONTH()
            If fmonth = 1 Then
                finYear = _Refdate.Year
            Else
                If _Refdate.Month >= fmonth Then
                    ' The month is on or after the first month, so the year belongs to the
                    ' financial year that starts now: the current two-digit year is followed by
                    ' the next one.
                    finYear = _Refdate.ToString("yy") + (Convert.ToInt64(_Refdate.ToString("yy")) + 1).ToString()
                Else
                    ' The month is before the first month, so the year belongs to the financial
                    ' year that started last year: the previous two-digit year is followed by the
                    ' current one.
                    finYear = (Convert.ToInt64(_Refdate.ToString("yy")) - 1).ToString + _Refdate.ToString("yy")
                End If
            End If
            Return finYear
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing

        End Try

    End Function
#End Region

#Region "Patient Details"
    <WebMethod()> _
    Public Shared Function GetPatient(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim dataMap As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim refundBLL As New BillRefundBLL
        Dim dt As New DataTable
        Dim bildate As Date
        Dim _genFun As New GenFunction
        _genFun.ConvertToDate(paramData("rpddate"), bildate, "dd/MM/yyyy")
        Try
            dt = refundBLL.GetPatientDetails(paramData("rpno"), paramData("blcode"), paramData("billtype"), bildate, paramData("reftype"))
            If dt.Rows.Count > 0 Then
                ' RPC_CANCEL = "P" marks a receipt whose collection is not done. It is reported
                ' back together with its status instead of being checked further.
                If Not dt.Rows(0).Item("RPC_CANCEL").ToString = "P" Then
                    ' CheckBilling is given the caller's "from" value and the client IP. Any
                    ' result other than "success" is returned as the message, and patient data is
                    ' left out.
                    Dim BillStatus As String = refundBLL.CheckBilling(paramData("rpno"), paramData("blcode"), paramData("billtype"), bildate, paramData("from"), paramData("reftype"), _genFun.GetClientIPAddress())
                    If BillStatus = "success" Then
                    Else
                        dataMap.Add("message", BillStatus)
                        dataMap.Add("rpcslno", "0")
                        Return dataMap
                    End If
                    dataMap.Add("rpno", paramData("rpno"))
                    dataMap.Add("ptno", dt.Rows(0).Item("pt_no").ToString)
                    dataMap.Add("name", dt.Rows(0).Item("sac_alias").ToString + " " + dt.Rows(0).Item("ptc_name").ToString)
                    dataMap.Add("docname", dt.Rows(0).Item("DOC_NAME").ToString())
                    dataMap.Add("docode", dt.Rows(0).Item("do_code").ToString())
                    dataMap.Add("cucode", dt.Rows(0).Item("cu_code").ToString())
                    dataMap.Add("vscslno", dt.Rows(0).Item("VSC_SLNO").ToString())
                    dataMap.Add("opcslno", dt.Rows(0).Item("OPC_SLNO").ToString())
                    dataMap.Add("rpcslno", dt.Rows(0).Item("rpc_slno").ToString())

                    dataMap.Add("insslno", dt.Rows(0).Item("ins_slno").ToString)
                    dataMap.Add("refundtype", paramData("billtype"))

                    dataMap.Add("billser", paramData("blcode"))
                    ' The next refund number depends on the bill series, the receipt's cash/credit
                    ' type (OPC_CACR) and the session hospital. The same call is repeated at save
                    ' time, so the displayed number may differ from the one stored.
                    dataMap.Add("refundno", refundBLL.GetReceiptRefundNo(paramData("blcode"), dt.Rows(0).Item("OPC_CACR").ToString, HttpContext.Current.Session("HoCode").ToString))
                    Dim refunddate As String = refundBLL.GetDate()
                    Dim RefDate As Date
                    _genFun.ConvertToDate(refunddate, RefDate, "dd/MM/yyyy")
                    dataMap.Add("refunddate", RefDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
                    ' Refcount and Refptpaycount report existing refunds for this receipt serial,
                    ' counted overall and for patient-pay-only refunds. Client script decides from
                    ' them.
                    dataMap.Add("Refcount", refundBLL.CheckRefund(dt.Rows(0).Item("rpc_slno").ToString, HttpContext.Current.Session("HoCode").ToString))
                    dataMap.Add("Refptpaycount", refundBLL.CheckRefundPtpayonly(dt.Rows(0).Item("rpc_slno").ToString, HttpContext.Current.Session("HoCode").ToString))
                Else
                    dataMap.Add("rfccancel", dt.Rows(0).Item("RPC_CANCEL").ToString)
                    dataMap.Add("message", "Collection not done.")
                End If

            Else
                dataMap.Add("message", "Invalid bill")
                dataMap.Add("rpcslno", "0")
            End If
            Return dataMap

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try

    End Function
#End Region

#Region "Bills Search"
    ''' <summary>
    ''' Loads a receipt's refundable items into gvBillRefund and reformats each row. With "refund
    ''' patient pay" checked, each row's amounts are rebuilt from its copay and deduction. With
    ''' request-based refunding on, gross amounts come from the refund request and are locked.
    ''' Afterwards it sets the pending-amount and patient-pay flags and the refund-type lock.
    ''' </summary>
    Protected Sub btSearch_ServerClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSearch.ServerClick
        Dim refundBLL As New BillRefundBLL
        Dim dtbills As New DataTable

        Dim _genFun As New GenFunction
        Dim billBLL As New BillingBLL

        Dim grossamt As Decimal = 0.0
        Dim copaybasedon As String

        Try
            ' The fourth argument tells the business layer whether only the patient-payable part
            ' is refunded ("Y") or the whole item ("N").
            dtbills = refundBLL.GetItemDetails(hdnrpcslno.Value, hdnopcslno.Value, txtBill.Text.Trim, _
                                                   If(cbRefundPatientPay.Checked = True, "Y", "N"))
            If dtbills.Rows.Count > 0 Then
                ' The first row's Cancel value applies to the whole receipt. "C" stops the search
                ' before the grid is bound.
                Dim delval As String = dtbills.Rows(0).Item("Cancel")
                If delval = "C" Then
                    _genFun.RunScript(Me, " ShowError('Info', 'Cancelled/Invalid bill #');", True)
                    Exit Sub
                End If
                gvBillRefund.DataSource = dtbills
                gvBillRefund.DataBind()


                ' Insured receipts choose the summary block by copay basis: "N" shows the net
                ' block, "G" the gross block, and "D" the discount-after-copay block.
                If dtbills.Rows(0).Item("ins_Slno").ToString <> "" Then
                    Dim dtcopay As New DataTable
                    dtcopay = OPBillBLL.GetRPCoPayDeductPercg(dtbills.Rows(0).Item("ins_Slno").ToString)
                    If dtcopay.Rows.Count > 0 Then

                        copaybasedon = dtcopay.Rows(0).Item("Op_Coperbasedon").ToString

                    End If
                    If copaybasedon = "N" Then
                        _genFun.RunScript(Me, "$('#DivCopayNet').show(); $('#DivCopayGross').hide();$('#DivDiscountAftCopay').hide();", True)
                    ElseIf copaybasedon = "G" Then
                        _genFun.RunScript(Me, "$('#DivCopayGross').show(); $('#DivCopayNet').hide();$('#DivDiscountAftCopay').hide();", True)
                    ElseIf copaybasedon = "D" Then
                        _genFun.RunScript(Me, "$('#DivDiscountAftCopay').show(); $('#DivCopayNet').hide();$('#DivCopayGross').hide();", True)
                    End If
                End If
                ' When the receipt's tax-on-net flag is DBNull, it is stored as "N".
                hdnTaxonNet.Value = IIf(IsDBNull(dtbills.Rows(0).Item("RPC_TAXONNET")), "N", dtbills.Rows(0).Item("RPC_TAXONNET"))
                For i As Integer = 0 To gvBillRefund.Rows.Count - 1
                    Dim grossAmount As TextBox = DirectCast(gvBillRefund.Rows(i).FindControl("txtGrossamount"), TextBox)
                    Dim hdnnetamt As HtmlInputHidden = DirectCast(gvBillRefund.Rows(i).FindControl("hdnnetamt"), HtmlInputHidden)
                    ' Each pass reads controls and cells of row i. The textbox, the refund label,
                    ' and cells 5, 9 and 11 (read into percg, copayAmt and deducAmt) are parsed as
                    ' numbers, so they must hold numeric text here.
                    grossAmount.Text = FormatNumber(grossAmount.Text, hdndecimal.Value, , , TriState.False)
                    Dim refundAmount As Label = DirectCast(gvBillRefund.Rows(i).FindControl("lblRefund"), Label)
                    Dim refund As Double = Val(refundAmount.Text)
                    refundAmount.Text = FormatNumber(refundAmount.Text, hdndecimal.Value, , , TriState.False)
                    Dim percg As Double = CDbl(gvBillRefund.Rows(i).Cells(5).Text)
                    Dim copayAmt As Double = CDbl(gvBillRefund.Rows(i).Cells(9).Text)
                    Dim deducAmt As Double = CDbl(gvBillRefund.Rows(i).Cells(11).Text) ' for correcting Cr patient only
                    Dim halfnetrefund As Double
                    If cbRefundPatientPay.Checked = True Then
                        ' For copay basis N or G, copay plus deduction is grossed up by the
                        ' remaining percentage. For example, copay 30, deduction 10 and percg 20
                        ' give 40 × 100 / 80 = 50. For basis "D", the sum 40 is used as is. If
                        ' both amounts are zero, halfnetrefund stays 0.
                        If copayAmt > 0 Or deducAmt > 0 Then
                            If copaybasedon = "N" Or copaybasedon = "G" Then
                                halfnetrefund = (copayAmt + deducAmt) * 100 / (100 - percg)
                            Else
                                halfnetrefund = (copayAmt + deducAmt)
                            End If

                        End If
                        ' In patient-pay mode the gross cannot be edited and starts equal to the
                        ' refundable amount.
                        grossAmount.Enabled = False
                        grossAmount.Text = refundAmount.Text
                        Dim schemetype As String = DirectCast(gvBillRefund.Rows(i).Cells(12).FindControl("hdnrpcscheme"), HtmlInputHidden).Value
                        If gvBillRefund.Rows(i).Cells(1).Text <> "" Then
                            Dim itmdesc As Integer = gvBillRefund.Rows(i).Cells(1).Text.Length
                            ' Item descriptions are cut to their first 30 characters for display.
                            ' Shorter text is left unchanged.
                            If itmdesc > 30 Then
                                gvBillRefund.Rows(i).Cells(1).Text = gvBillRefund.Rows(i).Cells(1).Text.Substring(0, 30)
                            Else
                                gvBillRefund.Rows(i).Cells(1).Text = gvBillRefund.Rows(i).Cells(1).Text
                            End If
                        Else
                            gvBillRefund.Rows(i).Cells(1).Text = gvBillRefund.Rows(i).Cells(1).Text
                        End If
                        If schemetype = "Y" Then ' Tax col Charge col ctax col
                            grossAmount.Text = FormatNumber(halfnetrefund, hdndecimal.Value, , , TriState.False)
                            hdnnetamt.Value = FormatNumber(halfnetrefund, hdndecimal.Value, , , TriState.False)
                            refundAmount.Text = FormatNumber(halfnetrefund, hdndecimal.Value, , , TriState.False)
                            ' With basis "D", cell 5 is zeroed, so cell 6 also becomes zero. With
                            ' the other bases, cell 6 is refund × cell 5 / 100. For example, a
                            ' refund of 50 with 18 in cell 5 gives 9.
                            If copaybasedon = "D" Then
                                gvBillRefund.Rows(i).Cells(5).Text = FormatNumber(0, hdndecimal.Value, , , TriState.False)
                            Else
                                gvBillRefund.Rows(i).Cells(5).Text = FormatNumber(gvBillRefund.Rows(i).Cells(5).Text, hdndecimal.Value, , , TriState.False)
                            End If
                            gvBillRefund.Rows(i).Cells(6).Text = FormatNumber(CDbl(refundAmount.Text) * CDbl(gvBillRefund.Rows(i).Cells(5).Text) / 100, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(7).Text = FormatNumber(copayAmt + deducAmt, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(8).Text = FormatNumber(gvBillRefund.Rows(i).Cells(8).Text, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(9).Text = FormatNumber(gvBillRefund.Rows(i).Cells(9).Text, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(10).Text = FormatNumber(gvBillRefund.Rows(i).Cells(10).Text, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(11).Text = FormatNumber(gvBillRefund.Rows(i).Cells(11).Text, hdndecimal.Value, , , TriState.False)
                        Else
                            gvBillRefund.Rows(i).Cells(5).Text = FormatNumber(gvBillRefund.Rows(i).Cells(5).Text, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(6).Text = FormatNumber(CDbl(refundAmount.Text) * CDbl(gvBillRefund.Rows(i).Cells(5).Text) / 100, hdndecimal.Value, , , TriState.False)
                            ' Outside scheme rows, cell 7 is gross minus cell 6. For example,
                            ' gross 100 with cell 6 at 9 gives 91.
                            gvBillRefund.Rows(i).Cells(7).Text = FormatNumber(CDbl(grossAmount.Text) - CDbl(gvBillRefund.Rows(i).Cells(6).Text), hdndecimal.Value, , , TriState.False) ' Tax col Charge col ctax col
                            gvBillRefund.Rows(i).Cells(8).Text = FormatNumber(gvBillRefund.Rows(i).Cells(8).Text, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(9).Text = FormatNumber(gvBillRefund.Rows(i).Cells(9).Text, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(10).Text = FormatNumber(gvBillRefund.Rows(i).Cells(10).Text, hdndecimal.Value, , , TriState.False)
                            gvBillRefund.Rows(i).Cells(11).Text = FormatNumber(gvBillRefund.Rows(i).Cells(11).Text, hdndecimal.Value, , , TriState.False)
                        End If
                    Else
                        ' Without the patient-pay option, the row's amounts are only reformatted,
                        ' not recalculated.
                        If gvBillRefund.Rows(i).Cells(1).Text <> "" Then
                            Dim itmdesc As Integer = gvBillRefund.Rows(i).Cells(1).Text.Length
                            If itmdesc > 30 Then
                                gvBillRefund.Rows(i).Cells(1).Text = gvBillRefund.Rows(i).Cells(1).Text.Substring(0, 30)
                            Else
                                gvBillRefund.Rows(i).Cells(1).Text = gvBillRefund.Rows(i).Cells(1).Text
                            End If
                        Else
                            gvBillRefund.Rows(i).Cells(1).Text = gvBillRefund.Rows(i).Cells(1).Text
                        End If

                        gvBillRefund.Rows(i).Cells(5).Text = FormatNumber(gvBillRefund.Rows(i).Cells(5).Text, hdndecimal.Value, , , TriState.False)
                        gvBillRefund.Rows(i).Cells(6).Text = FormatNumber(gvBillRefund.Rows(i).Cells(6).Text, hdndecimal.Value, , , TriState.False)
                        gvBillRefund.Rows(i).Cells(7).Text = FormatNumber(gvBillRefund.Rows(i).Cells(7).Text, hdndecimal.Value, , , TriState.False)
                        gvBillRefund.Rows(i).Cells(8).Text = FormatNumber(gvBillRefund.Rows(i).Cells(8).Text, hdndecimal.Value, , , TriState.False)
                        gvBillRefund.Rows(i).Cells(9).Text = FormatNumber(gvBillRefund.Rows(i).Cells(9).Text, hdndecimal.Value, , , TriState.False)
                        gvBillRefund.Rows(i).Cells(10).Text = FormatNumber(gvBillRefund.Rows(i).Cells(10).Text, hdndecimal.Value, , , TriState.False)
                        gvBillRefund.Rows(i).Cells(11).Text = FormatNumber(gvBillRefund.Rows(i).Cells(11).Text, hdndecimal.Value, , , TriState.False)
                    End If

                    If gvBillRefund.Rows(i).Cells(15).Text <> "" Then
                        gvBillRefund.Rows(i).Cells(15).Text = FormatNumber(gvBillRefund.Rows(i).Cells(15).Text, hdndecimal.Value, , , TriState.False)
                    End If
                    ' Cell 16 always starts at zero formatted to the hospital's decimals. Client
                    ' script fills it in later.
                    gvBillRefund.Rows(i).Cells(16).Text = FormatNumber("0", hdndecimal.Value, , , TriState.False)
                    Dim precnt As Decimal = 0.0
                    If hdnRefundRequest.Value = "Y" Then ' Refund values are taken from request and the same is refunded.
                        Dim dtReturEntry As New DataTable
                        Dim pdCodeField As HtmlInputHidden = DirectCast(gvBillRefund.Rows(i).FindControl("hdnpdcode"), HtmlInputHidden)
                        Dim rpcCountField As HtmlInputHidden = DirectCast(gvBillRefund.Rows(i).FindControl("hdnrpccnt"), HtmlInputHidden)
                        ' In request mode, the quantity and rate requested for this item are
                        ' looked up by receipt serial, item code (hdnpdcode) and line count
                        ' (hdnrpccnt).
                        dtReturEntry = billBLL.GetTotalQuantityRequested(hdnrpcslno.Value, pdCodeField.Value, rpcCountField.Value, Session("HoCode").ToString(), "OPR")
                        If dtReturEntry IsNot Nothing AndAlso Not dtReturEntry.Rows.Count = 0 Then
                            ' The list of request serials is built once, on the first row that has
                            ' a request. Each RRC_SLNO is quoted and followed by a comma, and the
                            ' last comma is then removed. For example, 11 and 12 give "'11','12'".
                            If Not CheckedForRequest Then
                                Dim dtReqSlno As New DataTable
                                dtReqSlno = billBLL.GetRequestSlnos(hdnrpcslno.Value, Session("HoCode").ToString)
                                If Not IsNothing(dtReqSlno) AndAlso dtReqSlno.Rows.Count > 0 Then
                                    For k As Integer = 0 To dtReqSlno.Rows.Count - 1
                                        _RequestSlnos = _RequestSlnos + "'" + dtReqSlno.Rows(k).Item("RRC_SLNO").ToString + "',"
                                    Next
                                End If
                                _RequestSlnos = _RequestSlnos.Remove(_RequestSlnos.Length - 1, 1)
                                CheckedForRequest = True
                            End If
                            If Not IsDBNull(dtReturEntry.Rows(0).Item("RFN_RATE")) Then
                                ' The requested rate replaces the gross amount. A keyup is
                                ' triggered on the box so that client script recalculates the row
                                ' as if the user had typed it.
                                grossamt = Convert.ToDecimal(IIf(IsDBNull(dtReturEntry.Rows(0).Item("RFN_RATE")), "0", dtReturEntry.Rows(0).Item("RFN_RATE")))
                                DirectCast(gvBillRefund.Rows(i).Cells(4).FindControl("txtGrossamount"), TextBox).Text = FormatNumber(grossamt, hdndecimal.Value, , , TriState.False)
                                _genFun.RunScript(Me, "$('#" + DirectCast(gvBillRefund.Rows(i).Cells(4).FindControl("txtGrossamount"), TextBox).ClientID + "').keyup();", True)

                            End If
                        End If
                        ' In request mode every gross box is locked, whether or not that row had a
                        ' request.
                        DirectCast(gvBillRefund.Rows(i).Cells(4).FindControl("txtGrossamount"), TextBox).Enabled = False
                    End If
                    ' Focus goes to Remarks while it is empty. Otherwise it goes to the first
                    ' row's gross amount.
                    If i = 0 Then
                        If txtRemarks.Value.Trim.Length = 0 Then
                            txtRemarks.Focus()
                        Else
                            grossAmount.Focus()
                        End If
                    End If
                Next
            Else
                ' No refundable rows left is reported as "already refunded", and the client form
                ' is cleared.
                gvBillRefund.DataSource = Nothing
                gvBillRefund.DataBind()
                _genFun.RunScript(Me, " ShowError('Warning', 'Bill already refunded');", True)
                _genFun.RunScript(Me, "ClearData();", True)
            End If
            ' The request serial list is copied to the client after every search. If no request
            ' was found, it stays as it was on this page instance.
            hdnReqSlno.Value = _RequestSlnos
            Dim totpayable As Decimal = 0
            For i As Integer = 0 To dtbills.Rows.Count - 1
                totpayable = totpayable + Convert.ToDouble(dtbills.Rows(i).Item("rpn_netamt").ToString)
            Next
            If dtbills.Rows.Count > 0 Then
                ' A receipt with no patient-payable amount cannot use patient-pay refunding, so
                ' the checkbox is cleared and disabled.
                If Convert.ToDouble(dtbills.Rows(0).Item("RPN_PTPAYABLE").ToString) <= 0 Then
                    cbRefundPatientPay.Checked = False
                    cbRefundPatientPay.Disabled = True
                End If
                ' hdnAmountPending is "Y" when the first row shows an amount still pending,
                ' otherwise "N".
                If Convert.ToDouble(dtbills.Rows(0).Item("PENDINGAMOUNT").ToString) > 0 Then
                    hdnAmountPending.Value = "Y"
                Else
                    hdnAmountPending.Value = "N"
                End If

            End If

            ' The refund type can only be changed when the bill type is credit ("R"). All other
            ' bill types lock it.
            If Not ddlBill.SelectedValue = "R" Then
                ddlRefundType.Enabled = False
            Else
                ddlRefundType.Enabled = True
            End If
            ' Patient-pay refunding is also blocked client-side for cash and complimentary refund
            ' types, or when hidCount is "Y".
            If hidCount.Value = "Y" Or ddlRefundType.SelectedValue = "C" Or ddlRefundType.SelectedValue = "M" Then
                _genFun.RunScript(Me, "$('#cbRefundPatientPay').attr('disabled', 'disabled');", True)
            End If
            If cbRefundPatientPay.Checked = True Then
                _genFun.RunScript(Me, "CalculatePatientPayable();", True)

            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


#End Region

#Region "Receipt Refund Save"
    <WebMethod()> _
    Public Shared Function SaveRecieptRefund(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim dataMap As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim refundBLL As New BillRefundBLL
        Dim _genFun As New GenFunction
        Dim spltrectran() As String
        Dim spltrecmast() As String
        Dim RfcSLno As String
        Dim lstBillRfndDto As New List(Of BillRefundDto)
        Dim rfddate As String
        Dim refundDate As DateTime
        Dim alogDto As New Cylaza.Mediware.CAS.Core.ApplogDto
        Dim balanceAvailable As String

        Dim basedrequest As Boolean = False
        Dim requestslno As String = ""
        Dim _ArrReceiptRefundDtls As New ArrayList

        Try
            ' Empty segments, such as one after a trailing ":", are dropped, so each list entry is
            ' one item row.
            spltrectran = paramData("refreceiptdetl").ToString().Split(":")
            Dim detailRow As String
            For Each detailRow In spltrectran
                If detailRow <> "" Then
                    _ArrReceiptRefundDtls.Add(detailRow)
                End If
            Next

            spltrecmast = paramData("refrecieptmast").ToString().Split(",")

            ' The user's cash shift is checked only when master field 46 is "Y", field 1 (the
            ' refund's cash/credit type) is not "O", and field 47 is not "Y". Any reply other than
            ' "0" stops the save, and the reply is returned with its single quotes removed.
            If (spltrecmast(46) = "Y" And Not spltrecmast(1) = "O" And Not spltrecmast(47) = "Y") Then
                Dim strMessage As String = ""
                Dim objBilling As New BillingBLL
                strMessage = objBilling.CheckUserShift(Date.Now, HttpContext.Current.Session("UserCode"), HttpContext.Current.Session("HoCode"))
                If strMessage <> "0" Then
                    dataMap.Add("ShiftMsg", strMessage.Replace("'", ""))
                    Return dataMap
                End If
            End If
            ' A refund counts as request-based only when "basedonrequest" is exactly "Y". The
            ' "requestslno" key is read only in that case.
            If (paramData("basedonrequest") <> "") Then
                If (paramData("basedonrequest") = "Y") Then
                    basedrequest = True
                    requestslno = paramData("requestslno").ToString()

                End If
            End If

            Dim billrfdto As New BillRefundDto


            billrfdto.BL_CODE = spltrecmast(0)
            billrfdto.RFC_CACR = spltrecmast(1)
            ' The new refund serial is made by dropping the first two characters of the generated
            ' serial and putting master field 31 in their place.
            billrfdto.RFC_SLNO = refundBLL.GetReceiptRefundslNo(Date.Now.Year, HttpContext.Current.Session("HoCode").ToString).Remove(0, 2).Insert(0, spltrecmast(31))
            billrfdto.RPC_SLNO = spltrecmast(2)
            billrfdto.CN_CODE = spltrecmast(3)
            billrfdto.RFN_GROAMT = spltrecmast(4)
            billrfdto.RFN_DISAMT = spltrecmast(5)
            billrfdto.RFN_NETAMT = spltrecmast(6)
            billrfdto.RFC_FINYEAR = spltrecmast(7)
            billrfdto.RFC_PATIENT = spltrecmast(8)
            billrfdto.RFC_CANCEL = spltrecmast(9)
            billrfdto.US_CODE = spltrecmast(10)
            ' The refund number is fetched again here from bill series, refund type and hospital,
            ' not taken from what GetPatient displayed.
            billrfdto.RF_NO = refundBLL.GetReceiptRefundNo(spltrecmast(0), spltrecmast(1), HttpContext.Current.Session("HoCode").ToString)

            ' Master field 12 holds only a date, so the server's current time of day is appended
            ' before parsing with a 12-hour format. The return date at field 33 is handled the
            ' same way.
            rfddate = spltrecmast(12) & " " & TimeOfDay.ToString("hh:mm:ss tt")
            _genFun.ConvertToDate(rfddate, refundDate, "dd/MM/yyyy hh:mm:ss tt")
            billrfdto.RFD_DATE = refundDate
            billrfdto.RFC_COLLPRINT = spltrecmast(13)
            billrfdto.RPN_RTTOTDEDUCT = spltrecmast(14)
            billrfdto.RPN_RTTOTCOPAYMENT = spltrecmast(15)
            billrfdto.RPN_RTPTPAYABLE = spltrecmast(16)
            billrfdto.RPN_RTCREDIT = spltrecmast(17)
            billrfdto.RFN_CASH = spltrecmast(18)
            billrfdto.RFN_CHEQUE = spltrecmast(19)
            billrfdto.RFC_CHQNO = spltrecmast(20)
            Dim ChqDate As Date

            _genFun.ConvertToDate(spltrecmast(21), ChqDate, "dd/MM/yyyy")
            billrfdto.RFD_CHQDATE = ChqDate
            billrfdto.RFC_ACCNO = spltrecmast(22)
            billrfdto.RFC_BANKNAME = spltrecmast(23)
            billrfdto.RFN_CARD = spltrecmast(24)
            billrfdto.RFC_CARDNO = spltrecmast(25)
            billrfdto.RFC_CARDNAME = spltrecmast(26)
            Dim exp_Date As Date

            _genFun.ConvertToDate(spltrecmast(27), exp_Date, "dd/MM/yyyy")
            billrfdto.RFD_EXPDATE = exp_Date


            billrfdto.RFC_CU_CODE = spltrecmast(28)
            billrfdto.RFC_PATPAYONLY = spltrecmast(29)
            billrfdto.RPC_CONSOLIDATE = spltrecmast(30)
            billrfdto.MH_CODE = spltrecmast(31)
            billrfdto.RFC_MACHINE = _genFun.GetClientIPAddress()
            billrfdto.RFC_OSUSER = Environment.UserName
            billrfdto.RFC_MODULE = "WEBMODULE"
            ' Single quotes in remarks are doubled. The client sends commas as "$*$" because the
            ' master string is split on commas, and they are turned back into commas here.
            billrfdto.RFC_REMARKS = spltrecmast(32).Replace("'", "''").Replace("$*$", ",")
            Dim RFDRETDATE As String
            Dim returnDate As DateTime
            RFDRETDATE = spltrecmast(33) & " " & TimeOfDay.ToString("hh:mm:ss tt")
            _genFun.ConvertToDate(RFDRETDATE, returnDate, "dd/MM/yyyy hh:mm:ss tt")
            billrfdto.RFD_RETDATE = returnDate
            billrfdto.RFC_RETUSCODE = spltrecmast(34)
            billrfdto.RFC_RETCNCODE = spltrecmast(35)
            billrfdto.RPN_RTACTCREDIT = spltrecmast(36)

            ' Master fields 37–39 are converted with CDbl, so each must be numeric text. Otherwise
            ' the save stops in the Catch block.
            billrfdto.RFN_TOTTAXMast = CDbl(spltrecmast(37))
            billrfdto.RFN_TOTTAXCHMast = CDbl(spltrecmast(38))
            billrfdto.RFN_TOTTAXCRMast = CDbl(spltrecmast(39))

            billrfdto.RFC_TAXONNET = spltrecmast(40)
            Dim isTaxsettingsNeeded As String = "N"
            If Not IsNothing(spltrecmast(41)) Then
                isTaxsettingsNeeded = spltrecmast(41)
            End If
            ' Decimal places from master field 42 control both the zero-net test and every
            ' rounding in the item loop.
            Dim _decimalvalue As Integer = Convert.ToInt32(spltrecmast(42))
            billrfdto.PT_NO = spltrecmast(43)
            billrfdto.Rfc_Banktranstype = spltrecmast(44)
            billrfdto.Bp_Code = spltrecmast(45)
            billrfdto.Bkc_Code = spltrecmast(48)
            billrfdto.Sw_Code = spltrecmast(49)

            ''Details Table
            Dim spltDtls() As String
            Dim firstchar As String
            Dim billrfddtl As BillRefundDto
            For Each RecData As Object In _ArrReceiptRefundDtls


                ' An item row may begin with a leading comma, left over from how the client joins
                ' rows. It is removed so that field 0 is the gross amount.
                firstchar = RecData.ToString().Substring(0, 1)

                If firstchar = "," Then
                    RecData = RecData.ToString().Remove(0, 1)
                End If

                spltDtls = RecData.Split(",")
                billrfddtl = New BillRefundDto
                ' Items whose net amount (field 11) rounds to zero at the hospital's decimals are
                ' skipped. For example, with 2 decimals, "0.004" formats to "0.00", matches
                ' "0.00", and the item is not saved.
                If FormatNumber(spltDtls(11), _decimalvalue, , , TriState.False) = FormatNumber("0", _decimalvalue, , , TriState.False) Then

                Else


                    billrfddtl.RPN_GROAMT = spltDtls(0)
                    ' Every item shares the master's refund date and refund serial, which link the
                    ' items to the master record.
                    billrfddtl.RFD_DATE = billrfdto.RFD_DATE
                    billrfddtl.RFC_SLNO = billrfdto.RFC_SLNO
                    billrfddtl.RPC_CNT = spltDtls(2)
                    billrfddtl.RPC_SLNO = spltDtls(3)
                    billrfddtl.PT_NO = spltDtls(4)
                    billrfddtl.RPC_CODE = spltDtls(5)
                    billrfddtl.DO_CODE = spltDtls(6)
                    billrfddtl.PD_CODE = spltDtls(7)
                    billrfddtl.RFC_PATIENT = spltDtls(8)
                    billrfddtl.RPN_DISPER = spltDtls(9)
                    billrfddtl.RPN_DISAMT = spltDtls(10)
                    billrfddtl.RPN_NETAMT = spltDtls(11)
                    billrfddtl.RFC_CANCEL = spltDtls(12)
                    billrfddtl.US_CODE = spltDtls(13)
                    billrfddtl.RPC_SCHEME = spltDtls(14)
                    billrfddtl.RPN_RTDEDUCT = spltDtls(15)
                    billrfddtl.RPN_RTCOPAYMENT = spltDtls(16)
                    billrfddtl.MH_CODE = spltDtls(17)
                    billrfddtl.RFC_TAXCODE = spltDtls(18)
                    billrfddtl.RFN_TAXPER = CDbl(spltDtls(19))
                    billrfddtl.RFN_TOTTAX = CDbl(spltDtls(20))
                    billrfddtl.RFN_TOTTAXCH = CDbl(spltDtls(21))
                    billrfddtl.RFN_TOTTAXCR = CDbl(spltDtls(22))
                    ' The tax split runs only when tax settings are enabled (field 41 = "Y") and
                    ' the rounded split percentage is positive. Each tax total is divided into a
                    ' percentage share and the remainder. For example, split 50 of total tax 18
                    ' gives 9 and 9. The split percentage is then replaced by its share of the tax
                    ' rate: 18 × 50 / 100 = 9.
                    If isTaxsettingsNeeded = "Y" And CDbl(FormatNumber(spltDtls(23), _decimalvalue, , , TriState.False)) > 0 Then
                        billrfddtl.RFN_TAXSPLITPER = CDbl(FormatNumber(spltDtls(23), _decimalvalue, , , TriState.False))
                        billrfddtl.RFN_TAXSPLIT1 = CDbl(FormatNumber(billrfddtl.RFN_TAXSPLITPER * billrfddtl.RFN_TOTTAX / 100, _decimalvalue, , , TriState.False))
                        billrfddtl.RFN_TAXSPLIT2 = CDbl(FormatNumber(billrfddtl.RFN_TOTTAX - billrfddtl.RFN_TAXSPLIT1, _decimalvalue, , , TriState.False))
                        billrfddtl.RFN_TAXSPLIT1CH = CDbl(FormatNumber(billrfddtl.RFN_TAXSPLITPER * billrfddtl.RFN_TOTTAXCH / 100, _decimalvalue, , , TriState.False))
                        billrfddtl.RFN_TAXSPLIT2CH = CDbl(FormatNumber(billrfddtl.RFN_TOTTAXCH - billrfddtl.RFN_TAXSPLIT1CH, _decimalvalue, , , TriState.False))
                        billrfddtl.RFN_TAXSPLIT1CR = CDbl(FormatNumber(billrfddtl.RFN_TAXSPLITPER * billrfddtl.RFN_TOTTAXCR / 100, _decimalvalue, , , TriState.False))
                        billrfddtl.RFN_TAXSPLIT2CR = CDbl(FormatNumber(billrfddtl.RFN_TOTTAXCR - billrfddtl.RFN_TAXSPLIT1CR, _decimalvalue, , , TriState.False))
                        billrfddtl.RFN_TAXSPLITPER = CDbl(FormatNumber(billrfddtl.RFN_TAXPER * billrfddtl.RFN_TAXSPLITPER / 100, _decimalvalue, , , TriState.False))
                    End If
                    ' The master's split totals are sums over the saved items. Skipped items and
                    ' items without a split add nothing.
                    billrfdto.RFN_TAXSPLIT1 += billrfddtl.RFN_TAXSPLIT1
                    billrfdto.RFN_TAXSPLIT2 += billrfddtl.RFN_TAXSPLIT2
                    billrfdto.RFN_TAXSPLIT1CH += billrfddtl.RFN_TAXSPLIT1CH
                    billrfdto.RFN_TAXSPLIT2CH += billrfddtl.RFN_TAXSPLIT2CH
                    billrfdto.RFN_TAXSPLIT1CR += billrfddtl.RFN_TAXSPLIT1CR
                    billrfdto.RFN_TAXSPLIT2CR += billrfddtl.RFN_TAXSPLIT2CR
                    lstBillRfndDto.Add(billrfddtl)
                End If
            Next



            ' "S" selects the save path of the shared save routine; DeleteRecieptRefund passes
            ' "D". An empty serial returned means the save failed.
            RfcSLno = refundBLL.SaveRecieptBillRefund(lstBillRfndDto, billrfdto, paramData("insslno").ToString(), alogDto, "S", basedrequest, requestslno)

            If Not RfcSLno = "" Then

                dataMap.Add("success", "True")
                dataMap.Add("rfcslno", RfcSLno)
            Else
                dataMap.Add("success", "False")
                dataMap.Add("rfcslno", RfcSLno)
            End If

            Dim AmtBillRefundedSoFar As Decimal
            Dim TotalRefundPayable As Decimal

            ' Whether the receipt still has a refundable balance is worked out after the save
            ' attempt, from the amount refunded so far against the amount billed. Equal amounts
            ' count as no balance.
            AmtBillRefundedSoFar = New OPBillBLL().GetAmountBillRefund(billrfdto.RPC_SLNO)
            TotalRefundPayable = New OPBillBLL().GetAmountBilled(billrfdto.RPC_SLNO)

            balanceAvailable = "Y"
            If AmtBillRefundedSoFar >= TotalRefundPayable Then
                balanceAvailable = "N"
            End If

            dataMap.Add("BalanceAvailable", balanceAvailable)


            Return dataMap

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try
    End Function
#End Region

#Region "Search Bill Refund"
    ''' <summary>
    ''' Shows a saved refund, identified by hdnrfcslno, in read-only mode. It fills the header
    ''' fields and summary labels from the master row, sets cancel, day-close and balance flags, and
    ''' binds the saved items to gvBillRefund2 in place of the entry grid. If the lookup returns
    ''' nothing, the page is left unchanged.
    ''' </summary>
    Protected Sub setsearchvalueBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles setsearchvalueBtn.Click
        Dim billBLL As New OPBillBLL
        Dim dtrefundtype As New DataTable
        Dim row As DataRow
        Dim copayBasedOn As String
        Dim refundUser As String
        dtrefundtype.Columns.Add("desc")
        dtrefundtype.Columns.Add("value")


        Dim dt As DataTable = billBLL.Get_Searchpatref(hdnrfcslno.Value)
        If dt.Rows.Count > 0 Then
            copayBasedOn = dt.Rows(0).Item("RPC_COPERBASEDON").ToString

            If copayBasedOn = "N" Then
                _genFun.RunScript(Me, "$('#DivCopayNet').show(); $('#DivCopayGross').hide();$('#DivDiscountAftCopay').hide();", True)
            ElseIf copayBasedOn = "G" Then
                _genFun.RunScript(Me, "$('#DivCopayGross').show(); $('#DivCopayNet').hide();$('#DivDiscountAftCopay').hide();", True)
            ElseIf copayBasedOn = "D" Then
                _genFun.RunScript(Me, "$('#DivDiscountAftCopay').show(); $('#DivCopayNet').hide();$('#DivCopayGross').hide();", True)
            End If


            ' hdnedit must be "D" before EditDelRights runs, because that method shows or hides
            ' the delete and print buttons only in this mode.
            hdnedit.Value = "D"
            EditDelRights()
            Dim pddate As Date = CDate(dt.Rows(0).Item("RPD_DATE"))
            Dim rfddate As Date = CDate(dt.Rows(0).Item("RFD_DATE"))
            txtPatientID.Value = dt.Rows(0).Item("PT_NO").ToString

            ddlBill.SelectedValue = dt.Rows(0).Item("RPC_CACR").ToString
            Dim catype As String = dt.Rows(0).Item("RFC_CACR").ToString
            cbRefundPatientPay.Checked = False
            _genFun.RunScript(Me, "$('#cbRefundPatientPay').attr('disabled', 'disabled');$('#cbRefundPatientPay').prop('ckecked',false);", False)
            ' The refund-type dropdown is rebuilt with only the saved refund's type. For cash and
            ' complimentary refunds, the patient-pay checkbox is also disabled client-side.
            If catype = "C" Then
                row = dtrefundtype.NewRow()
                row("value") = "C"
                row("desc") = "Cash"
                dtrefundtype.Rows.Add(row)
                _genFun.RunScript(Me, "$('#cbRefundPatientPay').attr('disabled', 'disabled');", True)
            ElseIf catype = "R" Then
                row = dtrefundtype.NewRow()
                row("value") = "R"
                row("desc") = "Credit"
                dtrefundtype.Rows.Add(row)
            ElseIf catype = "M" Then
                row = dtrefundtype.NewRow()
                row("value") = "M"
                row("desc") = "Complimentary"
                dtrefundtype.Rows.Add(row)
                _genFun.RunScript(Me, "$('#cbRefundPatientPay').attr('disabled', 'disabled');", True)
            ElseIf catype = "O" Then
                row = dtrefundtype.NewRow()
                row("value") = "O"
                row("desc") = "OpCredit"
                dtrefundtype.Rows.Add(row)
            End If
            ddlRefundType.DataSource = dtrefundtype
            ddlRefundType.DataTextField = dtrefundtype.Columns("desc").ToString
            ddlRefundType.DataValueField = dtrefundtype.Columns("value").ToString
            ddlRefundType.DataBind()
            ddlRefundType.SelectedValue = dt.Rows(0).Item("RFC_CACR").ToString
            txtbillser.Value = dt.Rows(0).Item("bildesc").ToString
            Dim billtable As New DataTable
            Dim ob As New OPBillBLL
            billtable.Clear()
            billtable = ob.GetBillsl()
            ddlBillSerial.DataSource = billtable
            ddlBillSerial.DataTextField = "Blc_Desc"
            ddlBillSerial.DataValueField = "Bl_Code"
            ddlBillSerial.DataBind()
            ' If the saved bl_code is not among the bound series, setting SelectedValue throws.
            ' This method has no Try block of its own.
            ddlBillSerial.SelectedValue = dt.Rows(0).Item("bl_code")
            txtBill.Text = dt.Rows(0).Item("RP_NO").ToString()
            refundUser = dt.Rows(0).Item("US_CODE").ToString
            txtBillDate.Value = _genFun.GetDateString(pddate, "dd/MM/yyyy")
            txtRefund.Value = dt.Rows(0).Item("RF_NO").ToString
            txtDate.Value = _genFun.GetDateString(rfddate, "dd/MM/yyyy")
            txtRemarks.Value = dt.Rows(0).Item("RFC_REMARKS").ToString
            txtRemarks.Attributes.Add("title", dt.Rows(0).Item("RFC_REMARKS").ToString)
            txtPatientName.Value = dt.Rows(0).Item("SAC_ALIAS").ToString() + ". " + dt.Rows(0).Item("PTC_NAME").ToString()

            txtDoctor.Value = dt.Rows(0).Item("DONAME").ToString()
            txtDoctor.Attributes.Add("title", dt.Rows(0).Item("DONAME").ToString())

            lblPatientRefundable.InnerHtml = FormatNumber(dt.Rows(0).Item("RPN_RTPTPAYABLE").ToString(), hdndecimal.Value, , , TriState.False)
            lblNetAmount.InnerHtml = FormatNumber(dt.Rows(0).Item("RFN_NETAMT").ToString(), hdndecimal.Value, , , TriState.False)
            lblCreditAmount.InnerHtml = FormatNumber(dt.Rows(0).Item("RPN_RTCREDIT").ToString(), hdndecimal.Value, , , TriState.False)
            lblGrossAmount.InnerHtml = FormatNumber(dt.Rows(0).Item("RFN_GROAMT").ToString(), hdndecimal.Value, , , TriState.False)
            lblDiscount.InnerHtml = FormatNumber(dt.Rows(0).Item("RFN_DISAMT").ToString(), hdndecimal.Value, , , TriState.False)
            lblNetAmnt.InnerHtml = FormatNumber(dt.Rows(0).Item("RFN_NETAMT").ToString(), hdndecimal.Value, , , TriState.False)
            lblNotinsured.InnerHtml = FormatNumber(dt.Rows(0).Item("rpn_noninsred").ToString(), hdndecimal.Value, , , TriState.False)
            lblDeductAmount.InnerHtml = FormatNumber(dt.Rows(0).Item("RPN_RTTOTDEDUCT").ToString(), hdndecimal.Value, , , TriState.False)
            lblCoPayment.InnerHtml = FormatNumber(dt.Rows(0).Item("RPN_RTTOTCOPAYMENT").ToString(), hdndecimal.Value, , , TriState.False)
            ' The patient-refundable total is the sum of the non-insured, deduction, copayment and
            ' cash-tax (RFN_TOTTAXCH) amounts. For example, 100 + 20 + 30 + 5 gives 155.
            lblRefundable.InnerHtml = FormatNumber(dt.Rows(0).Item("rpn_noninsred") + dt.Rows(0).Item("RPN_RTTOTDEDUCT") + dt.Rows(0).Item("RPN_RTTOTCOPAYMENT") + dt.Rows(0).Item("RFN_TOTTAXCH"), hdndecimal.Value, , , TriState.False)
            lblCredit.InnerHtml = FormatNumber(dt.Rows(0).Item("RPN_RTCREDIT").ToString(), hdndecimal.Value, , , TriState.False)
            hdnrfccancel.Value = dt.Rows(0).Item("RFC_CANCEL").ToString
            _genFun.RunScript(Me, "$('.enable').removeAttr('disabled');", True)
            btSave.Enabled = False
            ' A refund cancel flag of "C" shows the "Cancelled" label.
            If hdnrfccancel.Value = "C" Then
                lblcancel.Visible = True
                lblcancel.Text = "Cancelled"
            Else
                lblcancel.Visible = False
            End If

            ' Return counter and return user are stored only when the refund went through separate
            ' cash collection, so having both marks it as collected.
            If Not dt.Rows(0).Item("RFC_RETCNCODE").ToString() = "" And Not dt.Rows(0).Item("RFC_RETUSCODE").ToString = "" Then
                hdnopccashcollect.Value = "Y"
            Else
                hdnopccashcollect.Value = "N"
            End If

            ' The amount kept in hdnapcbefore depends on refund type: the credit amount for "R",
            ' the refundable total for "C" or "O", and the net amount for "M".
            If dt.Rows(0).Item("RFC_CACR").ToString = "R" Then
                hdnapcbefore.Value = lblCreditAmount.InnerText
            ElseIf dt.Rows(0).Item("RFC_CACR").ToString = "C" Or dt.Rows(0).Item("RFC_CACR").ToString = "O" Then
                hdnapcbefore.Value = lblRefundable.InnerText
            ElseIf dt.Rows(0).Item("RFC_CACR").ToString = "M" Then
                hdnapcbefore.Value = lblNetAmnt.InnerText
            End If
            ' DBNull tax totals are shown as zero formatted to the hospital's decimals, so the
            ' CDec sum two lines below always has numbers to parse.
            hdnTaxTotal.Value = IIf(IsDBNull(dt.Rows(0).Item("RFN_TOTTAX")), FormatNumber("0", hdndecimal.Value, , , TriState.False), FormatNumber(dt.Rows(0).Item("RFN_TOTTAX"), hdndecimal.Value, , , TriState.False))
            hdnTaxTotalCash.Value = IIf(IsDBNull(dt.Rows(0).Item("RFN_TOTTAXCH")), FormatNumber("0", hdndecimal.Value, , , TriState.False), FormatNumber(dt.Rows(0).Item("RFN_TOTTAXCH"), hdndecimal.Value, , , TriState.False))
            hdnTaxTotalCredit.Value = IIf(IsDBNull(dt.Rows(0).Item("RFN_TOTTAXCR")), FormatNumber("0", hdndecimal.Value, , , TriState.False), FormatNumber(dt.Rows(0).Item("RFN_TOTTAXCR"), hdndecimal.Value, , , TriState.False))
            hdnTaxonNet.Value = IIf(IsDBNull(dt.Rows(0).Item("RFC_TAXONNET")), "N", dt.Rows(0).Item("RFC_TAXONNET"))
            lblTax.InnerHtml = IIf(IsDBNull(dt.Rows(0).Item("RFN_TOTTAX")), FormatNumber("0", hdndecimal.Value, , , TriState.False), FormatNumber(dt.Rows(0).Item("RFN_TOTTAX"), hdndecimal.Value, , , TriState.False))
            lblTotalTaxAmount.InnerHtml = IIf(IsDBNull(dt.Rows(0).Item("RFN_TOTTAX")), FormatNumber("0", hdndecimal.Value, , , TriState.False), FormatNumber(dt.Rows(0).Item("RFN_TOTTAX"), hdndecimal.Value, , , TriState.False))
            ' The final amount is the net refund plus total tax, both read back from their
            ' formatted labels.
            lblFinalAmount.InnerHtml = FormatNumber(CDec(lblNetAmnt.InnerHtml) + CDec(lblTax.InnerHtml), hdndecimal.Value, , , TriState.False)


            Dim refundDate As DateTime
            _genFun.ConvertToDate(txtDate.Value, refundDate, "dd/MM/yyyy")


            ' Day-close status is looked up for this refund using the session's counter, the
            ' refunding user and the refund date. Client script reads it from hdndayclose.
            Dim dayclosed As Integer = New OPBillBLL().GetOPDayClose(hdnrfcslno.Value, Session("OpCounter").ToString(), refundUser, refundDate)
            hdndayclose.Value = dayclosed
            ' Remaining balance compares everything refunded on the receipt with its total billed.
            ' Reaching or passing the total stores "N".
            If billBLL.GetAmountBillRefund(dt.Rows(0).Item("RPC_SLNO").ToString()) >= CDec(dt.Rows(0).Item("TOTALBILLED").ToString()) Then
                hidBalanceAvailable.Value = "N"
            Else
                hidBalanceAvailable.Value = "Y"
            End If

            Dim dtNew As New DataTable
            dtNew = billBLL.Get_Searchdetails(hdnrfcslno.Value)
            ' In this view the editable grid is hidden and the saved-items grid and print button
            ' are shown.
            gvBillRefund.Style.Add("display", "none")
            gvBillRefund2.Style.Remove("display")
            PrintBtn.Style.Remove("display")
            If dtNew.Rows.Count > 0 Then
                gvBillRefund2.DataSource = dtNew
                gvBillRefund2.DataBind()

                For i As Integer = 0 To gvBillRefund2.Rows.Count - 1
                    If gvBillRefund2.Rows(i).Cells(1).Text <> "" Then
                        Dim itmdesc As Integer = gvBillRefund2.Rows(i).Cells(1).Text.Length
                        If itmdesc > 30 Then
                            gvBillRefund2.Rows(i).Cells(1).Text = gvBillRefund2.Rows(i).Cells(1).Text.Substring(0, 30)
                        Else
                            gvBillRefund2.Rows(i).Cells(1).Text = gvBillRefund2.Rows(i).Cells(1).Text
                        End If
                    Else
                        gvBillRefund2.Rows(i).Cells(1).Text = gvBillRefund2.Rows(i).Cells(1).Text
                    End If
                    Dim grossAmount As TextBox = DirectCast(gvBillRefund2.Rows(i).FindControl("txtGrossamount"), TextBox)
                    grossAmount.Text = FormatNumber(grossAmount.Text, hdndecimal.Value, , , TriState.False)
                    gvBillRefund2.Rows(i).Cells(5).Text = FormatNumber(gvBillRefund2.Rows(i).Cells(5).Text, hdndecimal.Value, , , TriState.False)
                    gvBillRefund2.Rows(i).Cells(6).Text = FormatNumber(gvBillRefund2.Rows(i).Cells(6).Text, hdndecimal.Value, , , TriState.False)
                    gvBillRefund2.Rows(i).Cells(8).Text = FormatNumber(gvBillRefund2.Rows(i).Cells(8).Text, hdndecimal.Value, , , TriState.False)
                    gvBillRefund2.Rows(i).Cells(10).Text = FormatNumber(gvBillRefund2.Rows(i).Cells(10).Text, hdndecimal.Value, , , TriState.False)
                    gvBillRefund2.Rows(i).Cells(12).Text = FormatNumber(gvBillRefund2.Rows(i).Cells(12).Text, hdndecimal.Value, , , TriState.False)
                    gvBillRefund2.Rows(i).Cells(13).Text = FormatNumber(gvBillRefund2.Rows(i).Cells(13).Text, hdndecimal.Value, , , TriState.False)
                Next
            Else
                gvBillRefund2.DataSource = Nothing
                gvBillRefund2.DataBind()
            End If
            _genFun.RunScript(Me, "$('.todisable').attr('disabled', 'disabled'); $('#CloseButton').val('Clear [Alt+C]'); converttodaecimal();", True)

        End If

    End Sub
#End Region

#Region "Edit Del Rights"
    ''' <summary>
    ''' Works out cancel (Delete) and Print rights for the bill refund screen. Rights come from the
    ''' user profile, and menu entries named ALLOW_BILLREFUND_EDIT or ALLOW_BILLREFUND_CANCEL can
    ''' also grant Edit or Delete. Print comes only from the profile. Buttons change only when
    ''' hdnedit is "D"; otherwise the method changes nothing visible.
    ''' </summary>
    Private Sub EditDelRights()

        Dim userRights As New UserRightsDto
        Dim MenuBLL As New MenuBLL
        Dim dt As New DataTable
        dt = MenuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "OP", "S", "")
        Dim UserProfDal As New UserProfileDAL
        userRights = UserProfDal.GetUserRightsByUniqueid(Session("UserCode"), "OP", "OPBILLREFUND", Session("HoCode"))
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                If dt.Rows(i).Item("CMENU_UNIQUEID").ToString() = "ALLOW_BILLREFUND_EDIT" Then
                    userRights.Edit = True
                End If
                If dt.Rows(i).Item("CMENU_UNIQUEID").ToString() = "ALLOW_BILLREFUND_CANCEL" Then
                    userRights.Delete = True
                End If
            Next
        End If
        If hdnedit.Value = "D" Then
            If userRights.Delete = True Then
                btndelete.Visible = True
            Else
                btndelete.Visible = False
            End If
            If userRights.Print = True Then
                PrintBtn.Visible = True
            Else
                PrintBtn.Visible = False
            End If
        End If


    End Sub
#End Region

#Region "Delete Receipt Refund"
    <WebMethod()> _
    Public Shared Function DeleteRecieptRefund(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim dataMap As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim refundBLL As New BillRefundBLL
        Dim _genFun As New GenFunction
        Dim spltrectran() As String
        Dim RfcSLno As String
        Dim lstBillRfndDto As New List(Of BillRefundDto)
        Dim _arrRefundrectrans As New ArrayList
        Try
            ' Only a signed-in user with the cancel right (as EditDelRights gives it) cancels, in that user's name.
            Dim userSession As SessionState.HttpSessionState = HttpContext.Current.Session
            If userSession("UserCode") Is Nothing OrElse Not (New UserProfileDAL().GetUserRightsByUniqueid(userSession("UserCode"), "OP", "OPBILLREFUND", userSession("HoCode")).Delete OrElse _
                New MenuBLL().GetUserMenuData(userSession("HoCode"), userSession("UserCode"), userSession("UserName"), "OP", "S", "").Select("CMENU_UNIQUEID = 'ALLOW_BILLREFUND_CANCEL'").Length > 0) Then
                dataMap.Add("success", "False")
                Return dataMap
            End If
            spltrectran = paramData("refreceiptdetl").ToString().Split(":")
            Dim detailRow As String
            For Each detailRow In spltrectran
                If detailRow <> "" Then
                    _arrRefundrectrans.Add(detailRow)
                End If
            Next

            Dim spltrefapp() As String
            Dim spltrefmast() As String
            spltrefapp = paramData("applog").ToString().Split(",")

            spltrefmast = paramData("refrecieptmast").ToString().Split(",")
            Dim billrfdto As New BillRefundDto

            billrfdto.RFC_CANCEL = spltrefmast(0)
            billrfdto.RFC_CANREMARKS = spltrefmast(1).Replace("'", "''")
            ' The cancelling user is taken from the session, not from the client payload. The
            ' audit user fields further down do the same.
            billrfdto.BMC_CANUSCODE = userSession("UserCode")
            billrfdto.RFC_SLNO = spltrefmast(3)
            billrfdto.PT_NO = spltrefapp(6)


            Dim spltDtls() As String
            Dim firstchar As String
            Dim billrfddtl As BillRefundDto
            For Each RecData As Object In _arrRefundrectrans


                ' As in the save method, a leading comma on an item row is removed so that field 0
                ' is the cancel flag.
                firstchar = RecData.ToString().Substring(0, 1)

                If firstchar = "," Then
                    RecData = RecData.ToString().Remove(0, 1)
                End If

                spltDtls = RecData.Split(",")
                billrfddtl = New BillRefundDto

                billrfddtl.RFC_CANCEL = spltDtls(0)
                billrfddtl.RPC_CNT = spltDtls(1)
                billrfddtl.RFC_SLNO = spltDtls(2)
                lstBillRfndDto.Add(billrfddtl)
            Next

            Dim applog As New Cylaza.Mediware.CAS.Core.ApplogDto
            ' The audit entry is built from the comma-separated applog fields by position.
            ' Positions 7 and 9 are not read, because the session's user fills those roles.
            applog.APC_MODULE = spltrefapp(0)
            applog.APC_DOCNO = spltrefapp(1)
            applog.APC_TYPE = spltrefapp(2)
            applog.APC_BEFORE = spltrefapp(3)
            applog.APC_AFTER = spltrefapp(4)
            applog.APC_ACTION = spltrefapp(5)
            applog.PT_NO = spltrefapp(6)
            applog.US_CODE = userSession("UserCode")
            applog.APC_REASON = spltrefapp(8)
            applog.CREATED_US_CODE = userSession("UserCode")
            applog.apc_mhcode = spltrefapp(10)
            applog.APC_MACHINE = _genFun.GetClientIPAddress()
            applog.APC_OSUSER = Environment.UserName
            applog.APC_MODULEFROM = "WEBMODULE"
            ' The "D" mode passes no insurance serial and no request data. An empty serial
            ' returned means the cancel failed.
            RfcSLno = refundBLL.SaveRecieptBillRefund(lstBillRfndDto, billrfdto, "", applog, "D", False, "")

            If Not RfcSLno = "" Then

                dataMap.Add("success", "True")
                dataMap.Add("rfcslno", RfcSLno)
            Else
                dataMap.Add("success", "False")
                dataMap.Add("rfcslno", RfcSLno)
            End If

            Return dataMap

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try
    End Function
#End Region

#Region "Check Refund Deletion"
    <WebMethod()> _
    Public Shared Function CheckRefundDelete(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim _genFun As New GenFunction
        Dim dataMap As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim BillRefundBLL As New BillRefundBLL
        Try
            Dim result As String = BillRefundBLL.CheckRefundBill(paramData("RfcSlno"))
            dataMap.Add("success", result)
        Catch ex As Exception
            dataMap.Add("success", "False")
        End Try
        Return dataMap
    End Function
#End Region

#Region "GridView Row databound"
    ''' <summary>
    ''' Marks the header row as a thead section. On data rows, when CheckedForRequest is already set
    ''' on this page instance, it locks the gross amount box both server-side and through client
    ''' script.
    ''' </summary>
    Protected Sub gvBillRefund_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles gvBillRefund.RowDataBound
        Try
            Dim txtGrossAmount As TextBox
            If (e.Row.RowType = DataControlRowType.Header) Then
                e.Row.TableSection = TableRowSection.TableHeader
            End If


            If (e.Row.RowType = DataControlRowType.DataRow) Then


                If CheckedForRequest Then
                    txtGrossAmount = (CType(e.Row.FindControl("txtGrossamount"), TextBox))
                    txtGrossAmount.Enabled = False
                    _genFun.RunScript(Me, "$('.txtGrossamount').attr('disabled','disabled');", False)
                End If

            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Marks the header of the entry grid as a thead just before rendering, but only when the grid
    ''' has rows, because HeaderRow is otherwise unavailable.
    ''' </summary>
    Protected Sub gvBillRefund_PreRender(sender As Object, e As EventArgs)
        Try
            If gvBillRefund.Rows.Count > 0 Then
                gvBillRefund.HeaderRow.TableSection = TableRowSection.TableHeader
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Marks the saved-items grid's header row as a thead section while it is bound.
    ''' </summary>
    Protected Sub gvBillRefund2_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles gvBillRefund2.RowDataBound
        Try

            If (e.Row.RowType = DataControlRowType.Header) Then
                e.Row.TableSection = TableRowSection.TableHeader
            End If

        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Same as the entry grid's pre-render step, applied to the saved-items grid when it has rows.
    ''' </summary>
    Protected Sub gvBillRefund2_PreRender(sender As Object, e As EventArgs)
        Try
            If gvBillRefund2.Rows.Count > 0 Then
                gvBillRefund2.HeaderRow.TableSection = TableRowSection.TableHeader
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region

#Region "Load Tax Settings"
    ''' <summary>
    ''' Reads the hospital's tax settings. MHC_GST fills hdnTaxMode, with DBNull or no row giving
    ''' "N". MHC_USERCASHSHIFT fills hdnUserShift; appending "" turns DBNull into an empty string.
    ''' When no row is found, hdnUserShift keeps its markup value.
    ''' </summary>
    Private Sub LoadTaxSettings()
        Try
            Dim HoTaxSetting As New DataTable
            Dim _hospitalBLL As New HospitalBLL
            HoTaxSetting = _hospitalBLL.GetTaxSettings(Session("HoCode"))
            If Not IsNothing(HoTaxSetting) AndAlso HoTaxSetting.Rows.Count > 0 Then
                hdnTaxMode.Value = IIf(IsDBNull(HoTaxSetting.Rows(0).Item("MHC_GST")), "N", HoTaxSetting.Rows(0).Item("MHC_GST"))
                hdnUserShift.Value = HoTaxSetting.Rows(0).Item("MHC_USERCASHSHIFT") & ""
            Else
                hdnTaxMode.Value = "N"
            End If


        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region

#Region "CheckTaxMode"
    ''' <summary>
    ''' Called from Page_Load on every request, so both grids render their headers as thead whenever
    ''' they hold rows.
    ''' </summary>
    Private Sub AddHeadForDatatable()
        Try
            If gvBillRefund.Rows.Count > 0 Then
                gvBillRefund.HeaderRow.TableSection = TableRowSection.TableHeader
            End If

            If gvBillRefund2.Rows.Count > 0 Then
                gvBillRefund2.HeaderRow.TableSection = TableRowSection.TableHeader
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region

#Region "Swipe card and Payment Mode Select"
    ''' <summary>
    ''' Rebinds the bank list and shows it only when the selected payment mode's value begins with
    ''' "B" before its first comma. For any other mode, the bank dropdown is hidden and the
    ''' free-text bank name field is shown. The placeholder is inserted only when banks were
    ''' returned.
    ''' </summary>
    Private Sub SelectBank()
        Dim dtbank As New DataTable
        Dim advBLL As New OPAdvanceBLL
        dtbank.Clear()
        dtbank = advBLL.GetBankDetails()
        If dtbank.Rows.Count > 0 Then
            ddlBank.DataSource = dtbank
            ddlBank.DataTextField = "Bkc_Desc"
            ddlBank.DataValueField = "Bkc_Code"
            ddlBank.DataBind()
            ddlBank.Items.Insert(0, New ListItem("--Select--", "0"))
        End If

        Dim pyrmd As String = ddlBankpymt.SelectedValue.ToString()
        Dim split() As String

        split = pyrmd.Split(",")

        If split.Length > 0 Then
            If split(0) = "B" Then
                ddlBank.Visible = True


                _genFun.RunScript(Me, "$('#txtbanknmPOP').removeAttr('style');$('#txtbanknmPOP').attr('style','display:none');", True)

            Else
                ddlBank.Visible = False
                _genFun.RunScript(Me, "$('#txtbanknmPOP').removeAttr('style');$('#txtbanknmPOP').attr('style','display:block');", True)

            End If
        End If


    End Sub

    <WebMethod()> _
    Public Shared Function GetSwipeMachine(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)

        Dim dataMap As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim advBLL As New OPAdvanceBLL
        Dim _genFun As New GenFunction
        Dim bankcode As String = ""

        Try
            Dim swcode As String = paramData("SwCode")
            bankcode = advBLL.GetDefaultSwipemachine(swcode)

            dataMap.Add("Bkc_Code", bankcode)
            Return dataMap

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try

    End Function

#End Region


End Class
