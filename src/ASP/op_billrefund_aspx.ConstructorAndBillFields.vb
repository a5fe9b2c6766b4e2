Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Partial Public Class op_billrefund_aspx
        Inherits Global.OP_BillRefund

        ''' <summary>
        ''' Sets up the controls of the bill refund page on top of the OP_BillRefund base class.
        ''' Each __BuildControl function creates one control, stores it in the field of the same
        ''' name so other members of the class can reach it, sets its ID and markup attributes, and
        ''' returns it. The constructor records the page's virtual path and, on the first
        ''' construction only, loads resources and file dependencies into shared fields that later
        ''' instances reuse. The progress panel gets its content from a delegate that fills each
        ''' template instance with fixed markup. Most controls are hidden inputs carrying values
        ''' between browser and server; the visible ones are mainly read-only text boxes and two
        ''' drop-down lists.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the string resource read on the first construction; it is shared, so every later
        ''' instance reuses it instead of reading it again.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the two files this page depends on, filled once alongside the string
        ''' resource and shared across instances.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Runs once per request's page instance; the shared setup inside is guarded so it happens
        ''' only for the first instance built in the process.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' The path must be set before the shared setup below, because reading resources and
            ' resolving dependencies are done relative to this page's path.
            Me.AppRelativeVirtualPath = "~/OP/BillRefund.aspx"
            ' The flag is set only after both shared fields are filled, so a constructor that
            ' throws midway leaves it False and a later construction repeats the whole setup.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Dim dependencies(1) makes a two-element array (indexes 0 and 1), one slot for
                ' the markup file and one for its code file.
                Dim dependencies(1) As String
                dependencies(0) = "~/OP/BillRefund.aspx"
                dependencies(1) = "~/OP/BillRefund.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds, so 30000000 allows a request to run for about
            ' 347 days before the server may stop it; it is reset on every construction, not only
            ' the first.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False means handlers such as Page_Load are not hooked up by their names; the
        ''' base class must attach its page events itself with Handles clauses or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The ScriptManager is what lets UpdatePanel and UpdateProgress controls on this page work
        ''' with partial postbacks; there can be only one per page.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim __ctrl As New ScriptManager()
            ScriptManager1 = __ctrl
            __ctrl.ID = "ScriptManager1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Called through the BuildTemplateMethod delegate each time the progress template is
        ''' instantiated, with the container as __ctrl; it adds a single literal holding the
        ''' "Working...Please Wait..." block with fixed markup and whitespace.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            ' Going through IParserAccessor adds the literal the same way markup parsing would, so
            ' the container treats it as ordinary parsed content.
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""divLoadStatus"" style=""top: 4px"">" & vbCrLf & "                Working...Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' The progress panel built here stays hidden until a partial postback is running, then
        ''' shows the template content filled in by __BuildControl__control2.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            Dim __ctrl As New UpdateProgress()
            updateProgress1 = __ctrl
            ' The template is stored as a builder around the delegate rather than as built
            ' controls, so its content is created only when the UpdateProgress instantiates it.
            __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            __ctrl.ID = "updateProgress1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden with display: none instead of Visible = False, so the button is still rendered in
        ''' the page and can be clicked from client script to raise a postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlsetsearchvalueBtn() As Button
            Dim __ctrl As New Button()
            setsearchvalueBtn = __ctrl
            __ctrl.TemplateControl = Me
            ' ApplyStyleSheetSkin applies any skin from the page's stylesheet theme; it is called
            ' on the web controls here (Button, DropDownList, TextBox) but not on the Html
            ' controls, which have no skins.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "setsearchvalueBtn"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "display: none")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Like the other hidden inputs below, this one is rendered as an input of type hidden
        ''' whose Value posts back and can be read or set on the server.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTaxonNet() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnTaxonNet = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTaxonNet"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTaxMode() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnTaxMode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTaxMode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnUserShift() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnUserShift = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnUserShift"
            ' Unlike the hidden fields that start empty, this one starts at "0", so code reading
            ' it before anything is assigned sees a number rather than an empty string.
            __ctrl.Value = "0"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTaxRqd() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnTaxRqd = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTaxRqd"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnAmountPending() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnAmountPending = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnAmountPending"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTaxTotal() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnTaxTotal = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTaxTotal"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTaxTotalCash() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnTaxTotalCash = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTaxTotalCash"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnTaxTotalCredit() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnTaxTotalCredit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTaxTotalCredit"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Visible = False below means this text box is not rendered at all: client script cannot
        ''' find it and the browser posts nothing for it, though the server side still keeps its
        ''' Value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtbillser() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtbillser = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtbillser"
            ' A readonly input can't be edited in the browser, but unlike a disabled one its value
            ' is still posted back with the form.
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 115px;")
            ' The class todisable is shared by most of the entry fields in this file, so a single
            ' selector on that class reaches all of them together.
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "todisable")
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlBillSerial() As DropDownList
            Dim __ctrl As New DropDownList()
            ddlBillSerial = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ddlBillSerial"
            ' Width here is 140 pixels, set through the Width property, while the other fields get
            ' 115px through an inline style attribute.
            __ctrl.Width = New Unit(140.0R, UnitType.Pixel)
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "todisable")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtPatientID = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtPatientID"
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "todisable")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 115px;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Starts with an empty Value, as do most hidden fields below; code that reads it must
        ''' handle the empty string before any conversion to a number.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnvscslno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnvscslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnvscslno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdninsslno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdninsslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdninsslno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCount() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hidCount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidCount"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPtpayonly() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hidPtpayonly = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPtpayonly"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnactcredit() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnactcredit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnactcredit"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnFinYear() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnFinYear = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnFinYear"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnopcslno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnopcslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnopcslno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        ''' <summary>
        ''' CssClass holds two space-separated class names, Mandatory and todisable, both rendered
        ''' into the class attribute of the list.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlddlBill() As DropDownList
            Dim __ctrl As New DropDownList()
            ddlBill = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ddlBill"
            __ctrl.CssClass = "Mandatory todisable"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 115px;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' The bill number entry box; it is the only editable text box in this file and carries
        ''' autofocus so the cursor starts there.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtBill() As TextBox
            Dim __ctrl As New TextBox()
            txtBill = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtBill"
            ' The keypress handler returns the result of NumbersOnly; when that result is false,
            ' the browser cancels the keystroke and the character is not entered.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            __ctrl.CssClass = "Mandatory todisable"
            ' MaxLength renders as the maxlength attribute, limiting typing in the browser to 6
            ' characters; the server does not check it, so a posted value may still be longer.
            __ctrl.MaxLength = 6
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 115px;")
            ' An empty value renders autofocus as a bare boolean attribute, which is enough for
            ' the browser to focus the box on load.
            CType(__ctrl, IAttributeAccessor).SetAttribute("autofocus", "")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnrpno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnrpno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnrpno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnrpcslno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnrpcslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnrpcslno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnrfcslno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnrfcslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnrfcslno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnfrom() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnfrom = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnfrom"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnopno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnopno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnopno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        ''' <summary>
        ''' This hidden field and hdnapcbefore, hdnreason, hdnauthcode and hdndayclose get no
        ''' initial Value, so they render without a value attribute and read as empty on the server
        ''' until set.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnopddate() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnopddate = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdnopddate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnoptype() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnoptype = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdnoptype"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnblcode() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnblcode = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdnblcode"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnopccashcollect() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnopccashcollect = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdnopccashcollect"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdndecimal() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdndecimal = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdndecimal"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnrfccancel() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnrfccancel = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnrfccancel"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnapcbefore() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnapcbefore = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnapcbefore"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnreason() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnreason = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnreason"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnauthcode() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnauthcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnauthcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdndayclose() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdndayclose = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdndayclose"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnedit() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnedit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnedit"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnRefundRequest() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnRefundRequest = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnRefundRequest"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnReqSlno() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdnReqSlno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnReqSlno"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtBillDate() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtBillDate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtBillDate"
            ' The !important flag makes this 115px width win over any width from the Mandatory or
            ' todisable class rules.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 115px !important;")
            ' Set through the attribute accessor because HtmlInputText has no CssClass property;
            ' the resulting class list is the same as the one given to ddlBill and txtBill.
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory todisable")
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientName() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtPatientName = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtPatientName"
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            ' The style value includes a line break and indentation taken from the markup;
            ' browsers ignore that whitespace, and border-box keeps the 100% width from
            ' overflowing its cell once padding and border are added.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;" & vbCrLf & "                                                        box-sizing: border-box;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "todisable")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Starts empty like the other hidden fields; it sits between the patient name and doctor
        ''' boxes and is posted back with them.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdncucode() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            hdncucode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdncucode"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        ''' <summary>
        ''' Built the same way as txtPatientName: read-only, full width with border-box sizing, and
        ''' in the todisable class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDoctor() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            txtDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtDoctor"
            CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;" & vbCrLf & "                                                        box-sizing: border-box;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "todisable")
            Return __ctrl
        End Function
    End Class
End Namespace
