Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class op_billrefund_aspx
    Inherits Global.OP_BillRefund

    ''' <summary>
    ''' Builds the hidden input for the page's hdndocode field. Assigning the field first means page
    ''' code works with the same instance that renders. Setting TemplateControl ties the control to
    ''' this page. The empty Value means the input posts an empty string until its value is set.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdndocode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdndocode = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdndocode"
        ctrl.Value = ""
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the remarks text input. Attributes set through IAttributeAccessor render as given on
    ''' the tag. MaxLength renders as the maxlength attribute, so the browser accepts at most 95
    ''' typed characters.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRemarks() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtRemarks = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtRemarks"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory todisable")
        ctrl.MaxLength = 95
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the refund type drop-down. ApplyStyleSheetSkin runs before ID and CssClass are set,
    ''' so any stylesheet-theme skin is applied first and the explicit values below override it. No
    ''' items are added here, so the list renders empty until it is filled elsewhere.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlddlRefundType() As DropDownList
        Dim ctrl As New DropDownList()
        ddlRefundType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlRefundType"
        ctrl.CssClass = "todisable Mandatory"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100%; box-sizing: border-box;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the refund amount input as readonly. The user cannot edit it in the browser, but a
    ''' readonly input is still submitted with the form, unlike a disabled one, so its value comes
    ''' back on postback.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRefund() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtRefund = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtRefund"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        ' The style value contains a line break and indentation. CSS ignores that whitespace, so
        ' the effect equals "width: 100%; box-sizing: border-box;".
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;" & vbCrLf & "                                                        box-sizing: border-box;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "todisable")
        Return ctrl
    End Function

    ''' <summary>
    ''' The date input is readonly like the refund input, but it also carries the Mandatory class.
    ''' Its value therefore cannot be typed by the user yet is still posted.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtDate() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtDate = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%; box-sizing: border-box;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "todisable Mandatory")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the patient-pay checkbox. Checked stays at its default of False, and the empty style
    ''' attribute renders as style="" with no visual effect.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlcbRefundPatientPay() As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        cbRefundPatientPay = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "cbRefundPatientPay"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "todisable")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the net amount as a plain label element whose only child is a literal holding a line
    ''' break, indentation and "0.00". Browsers collapse the leading whitespace, so the page shows
    ''' 0.00 until the label's content is replaced. The tax, credit and final amount labels below
    ''' use the same inline style and lblAmount class.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblNetAmount() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblNetAmount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblNetAmount"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "color: rgb(187, 53, 4); font-size: 19px; font-weight: bold;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblAmount")
        Dim parser As IParserAccessor = ctrl
        ' AddParsedSubObject adds the literal as a child control, and that child's text is what
        ' renders inside the label tags.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        0.00"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Unlike the bold amount labels, this one carries the summary classes lblRefundSumaryHdr and
    ''' lblAmount and has an empty inline style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblPatientRefundable() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblPatientRefundable = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblPatientRefundable"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        0.00"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblTotalTaxAmount() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblTotalTaxAmount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblTotalTaxAmount"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "color: rgb(187, 53, 4); font-size: 19px; font-weight: bold;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        0.00"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCreditAmount() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblCreditAmount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblCreditAmount"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "color: rgb(187, 53, 4); font-size: 19px; font-weight: bold;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        0.00"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblFinalAmount() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblFinalAmount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblFinalAmount"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "color: rgb(187, 53, 4); font-size: 19px; font-weight: bold;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        0.00"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the "Cancelled" marker as a server Label with Visible False. Nothing of it is
    ''' rendered, not even a hidden tag, until server code sets Visible to True. ForeColor sets a
    ''' second colour through the control style, next to the colour in the Style attribute.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblcancel() As Label
        Dim ctrl As New Label()
        lblcancel = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblcancel"
        ctrl.Text = "Cancelled"
        ctrl.Visible = False
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "color: #e62929;" & vbCrLf & "                                                        font-size: 17px; font-weight: bold; box-shadow: 0px 0px 0px 1px grey; padding: 1px;")
        ctrl.ForeColor = System.Drawing.Color.Red
        Return ctrl
    End Function

    ''' <summary>
    ''' Opens the summary labels. Gross, discount, net, not-insured, deduct, co-payment, refundable
    ''' and credit all start at "0.0" with one decimal place. lblTax and lblPatientRefundable start
    ''' at "0.00".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblGrossAmount() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblGrossAmount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblGrossAmount"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.0"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblDiscount() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblDiscount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblDiscount"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.0"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblNetAmnt() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblNetAmnt = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblNetAmnt"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.0"))
        Return ctrl
    End Function

    ''' <summary>
    ''' The tax summary label matches its neighbours except for its two-decimal initial text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblTax() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblTax = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblTax"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.00"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblNotinsured() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblNotinsured = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblNotinsured"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.0"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblDeductAmount() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblDeductAmount = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblDeductAmount"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.0"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCoPayment() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblCoPayment = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblCoPayment"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.0"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblRefundable() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblRefundable = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblRefundable"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.0"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblCredit() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblCredit = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblCredit"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "lblRefundSumaryHdr lblAmount")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        0.0"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the serial-number literal for each row. DataBoundLiteralControl(2, 1) holds two
    ''' static strings and one bound slot, and renders them as static 0, bound 0, static 1. The
    ''' number therefore sits between the two whitespace runs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As DataBoundLiteralControl
        Dim ctrl As New DataBoundLiteralControl(2, 1)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                        ")
        ctrl.SetStaticString(1, vbCrLf & "                                        " & vbCrLf & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf __DataBind__control7
        Return ctrl
    End Function

    ''' <summary>
    ''' Runs when each row binds. DataItemIndex is zero-based, so adding 1 gives a 1-based serial:
    ''' index 0 shows "1" and index 10 shows "11". DirectCast throws InvalidCastException if the
    ''' binding container does not implement IDataItemContainer, so this works only inside a data
    ''' item.
    ''' </summary>
    Public Sub __DataBind__control7(sender As Object, e As EventArgs)
        Dim ctrl As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
        Dim container As IDataItemContainer = DirectCast(ctrl.BindingContainer, IDataItemContainer)
        ctrl.SetDataBoundString(0, Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the per-row hidden field for rpc_cnt. The ID hdnrpccnt repeats in every row the
    ''' template creates, so lookups by this ID have to stay within one row container, as the
    ''' extract method does.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnrpccnt"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control8
        Return ctrl
    End Function

    ''' <summary>
    ''' Eval reads rpc_cnt from the current data item. Convert.ToString turns Nothing or DBNull into
    ''' an empty string, so a null count renders as value="" and data-rpccnt="".
    ''' </summary>
    Public Sub __DataBinding__control8(sender As Object, e As EventArgs)
        Dim ctrl As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = DirectCast(ctrl.BindingContainer, IDataItemContainer)
        ' Value is set only when the page reports a current data item. The data-rpccnt attribute
        ' below is set from Eval either way.
        If Me.Page.GetDataItem() IsNot Nothing Then
            ctrl.Value = Convert.ToString(Me.Eval("rpc_cnt"), CultureInfo.CurrentCulture)
        End If
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("data-rpccnt", Convert.ToString(Me.Eval("rpc_cnt"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds the hidden field for RPC_CODE. It is built the same way as the count field, under its
    ''' own ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnrpccode"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control9
        Return ctrl
    End Function

    ''' <summary>
    ''' Both the value and the data-rpccode attribute receive the same RPC_CODE text. Unlike the
    ''' count binding, no check for a current data item is made before Value is set.
    ''' </summary>
    Public Sub __DataBinding__control9(sender As Object, e As EventArgs)
        Dim ctrl As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = DirectCast(ctrl.BindingContainer, IDataItemContainer)
        ctrl.Value = Convert.ToString(Me.Eval("RPC_CODE"), CultureInfo.CurrentCulture)
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("data-rpccode", Convert.ToString(Me.Eval("RPC_CODE"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Fills one row's cell with the serial literal, the count field, whitespace, the code field
    ''' and whitespace. Children render in the order they are added, so reordering these calls
    ''' changes the markup order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control6(__ctrl As Control)
        Dim serialLiteral As DataBoundLiteralControl = __BuildControl__control7()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(serialLiteral)
        Dim countField As HtmlInputHidden = __BuildControl__control8()
        parser.AddParsedSubObject(countField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim codeField As HtmlInputHidden = __BuildControl__control9()
        parser.AddParsedSubObject(codeField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Returns the values this template gives back when the owning control extracts row values. It
    ''' finds hdnrpccnt within the given container and stores its Value under "rpc_cnt". Only that
    ''' key is returned: RPC_CODE is never extracted, and if the field is not found the dictionary
    ''' comes back empty rather than failing.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Function __ExtractValues__control6(__container As Control) As IOrderedDictionary
        Dim countField As HtmlInputHidden = DirectCast(__container.FindControl("hdnrpccnt"), HtmlInputHidden)
        Dim values As New OrderedDictionary()
        If countField IsNot Nothing Then
            values("rpc_cnt") = countField.Value
        End If
        Return values
    End Function

    ''' <summary>
    ''' Sets left alignment on the style passed in. Its companion below does the same for the header
    ''' style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(__ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(__ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Creates the "Sl#" column. CompiledBindableTemplateBuilder pairs the build method, which runs
    ''' each time the template is instantiated, with the extract method used for value extraction.
    ''' Item alignment is set to Left twice, directly and through control10, while header alignment
    ''' comes only from control11.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control6), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control6))
        field.HeaderText = "Sl#"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control10(field.ItemStyle)
        __BuildControl__control11(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' Left alignment for the Description column's item and header styles, applied after the
    ''' field's own assignment.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(__ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control14(__ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Shows PDC_DESC under "Description". BoundField HTML-encodes values by default, so markup
    ''' characters in a description display as text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As BoundField
        Dim field As New BoundField()
        field.DataField = "PDC_DESC"
        field.HeaderText = "Description"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control13(field.ItemStyle)
        __BuildControl__control14(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control16(__ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control17(__ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Shows doc_name under "Doctor", left-aligned, with the same default encoding as the
    ''' Description column.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As BoundField
        Dim field As New BoundField()
        field.DataField = "doc_name"
        field.HeaderText = "Doctor"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control16(field.ItemStyle)
        __BuildControl__control17(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' Builds the per-row total label with Enabled False. Text is not set here, so the label shows
    ''' nothing until row binding fills it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblRefund"
        ctrl.CssClass = "Aligntext todisable"
        ctrl.Enabled = False
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control20
        Return ctrl
    End Function

    ''' <summary>
    ''' Formats rpn_groamt with the current culture and no format string. A Decimal 1234.50 shows as
    ''' "1234.50" under en-US and "1234,50" under a culture with a comma decimal separator. A null
    ''' or DBNull value leaves the label empty.
    ''' </summary>
    Public Sub __DataBinding__control20(sender As Object, e As EventArgs)
        Dim ctrl As Label = DirectCast(sender, Label)
        Dim container As IDataItemContainer = DirectCast(ctrl.BindingContainer, IDataItemContainer)
        ctrl.Text = Convert.ToString(Me.Eval("rpn_groamt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Places the total label between two whitespace literals. Its position among the added
    ''' children sets where it renders in the cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control19(__ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim refundLabel As Label = __BuildControl__control20()
        parser.AddParsedSubObject(refundLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control21(__ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' The header CssClass "Aligntext " has a trailing space. Browsers split class lists on
    ''' whitespace, so it acts as the single class Aligntext.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control22(__ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
        __ctrl.CssClass = "Aligntext "
    End Sub

    ''' <summary>
    ''' Creates the "Total Amount" column. Passing Nothing as the extract method makes the template
    ''' one-way, so nothing from lblRefund is returned when row values are extracted. Right
    ''' alignment is set directly and again through control21 and control22, and control22 also adds
    ''' the header class.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control19), Nothing)
        field.HeaderText = "Total Amount"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
        __BuildControl__control21(field.ItemStyle)
        __BuildControl__control22(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' Builds a gross amount text box that starts at "0.00"; on postback the posted text replaces
    ''' that value through normal TextBox state loading. The keypress handler returns the result of
    ''' NumbersOnly(event), and a false return cancels the key in the browser. onfocus selects the
    ''' whole text, so typing replaces the amount instead of appending to it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As TextBox
        Dim ctrl As New TextBox()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtGrossamount"
        ctrl.Text = "0.00"
        ctrl.CssClass = "Aligntext todisable"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onfocus", "this.select();")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 90%")
        AddHandler ctrl.DataBinding, AddressOf __DataBinding__control25
        Return ctrl
    End Function

    ''' <summary>
    ''' Sets TabIndex to DataItemIndex + 1 so tabbing follows row order: index 0 gets 1 and index 4
    ''' gets 5. TabIndex is a Short, so CShort throws OverflowException once the index plus 1
    ''' exceeds 32767.
    ''' </summary>
    Public Sub __DataBinding__control25(sender As Object, e As EventArgs)
        Dim ctrl As TextBox = DirectCast(sender, TextBox)
        Dim container As IDataItemContainer = DirectCast(ctrl.BindingContainer, IDataItemContainer)
        ctrl.TabIndex = CShort(container.DataItemIndex + 1)
    End Sub
End Class
End Namespace
