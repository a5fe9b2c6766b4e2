Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class op_billrefund_aspx
    Inherits Global.OP_BillRefund

    ''' <summary>
    ''' Builds the hidden input "hdnrpccode" for each row of the serial-number column. Setting
    ''' TemplateControl to the page lets its DataBinding handler resolve Me.Eval against the row
    ''' being bound. The handler is attached here, so the value is filled only when the grid or row
    ''' is data-bound, not when the control is created.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control91() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        hidden.ID = "hdnrpccode"
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control91
        Return hidden
    End Function

    ''' <summary>
    ''' Runs once per grid row during DataBind. It copies the row's RPC_CODE into the input's value
    ''' and into a data attribute, so client script can read the code either way.
    ''' </summary>
    Public Sub __DataBinding__control91(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(hidden.BindingContainer, IDataItemContainer)
        ' Me.Eval reads the current data item from the page's binding context, so this works only
        ' inside a row's DataBind. Convert.ToString turns Nothing and DBNull into an empty string,
        ' so a row with no code renders value="" rather than failing.
        hidden.Value = Convert.ToString(Me.Eval("RPC_CODE"), CultureInfo.CurrentCulture)
        ' The same RPC_CODE is written a second time as data-rpccode. If a maintainer changes the
        ' source column, both this line and the line above must change or the two copies will
        ' differ.
        CType(hidden, IAttributeAccessor).SetAttribute("data-rpccode", Convert.ToString(Me.Eval("RPC_CODE"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Fills one cell of the "Sl#" column. Controls are appended through IParserAccessor, and the
    ''' order of the calls is the order of the rendered markup: the data-bound literal first, then
    ''' the control from __BuildControl__control90, whitespace, the RPC code hidden input, and
    ''' trailing whitespace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control88(ByVal ctrl As Control)
        Dim literal As DataBoundLiteralControl = __BuildControl__control89()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(literal)
        Dim countHidden As HtmlInputHidden = __BuildControl__control90()
        parser.AddParsedSubObject(countHidden)
        ' Plain LiteralControl whitespace keeps the rendered HTML laid out like page markup. It
        ' carries no data and has no effect on binding.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim codeHidden As HtmlInputHidden = __BuildControl__control91()
        parser.AddParsedSubObject(codeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Two-way extraction for the "Sl#" template. The grid calls it with a row's cell when it
    ''' gathers values, for example for update or delete events. It searches that cell for a control
    ''' with ID "hdnrpccnt" and returns its posted value under the key "rpc_cnt".
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Function __ExtractValues__control88(ByVal container As Control) As IOrderedDictionary
        Dim countHidden As HtmlInputHidden = CType(container.FindControl("hdnrpccnt"), HtmlInputHidden)
        Dim values As New OrderedDictionary()
        ' If no "hdnrpccnt" control is found in the container, an empty dictionary is returned
        ' instead of a Nothing entry. Callers must therefore check for the key rather than assume
        ' it is present.
        If countHidden IsNot Nothing Then
            values("rpc_cnt") = countHidden.Value
        End If
        Return values
    End Function

    ''' <summary>
    ''' Style helper for the "Sl#" item style. It repeats the Left alignment already set on the
    ''' field, so the field renders the same whether or not this call runs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control92(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Style helper for the "Sl#" header style, giving left alignment to the header cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control93(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Creates the first grid column, "Sl#". Its cells come from __BuildControl__control88, and its
    ''' values are read back by __ExtractValues__control88.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control87() As TemplateField
        Dim field As New TemplateField()
        ' CompiledBindableTemplateBuilder pairs the build method with the extract method, so this
        ' column takes part in the grid's two-way value extraction as well as in rendering.
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control88), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control88))
        field.HeaderText = "Sl#"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        ' The style helpers run after the direct property assignments. Any value a helper sets is
        ' therefore the one that renders.
        __BuildControl__control92(field.ItemStyle)
        __BuildControl__control93(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control95(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control96(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Description column bound to PDC_DESC and left-aligned. No DataFormatString is set, so the
    ''' value renders with its default string form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control94() As BoundField
        Dim field As New BoundField()
        field.DataField = "PDC_DESC"
        field.HeaderText = "Description"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control95(field.ItemStyle)
        __BuildControl__control96(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control98(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control99(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Doctor column bound to doc_name. It is styled the same as the description column.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control97() As BoundField
        Dim field As New BoundField()
        field.DataField = "doc_name"
        field.HeaderText = "Doctor"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control98(field.ItemStyle)
        __BuildControl__control99(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' Builds the "txtGrossamount" text box that sits in each Refund Amount cell. The class list
    ''' "Aligntext todisable" is the hook for stylesheet or script rules that target these boxes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control102() As TextBox
        Dim textBox As New TextBox()
        textBox.TemplateControl = Me
        ' ApplyStyleSheetSkin runs before ID and CssClass are set. Any skin values are therefore
        ' applied first, and the explicit CssClass below overrides a skin's class.
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtGrossamount"
        textBox.CssClass = "Aligntext todisable"
        AddHandler textBox.DataBinding, AddressOf __DataBinding__control102
        Return textBox
    End Function

    ''' <summary>
    ''' Per-row binding for the gross-amount text box. It shows RPN_GROAMT as unformatted text, so a
    ''' value such as 1500.5 appears as "1500.5", not "1,500.50".
    ''' </summary>
    Public Sub __DataBinding__control102(ByVal sender As Object, ByVal e As EventArgs)
        Dim textBox As TextBox = CType(sender, TextBox)
        Dim container As IDataItemContainer = CType(textBox.BindingContainer, IDataItemContainer)
        ' The text is culture-formatted with CurrentCulture. Under a culture that uses a comma
        ' decimal separator, 1500.5 renders as "1500,5".
        textBox.Text = Convert.ToString(Me.Eval("RPN_GROAMT"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds "hdnnetamt". Its binding handler fills it from RPN_GROAMT, the same column as the
    ''' text box, not from rpn_netamt. It keeps a copy of the bound gross amount in the page next to
    ''' the editable box.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control103() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnnetamt"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control103
        Return hidden
    End Function

    Public Sub __DataBinding__control103(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(hidden.BindingContainer, IDataItemContainer)
        ' The value and data-netamt both carry RPN_GROAMT, so client code comparing the box to
        ' these can tell whether the box was edited. For example, a row bound with 1200 keeps
        ' "1200" here even after the user types 1000 into txtGrossamount.
        hidden.Value = Convert.ToString(Me.Eval("RPN_GROAMT"), CultureInfo.CurrentCulture)
        CType(hidden, IAttributeAccessor).SetAttribute("data-netamt", Convert.ToString(Me.Eval("RPN_GROAMT"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds "hdnpdcode". Its handler places the row's pd_code in the input value and in
    ''' data-pdcode.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control104() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnpdcode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control104
        Return hidden
    End Function

    Public Sub __DataBinding__control104(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(hidden.BindingContainer, IDataItemContainer)
        hidden.Value = Convert.ToString(Me.Eval("pd_code"), CultureInfo.CurrentCulture)
        CType(hidden, IAttributeAccessor).SetAttribute("data-pdcode", Convert.ToString(Me.Eval("pd_code"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds "hdndocode". Its handler places the row's do_code in the input value and in
    ''' data-docode, in the same pattern as the other hidden inputs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control105() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdndocode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control105
        Return hidden
    End Function

    Public Sub __DataBinding__control105(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As IDataItemContainer = CType(hidden.BindingContainer, IDataItemContainer)
        hidden.Value = Convert.ToString(Me.Eval("do_code"), CultureInfo.CurrentCulture)
        CType(hidden, IAttributeAccessor).SetAttribute("data-docode", Convert.ToString(Me.Eval("do_code"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Fills one Refund Amount cell, with whitespace literals between the controls. The order is:
    ''' gross-amount text box, then hidden inputs for the bound amount, pd_code and do_code. Client
    ''' code that walks sibling elements depends on this order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control101(ByVal ctrl As Control)
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim grossTextBox As TextBox = __BuildControl__control102()
        parser.AddParsedSubObject(grossTextBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim netAmountHidden As HtmlInputHidden = __BuildControl__control103()
        parser.AddParsedSubObject(netAmountHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim pdCodeHidden As HtmlInputHidden = __BuildControl__control104()
        parser.AddParsedSubObject(pdCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        Dim doCodeHidden As HtmlInputHidden = __BuildControl__control105()
        parser.AddParsedSubObject(doCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Centers the Refund Amount item cells.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control106(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    ''' <summary>
    ''' Header style for Refund Amount. The CssClass value carries a trailing space inside the
    ''' string, which renders as part of the class attribute.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control107(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Center
        ctrl.CssClass = "Centeralign "
    End Sub

    ''' <summary>
    ''' Creates the Refund Amount column. Every control in its cells gets its value in its own
    ''' DataBinding handler, so rows show values only after the grid is data-bound.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control100() As TemplateField
        Dim field As New TemplateField()
        ' The extract method is Nothing here. Through two-way extraction this column therefore
        ' yields no values, and the text box and hidden inputs are read only by other means, such
        ' as posted form fields or client script.
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control101), Nothing)
        field.HeaderText = "Refund Amount"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Center
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
        __BuildControl__control106(field.ItemStyle)
        __BuildControl__control107(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control109(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control110(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext "
    End Sub

    ''' <summary>
    ''' Discount percent column bound to rpn_disper and right-aligned.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control108() As BoundField
        Dim field As New BoundField()
        field.DataField = "rpn_disper"
        field.HeaderText = "Disc %"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        ' The pattern forces two decimals and group separators. For example, 1234.5 renders as
        ' "1,234.50" and 7 renders as "7.00"; the separators follow the current culture.
        field.DataFormatString = "{0:##,##0.00}"
        __BuildControl__control109(field.ItemStyle)
        __BuildControl__control110(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control112(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control113(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext "
    End Sub

    ''' <summary>
    ''' Discount amount column bound to RPN_DISAMT. It has no DataFormatString, so unlike the
    ''' percent columns its values keep their default string form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control111() As BoundField
        Dim field As New BoundField()
        field.DataField = "RPN_DISAMT"
        field.HeaderText = "Dis. Amt"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        __BuildControl__control112(field.ItemStyle)
        __BuildControl__control113(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control115(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control116(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext "
    End Sub

    ''' <summary>
    ''' Net amount column bound to rpn_netamt. It is unformatted and right-aligned, and its header
    ''' class is "Aligntext ".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control114() As BoundField
        Dim field As New BoundField()
        field.DataField = "rpn_netamt"
        field.HeaderText = "Net Amount"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        __BuildControl__control115(field.ItemStyle)
        __BuildControl__control116(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control118(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control119(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext "
    End Sub

    ''' <summary>
    ''' Deduction percent column bound to RPN_DEDPER.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control117() As BoundField
        Dim field As New BoundField()
        field.DataField = "RPN_DEDPER"
        field.HeaderText = "Deduct %"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        ' Uses the same two-decimal pattern as "Disc %", so 12.5 renders as "12.50".
        field.DataFormatString = "{0:##,##0.00}"
        __BuildControl__control118(field.ItemStyle)
        __BuildControl__control119(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control121(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control122(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext "
    End Sub

    ''' <summary>
    ''' Deduction amount column bound to RPN_RTDEDUCT. It is unformatted, like the other amount
    ''' columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control120() As BoundField
        Dim field As New BoundField()
        field.DataField = "RPN_RTDEDUCT"
        field.HeaderText = "Deduct"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        __BuildControl__control121(field.ItemStyle)
        __BuildControl__control122(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control124(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control125(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext "
    End Sub

    ''' <summary>
    ''' Co-payment percent column bound to RPN_COPAYMENTPER. It uses the two-decimal pattern, so 20
    ''' renders as "20.00".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control123() As BoundField
        Dim field As New BoundField()
        field.DataField = "RPN_COPAYMENTPER"
        field.HeaderText = "Co-%"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        field.DataFormatString = "{0:##,##0.00}"
        __BuildControl__control124(field.ItemStyle)
        __BuildControl__control125(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control127(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control128(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext "
    End Sub

    ''' <summary>
    ''' Co-payment amount column bound to RPN_RTCOPAYMENT and right-aligned without a format string.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control126() As BoundField
        Dim field As New BoundField()
        field.DataField = "RPN_RTCOPAYMENT"
        field.HeaderText = "Co-Payment"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        __BuildControl__control127(field.ItemStyle)
        __BuildControl__control128(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' Item style for the Tax column. It sets CssClass to "PaddingLeft TaxClass", which replaces
    ''' the class assigned on the field just before.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control130(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ctrl.CssClass = "PaddingLeft TaxClass"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control131(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ctrl.CssClass = "PaddingLeft TaxClass"
    End Sub

    ''' <summary>
    ''' Tax description column bound to TaxDesc. All three tax columns carry the TaxClass class, so
    ''' a single stylesheet or script selector can show or hide them together.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control129() As BoundField
        Dim field As New BoundField()
        field.DataField = "TaxDesc"
        field.HeaderText = "Tax"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.CssClass = "TaxClass"
        field.HeaderStyle.CssClass = "TaxClass"
        __BuildControl__control130(field.ItemStyle)
        __BuildControl__control131(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control133(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "TaxClass"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control134(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext TaxClass"
    End Sub

    ''' <summary>
    ''' Tax percent column bound to TaxPerc. After the helpers run, item cells keep "TaxClass" and
    ''' the header ends as "Aligntext TaxClass". No format string is set.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control132() As BoundField
        Dim field As New BoundField()
        field.DataField = "TaxPerc"
        field.HeaderText = "Tax %"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        field.ItemStyle.CssClass = "TaxClass"
        field.HeaderStyle.CssClass = "TaxClass"
        __BuildControl__control133(field.ItemStyle)
        __BuildControl__control134(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control136(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "TaxClass"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control137(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Right
        ctrl.CssClass = "Aligntext TaxClass"
    End Sub

    ''' <summary>
    ''' Tax amount column bound to RefundTaxAmt. Its final classes are the same as the Tax %
    ''' column's, and its values are unformatted.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control135() As BoundField
        Dim field As New BoundField()
        field.DataField = "RefundTaxAmt"
        field.HeaderText = "Tax Amount"
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
        field.ItemStyle.CssClass = "TaxClass"
        field.HeaderStyle.CssClass = "TaxClass"
        __BuildControl__control136(field.ItemStyle)
        __BuildControl__control137(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' Adds the fourteen columns in display order: serial, description, doctor, refund amount, then
    ''' discount, net, deduction, co-payment and the three tax columns. Their positions are the cell
    ''' indexes within each row, so code that reads cells by index depends on this order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control86(ByVal ctrl As DataControlFieldCollection)
        Dim serialField As TemplateField = __BuildControl__control87()
        ctrl.Add(serialField)
        Dim descriptionField As BoundField = __BuildControl__control94()
        ctrl.Add(descriptionField)
        Dim doctorField As BoundField = __BuildControl__control97()
        ctrl.Add(doctorField)
        Dim refundAmountField As TemplateField = __BuildControl__control100()
        ctrl.Add(refundAmountField)
        Dim discountPercentField As BoundField = __BuildControl__control108()
        ctrl.Add(discountPercentField)
        Dim discountAmountField As BoundField = __BuildControl__control111()
        ctrl.Add(discountAmountField)
        Dim netAmountField As BoundField = __BuildControl__control114()
        ctrl.Add(netAmountField)
        Dim deductPercentField As BoundField = __BuildControl__control117()
        ctrl.Add(deductPercentField)
        Dim deductField As BoundField = __BuildControl__control120()
        ctrl.Add(deductField)
        Dim coPaymentPercentField As BoundField = __BuildControl__control123()
        ctrl.Add(coPaymentPercentField)
        Dim coPaymentField As BoundField = __BuildControl__control126()
        ctrl.Add(coPaymentField)
        Dim taxField As BoundField = __BuildControl__control129()
        ctrl.Add(taxField)
        Dim taxPercentField As BoundField = __BuildControl__control132()
        ctrl.Add(taxPercentField)
        Dim taxAmountField As BoundField = __BuildControl__control135()
        ctrl.Add(taxAmountField)
    End Sub

    ''' <summary>
    ''' Creates the refund grid and stores it in the page field gvBillRefund2. The columns are built
    ''' here, and rows appear only when the page binds data to the grid.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlgvBillRefund2() As GridView
        Dim grid As New GridView()
        ' The page field is assigned before the grid is configured. Page code that uses
        ' gvBillRefund2 therefore works on this same instance.
        gvBillRefund2 = grid
        grid.TemplateControl = Me
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "gvBillRefund2"
        grid.CssClass = "CommonTable dataTable"
        ' Sorting is enabled, but a header becomes a sort link only for a column with a
        ' SortExpression. None of the columns built here sets one.
        grid.AllowSorting = True
        ' With auto-generation off, only the columns added by __BuildControl__control86 render,
        ' whatever extra fields the data source holds.
        grid.AutoGenerateColumns = False
        grid.Width = New Unit(100.0R, UnitType.Percentage)
        grid.CellPadding = 0
        grid.GridLines = GridLines.None
        CType(grid, IAttributeAccessor).SetAttribute("disply", "none")
        ' Columns are added last, after the grid's own properties are set. Every field is in place
        ' before the grid is added to the page and bound.
        __BuildControl__control86(grid.Columns)
        Return grid
    End Function

    ''' <summary>
    ''' Creates the search button and stores it in the page field SearchBtn. No click handler is
    ''' attached here.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlSearchBtn() As Button
        Dim button As New Button()
        SearchBtn = button
        button.TemplateControl = Me
        button.ApplyStyleSheetSkin(Me)
        button.ID = "SearchBtn"
        button.CssClass = "NewButton"
        button.Text = " Search [Alt+R]"
        button.ToolTip = "Search"
        ' The width and height are set as a raw inline style attribute, so they are written as
        ' given and not through the button's Width and Height properties.
        CType(button, IAttributeAccessor).SetAttribute("Style", "width: 100px; height: 30px;")
        Return button
    End Function

End Class
End Namespace
