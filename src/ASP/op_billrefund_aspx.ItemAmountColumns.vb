Namespace ASP
Partial Public Class op_billrefund_aspx
    Inherits Global.OP_BillRefund

    '''<summary>
    '''__BuildControl__control26 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control26() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Builds one hidden input for the Refund Amount item template. The template runs this once
        ' per grid row, so each row gets its own instance, and its ID only has to be unique inside
        ' that row's naming container.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ' Pointing TemplateControl at this page makes the DataBinding handler evaluate through
        ' this page's Eval, which reads whichever data item is current when the row binds.
        ctrl.TemplateControl = Me
        ' Writes type="hidden" into the attribute collection, so the rendered tag carries it
        ' explicitly alongside what HtmlInputHidden itself emits.
        ctrl.Attributes("type") = "hidden"
        ' The server ID "hdnnetamt" is what FindControl on the row container looks up. The
        ' rendered client ID is prefixed by the row's naming container, so every row can reuse the
        ' same ID without clashing.
        ctrl.ID = "hdnnetamt"
        ' Value is filled only when this control's DataBinding event fires, which happens when the
        ' grid binds the row. On a postback without rebinding, the hidden input instead takes its
        ' value from the posted form field.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control26 builder method.
    '''</summary>
    Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' Me.Eval evaluates "rpn_groamt" against Page.GetDataItem(), the item currently on top of
        ' the page's data-binding stack, which is this row's record. Convert.ToString with
        ' CurrentCulture formats numbers in the request culture: a decimal 1500.75 becomes
        ' "1500.75" under en-US but "1500,75" under de-DE. A DBNull field becomes an empty string.
        target.Value = CType(Global.System.Convert.ToString(Me.Eval("rpn_groamt"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        ' The same text goes into data-netamt so client script can read it from the attribute. The
        ' field read is rpn_groamt, whatever the ID and attribute names suggest. Eval runs a
        ' second time instead of copying Value, and both calls read the same item within one
        ' binding pass, so the two stay equal.
        target.Attributes("data-netamt") = CType(Global.System.Convert.ToString(Me.Eval("rpn_groamt"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
    End Sub
    
    '''<summary>
    '''__BuildControl__control27 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control27() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Second hidden input of the Refund Amount template. It follows the same build pattern:
        ' template owner set first, then the ID, then the binding handler.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hdnpdcode" must stay unique among this template's children, because FindControl
        ' resolves by ID within the row.
        ctrl.ID = "hdnpdcode"
        ' The handler is attached before the control is returned, so it is in place when the grid
        ' later calls DataBind on the row.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control27 builder method.
    '''</summary>
    Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' Reads the "pd_code" column of the current row. If the data source has no such column or
        ' property, DataBinder evaluation raises an error during row binding instead of leaving
        ' the field blank.
        target.Value = CType(Global.System.Convert.ToString(Me.Eval("pd_code"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        ' data-pdcode mirrors Value exactly. Code that changes one on the client leaves the other
        ' untouched, because the attribute is only set here at bind time.
        target.Attributes("data-pdcode") = CType(Global.System.Convert.ToString(Me.Eval("pd_code"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
    End Sub
    
    '''<summary>
    '''__BuildControl__control28 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control28() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Third hidden input of the Refund Amount template. It carries the row's "do_code" value.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' The ID "hdndocode" is what server code and the row-scoped FindControl use. The
        ' data-docode attribute is what client script can read without knowing the client ID.
        ctrl.ID = "hdndocode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control28 builder method.
    '''</summary>
    Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' Reads "do_code" through the current data item, converted with the current culture. For
        ' text columns the culture has no effect on the result.
        target.Value = CType(Global.System.Convert.ToString(Me.Eval("do_code"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        ' The attribute is set from a fresh Eval of the same field, so it always matches Value for
        ' this binding pass.
        target.Attributes("data-docode") = CType(Global.System.Convert.ToString(Me.Eval("do_code"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
    End Sub
    
    '''<summary>
    '''__BuildControl__control29 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control29() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Fourth hidden input. It carries the row's RPN_DEDUCT amount.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hidDeduct" is looked up by this ID inside the row. Renaming it breaks any
        ' FindControl("hidDeduct") caller.
        ctrl.ID = "hidDeduct"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control29 builder method.
    '''</summary>
    Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' RPN_DEDUCT is also shown in the visible "Deduct" BoundField built by
        ' __BuildControl__control47. This input carries the same value, culture-formatted, for use
        ' in the row's markup. A value of 25.5 renders as "25.5" or "25,5" depending on the
        ' request culture.
        target.Value = CType(Global.System.Convert.ToString(Me.Eval("RPN_DEDUCT"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        ' data-deduct duplicates the Value string for client-side reading.
        target.Attributes("data-deduct") = CType(Global.System.Convert.ToString(Me.Eval("RPN_DEDUCT"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
    End Sub
    
    '''<summary>
    '''__BuildControl__control30 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control30() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Fifth hidden input. It carries RPN_COPAYMENT for the row.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hidCopay" names the control within the row's naming container.
        ctrl.ID = "hidCopay"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control30 builder method.
    '''</summary>
    Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' RPN_COPAYMENT is the same column the visible "Co-Payment" BoundField in
        ' __BuildControl__control53 displays. The two are formatted independently: this one
        ' through Convert.ToString with CurrentCulture, the BoundField through its own formatting.
        target.Value = CType(Global.System.Convert.ToString(Me.Eval("RPN_COPAYMENT"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        ' data-copay receives the identical string.
        target.Attributes("data-copay") = CType(Global.System.Convert.ToString(Me.Eval("RPN_COPAYMENT"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
    End Sub
    
    '''<summary>
    '''__BuildControl__control31 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control31() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Sixth hidden input. It carries the row's REFUNDDEDUCT value.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hidRefdeduct" is the per-row server ID.
        ctrl.ID = "hidRefdeduct"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control31 builder method.
    '''</summary>
    Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' REFUNDDEDUCT has no visible column among the fields built here, so this hidden input and
        ' its attribute are the only places the value appears in the rendered row.
        target.Value = CType(Global.System.Convert.ToString(Me.Eval("REFUNDDEDUCT"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        ' The data-refdeduct attribute carries the same culture-formatted text as Value.
        target.Attributes("data-refdeduct") = CType(Global.System.Convert.ToString(Me.Eval("REFUNDDEDUCT"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
    End Sub
    
    '''<summary>
    '''__BuildControl__control32 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control32() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Seventh and last hidden input of the Refund Amount template. It carries REFUNDCOPAY.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hidRefcopay" is the per-row server ID.
        ctrl.ID = "hidRefcopay"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control32 builder method.
    '''</summary>
    Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' REFUNDCOPAY, like REFUNDDEDUCT, appears in the row only through this input. A DBNull
        ' value yields an empty Value.
        target.Value = CType(Global.System.Convert.ToString(Me.Eval("REFUNDCOPAY"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        ' data-refcopay mirrors Value, following the same pattern as the other six inputs.
        target.Attributes("data-refcopay") = CType(Global.System.Convert.ToString(Me.Eval("REFUNDCOPAY"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
    End Sub

    '''<summary>
    '''__BuildControl__control24 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control24(ByVal __ctrl As System.Web.UI.Control)
        ' Casting to IParserAccessor gives access to AddParsedSubObject, which appends each object
        ' to the container's Controls collection in call order. That order is also the render
        ' order.
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl,System.Web.UI.IParserAccessor)
        
        ' Literal text holding a carriage return, a line feed and indentation, emitted between
        ' tags so the rendered HTML keeps the markup's layout.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        ' The first real child is the TextBox from __BuildControl__control25. The children
        ' alternate literal and control, so the TextBox sits at Controls index 1.
        Dim dataitem As System.Web.UI.WebControls.TextBox = Me.__BuildControl__control25()
        __parser.AddParsedSubObject(dataitem)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        ' Trace of the indices: TextBox 1, hdnnetamt 3, hdnpdcode 5, hdndocode 7, hidDeduct 9,
        ' hidCopay 11, hidRefdeduct 13, hidRefcopay 15. The trailing literal is 16, giving 17
        ' children. Code that reaches children by index depends on this exact order. Lookups by ID
        ' do not.
        Dim dataitem1 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control26()
        __parser.AddParsedSubObject(dataitem1)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control27()
        __parser.AddParsedSubObject(dataitem2)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem3 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control28()
        __parser.AddParsedSubObject(dataitem3)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control29()
        __parser.AddParsedSubObject(dataitem4)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem5 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control30()
        __parser.AddParsedSubObject(dataitem5)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem6 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control31()
        __parser.AddParsedSubObject(dataitem6)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem7 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control32()
        __parser.AddParsedSubObject(dataitem7)
        
        ' The closing literal uses shorter indentation, matching the level of the template's
        ' closing tag.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))
        
    End Sub
    
    '''<summary>
    '''__BuildControl__control23 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control23() As System.Web.UI.WebControls.TemplateField
        ' Builds the "Refund Amount" column. Its item template instantiates the TextBox and seven
        ' hidden inputs once per row via __BuildControl__control24.
        Dim ctrl As System.Web.UI.WebControls.TemplateField = New System.Web.UI.WebControls.TemplateField()
        
        ' CompiledBindableTemplateBuilder wraps __BuildControl__control24 as the instantiation
        ' method. Nothing is passed as the extract-values method, so this column supplies no
        ' values when the grid extracts row values for two-way binding.
        ctrl.ItemTemplate = New System.Web.UI.CompiledBindableTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control24), Nothing)
        ctrl.HeaderText = "Refund Amount"
        ' Right alignment is set here directly and set again by __BuildControl__control33. Both
        ' write the same value, so the order does not change the result.
        ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ctrl.HeaderStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Style helpers run after the direct assignments, so anything they set overrides earlier
        ' values on the same style objects.
        Me.__BuildControl__control33(ctrl.ItemStyle)
        ' The header helper also sets CssClass, so header cells get both the alignment and the
        ' "Aligntext " class.
        Me.__BuildControl__control34(ctrl.HeaderStyle)
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control33 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control33(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Right-aligns the Refund Amount item cells.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub
    
    '''<summary>
    '''__BuildControl__control34 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control34(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' The trailing space in "Aligntext " is kept as is. In an HTML class attribute, spaces
        ' separate class names, so browsers treat it as the single class Aligntext.
        __ctrl.CssClass = "Aligntext "
    End Sub
    
    '''<summary>
    '''__BuildControl__control35 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control35() As System.Web.UI.WebControls.BoundField
        ' Display-only column for rpn_disper. A BoundField renders the field's value as cell text
        ' and has no child controls to bind or extract.
        Dim ctrl As System.Web.UI.WebControls.BoundField = New System.Web.UI.WebControls.BoundField()
        
        ' No DataFormatString is set, so the value is shown with the field's default string
        ' conversion. A percentage stored as 10.00 displays with whatever precision the data
        ' source returns.
        ctrl.DataField = "rpn_disper"
        ctrl.HeaderText = "Disc %"
        ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Item and header styles are configured in separate helpers: the item helper sets only
        ' alignment, while the header helper also adds the CSS class.
        Me.__BuildControl__control36(ctrl.ItemStyle)
        Me.__BuildControl__control37(ctrl.HeaderStyle)
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control36 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control36(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Right-aligns Disc % values.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub
    
    '''<summary>
    '''__BuildControl__control37 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control37(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Same header class as the other numeric columns, so every amount header shares one style
        ' rule.
        __ctrl.CssClass = "Aligntext "
    End Sub
    
    '''<summary>
    '''__BuildControl__control38 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control38() As System.Web.UI.WebControls.BoundField
        ' Column for "disamt" under the header "Discount".
        Dim ctrl As System.Web.UI.WebControls.BoundField = New System.Web.UI.WebControls.BoundField()
        
        ' The binding field name must match a column or property of the grid's data source. A
        ' mismatch fails when the row binds.
        ctrl.DataField = "disamt"
        ctrl.HeaderText = "Discount"
        ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        Me.__BuildControl__control39(ctrl.ItemStyle)
        Me.__BuildControl__control40(ctrl.HeaderStyle)
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control39 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control39(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Right-aligns Discount values.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub
    
    '''<summary>
    '''__BuildControl__control40 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control40(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Header cell style for the Discount column.
        __ctrl.CssClass = "Aligntext "
    End Sub
    
    '''<summary>
    '''__BuildControl__control41 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control41() As System.Web.UI.WebControls.BoundField
        ' Column for the "net" field. It is separate from the hdnnetamt hidden input, which reads
        ' rpn_groamt instead.
        Dim ctrl As System.Web.UI.WebControls.BoundField = New System.Web.UI.WebControls.BoundField()
        
        ' "net" is read directly from the data item. No arithmetic is done on the page side in
        ' this column.
        ctrl.DataField = "net"
        ctrl.HeaderText = "Net Amount"
        ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        Me.__BuildControl__control42(ctrl.ItemStyle)
        Me.__BuildControl__control43(ctrl.HeaderStyle)
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control42 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control42(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Right-aligns Net Amount values.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub
    
    '''<summary>
    '''__BuildControl__control43 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control43(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Header style for Net Amount, matching the other numeric headers.
        __ctrl.CssClass = "Aligntext "
    End Sub
    
    '''<summary>
    '''__BuildControl__control44 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control44() As System.Web.UI.WebControls.BoundField
        ' Column for OPN_DEDUCTPER, the percentage shown beside the RPN_DEDUCT amount column built
        ' next.
        Dim ctrl As System.Web.UI.WebControls.BoundField = New System.Web.UI.WebControls.BoundField()
        
        ' The field name has a different prefix from the RPN_ fields of the neighbouring columns.
        ' It is bound exactly as written.
        ctrl.DataField = "OPN_DEDUCTPER"
        ctrl.HeaderText = "Deduct %"
        ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        Me.__BuildControl__control45(ctrl.ItemStyle)
        Me.__BuildControl__control46(ctrl.HeaderStyle)
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control45 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control45(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Right-aligns Deduct % values.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub
    
    '''<summary>
    '''__BuildControl__control46 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control46(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Header style for Deduct %.
        __ctrl.CssClass = "Aligntext "
    End Sub
    
    '''<summary>
    '''__BuildControl__control47 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control47() As System.Web.UI.WebControls.BoundField
        ' Visible column for RPN_DEDUCT. The same field is also written to the hidDeduct hidden
        ' input in the Refund Amount template.
        Dim ctrl As System.Web.UI.WebControls.BoundField = New System.Web.UI.WebControls.BoundField()
        
        ' Because this cell is plain text, client script that needs the number would read it from
        ' the hidden input or its data-deduct attribute rather than from this cell.
        ctrl.DataField = "RPN_DEDUCT"
        ctrl.HeaderText = "Deduct"
        ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        Me.__BuildControl__control48(ctrl.ItemStyle)
        Me.__BuildControl__control49(ctrl.HeaderStyle)
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control48 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control48(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Right-aligns Deduct values.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub
    
    '''<summary>
    '''__BuildControl__control49 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control49(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Header style for Deduct.
        __ctrl.CssClass = "Aligntext "
    End Sub
    
    '''<summary>
    '''__BuildControl__control50 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control50() As System.Web.UI.WebControls.BoundField
        ' Column for RPN_COPAYMENTPER, headed "Co-Pay%".
        Dim ctrl As System.Web.UI.WebControls.BoundField = New System.Web.UI.WebControls.BoundField()
        
        ctrl.DataField = "RPN_COPAYMENTPER"
        ctrl.HeaderText = "Co-Pay%"
        ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        Me.__BuildControl__control51(ctrl.ItemStyle)
        Me.__BuildControl__control52(ctrl.HeaderStyle)
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control51 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control51(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Right-aligns Co-Pay% values.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub
    
    '''<summary>
    '''__BuildControl__control52 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control52(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Header style for Co-Pay%.
        __ctrl.CssClass = "Aligntext "
    End Sub
    
    '''<summary>
    '''__BuildControl__control53 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control53() As System.Web.UI.WebControls.BoundField
        ' Visible column for RPN_COPAYMENT. The same value is also written to hidCopay and
        ' data-copay.
        Dim ctrl As System.Web.UI.WebControls.BoundField = New System.Web.UI.WebControls.BoundField()
        
        ctrl.DataField = "RPN_COPAYMENT"
        ctrl.HeaderText = "Co-Payment"
        ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        Me.__BuildControl__control54(ctrl.ItemStyle)
        Me.__BuildControl__control55(ctrl.HeaderStyle)
        Return ctrl
    End Function
    
    '''<summary>
    '''__BuildControl__control54 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control54(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Right-aligns Co-Payment values.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
    End Sub
    
    '''<summary>
    '''__BuildControl__control55 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control55(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right
        ' Header style for Co-Payment.
        __ctrl.CssClass = "Aligntext "
    End Sub
    
    '''<summary>
    '''__BuildControl__control58 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control58() As System.Web.UI.WebControls.Image
        ' Builds the Image for a second template, the one assembled by __BuildControl__control57.
        ' Its URL comes from the row's "img" field.
        Dim ctrl As System.Web.UI.WebControls.Image = New System.Web.UI.WebControls.Image()
        
        ctrl.TemplateControl = Me
        ' ApplyStyleSheetSkin applies the page's style-sheet-theme skin for Image before anything
        ' else is set. ImageUrl, assigned later at bind time, therefore overrides any skin value.
        ctrl.ApplyStyleSheetSkin(Me)
        ' "Image1" is the ID __ExtractValues__control57 searches for. The two must stay in step.
        ctrl.ID = "Image1"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control58
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control58 builder method.
    '''</summary>
    Public Sub __DataBinding__control58(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.WebControls.Image = CType(sender,System.Web.UI.WebControls.Image)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' The guard skips the assignment when the current data item is Nothing. ImageUrl then
        ' keeps whatever it already held instead of being evaluated against a missing row.
        If (Me.Page.GetDataItem() IsNot Nothing) Then
            ' The field's text becomes ImageUrl unchanged. An application-relative value such as
            ' "~/img/a.png" is resolved to a client path when the control renders.
            target.ImageUrl = CType(Global.System.Convert.ToString(Me.Eval("img"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        End If
    End Sub
    
    '''<summary>
    '''__BuildControl__control59 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control59() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input for RPC_SCHEME in the image template. Unlike the Refund Amount inputs, it
        ' carries no data- attribute.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hdnrpcscheme" is read back by __ExtractValues__control57.
        ctrl.ID = "hdnrpcscheme"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control59
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control59 builder method.
    '''</summary>
    Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' Same Nothing-item guard as the image, so a row without a data item leaves Value unset.
        If (Me.Page.GetDataItem() IsNot Nothing) Then
            ' Value holds the RPC_SCHEME text converted with the current culture. It is the only
            ' place this field is rendered.
            target.Value = CType(Global.System.Convert.ToString(Me.Eval("RPC_SCHEME"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        End If
    End Sub
    
    '''<summary>
    '''__BuildControl__control60 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control60() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input for Sc_Code.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hdnsccode" must match the FindControl call in __ExtractValues__control57.
        ctrl.ID = "hdnsccode"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control60
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control60 builder method.
    '''</summary>
    Public Sub __DataBinding__control60(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' Skips evaluation when there is no current data item.
        If (Me.Page.GetDataItem() IsNot Nothing) Then
            ' Sc_Code is read with that exact casing. DataBinder resolves it against the data
            ' item's columns or properties.
            target.Value = CType(Global.System.Convert.ToString(Me.Eval("Sc_Code"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        End If
    End Sub
    
    '''<summary>
    '''__BuildControl__control61 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control61() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input for the Basedon field.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hidbasedon" is the lookup ID used during value extraction.
        ctrl.ID = "hidbasedon"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control61
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control61 builder method.
    '''</summary>
    Public Sub __DataBinding__control61(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' Nothing-item guard, following the same pattern as the other inputs in this template.
        If (Me.Page.GetDataItem() IsNot Nothing) Then
            ' The Basedon value is stored as text. Any meaning is given to it by whatever reads
            ' Value later.
            target.Value = CType(Global.System.Convert.ToString(Me.Eval("Basedon"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        End If
    End Sub
    
    '''<summary>
    '''__BuildControl__control62 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function __BuildControl__control62() As System.Web.UI.HtmlControls.HtmlInputHidden
        ' Hidden input for ExcludeLimit.
        Dim ctrl As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "hidden"
        ' "hidExlimit" is the lookup ID used during value extraction.
        ctrl.ID = "hidExlimit"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control62
        Return ctrl
    End Function
    
    '''<summary>
    '''__DataBinding__control62 builder method.
    '''</summary>
    Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As System.Web.UI.IDataItemContainer
        Dim target As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender,System.Web.UI.HtmlControls.HtmlInputHidden)
        Container = CType(target.BindingContainer,System.Web.UI.IDataItemContainer)
        ' Nothing-item guard, following the same pattern as above.
        If (Me.Page.GetDataItem() IsNot Nothing) Then
            ' ExcludeLimit is stored as text. A boolean column would render as "True" or "False".
            target.Value = CType(Global.System.Convert.ToString(Me.Eval("ExcludeLimit"), Global.System.Globalization.CultureInfo.CurrentCulture),String)
        End If
    End Sub
    
    '''<summary>
    '''__BuildControl__control57 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control57(ByVal __ctrl As System.Web.UI.Control)
        ' Assembles the image template: the image followed by four hidden inputs, each separated
        ' by whitespace literals.
        Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl,System.Web.UI.IParserAccessor)
        
        ' The leading literal holds two line breaks, mirroring blank space in the markup before
        ' the image.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        ' Children end up at Controls indices 1 (Image1), 3 (hdnrpcscheme), 5 (hdnsccode), 7
        ' (hidbasedon) and 9 (hidExlimit), with a closing literal at 10.
        Dim dataitem As System.Web.UI.WebControls.Image = Me.__BuildControl__control58()
        __parser.AddParsedSubObject(dataitem)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem1 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control59()
        __parser.AddParsedSubObject(dataitem1)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control60()
        __parser.AddParsedSubObject(dataitem2)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem3 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control61()
        __parser.AddParsedSubObject(dataitem3)
        
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                        "))
        
        Dim dataitem4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControl__control62()
        __parser.AddParsedSubObject(dataitem4)
        
        ' The closing literal returns to the outer indentation.
        __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                                    "))
        
    End Sub
    
    '''<summary>
    '''__ExtractValues__control57 method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Function __ExtractValues__control57(ByVal __container As System.Web.UI.Control) As System.Collections.Specialized.IOrderedDictionary
        ' Collects this template's values for two-way binding. The keys are the same field names
        ' the DataBinding handlers read, so update parameters line up with the bound columns.
        ' OrderedDictionary keeps insertion order.
        Dim dataValues As System.Collections.Specialized.OrderedDictionary = New System.Collections.Specialized.OrderedDictionary()
        ' FindControl searches the given row container by ID and returns Nothing if the control is
        ' absent. CType leaves a Nothing as Nothing, but a control of another type under that ID
        ' would raise an InvalidCastException.
        Dim img As System.Web.UI.WebControls.Image = CType(__container.FindControl("Image1"),System.Web.UI.WebControls.Image)
        Dim hdnrpcscheme As System.Web.UI.HtmlControls.HtmlInputHidden = CType(__container.FindControl("hdnrpcscheme"),System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim hdnsccode As System.Web.UI.HtmlControls.HtmlInputHidden = CType(__container.FindControl("hdnsccode"),System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim hidbasedon As System.Web.UI.HtmlControls.HtmlInputHidden = CType(__container.FindControl("hidbasedon"),System.Web.UI.HtmlControls.HtmlInputHidden)
        Dim hidExlimit As System.Web.UI.HtmlControls.HtmlInputHidden = CType(__container.FindControl("hidExlimit"),System.Web.UI.HtmlControls.HtmlInputHidden)
        ' Each key is added only when its control was found. A missing control means its key is
        ' absent, not present with an empty value.
        If (Not (img) Is Nothing) Then
            ' ImageUrl is not posted by the browser, so this is the value the Image holds on the
            ' server at extraction time.
            dataValues("img") = img.ImageUrl
        End If
        If (Not (hdnrpcscheme) Is Nothing) Then
            ' Hidden input values here reflect the posted form data. A field the client cleared
            ' yields an empty string.
            dataValues("RPC_SCHEME") = hdnrpcscheme.Value
        End If
        If (Not (hdnsccode) Is Nothing) Then
            ' Key casing "Sc_Code" matches the Eval expression exactly.
            dataValues("Sc_Code") = hdnsccode.Value
        End If
        If (Not (hidbasedon) Is Nothing) Then
            ' Basedon is returned as the posted text. No conversion happens here.
            dataValues("Basedon") = hidbasedon.Value
        End If
        If (Not (hidExlimit) Is Nothing) Then
            ' When all five controls are found, the dictionary holds five entries, in the order
            ' img, RPC_SCHEME, Sc_Code, Basedon, ExcludeLimit.
            dataValues("ExcludeLimit") = hidExlimit.Value
        End If
        ' The result can be empty, with no keys, if none of the IDs exist in the container.
        Return dataValues
    End Function
    
    '''<summary>
    '''__BuildControl__control63 builder method.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub __BuildControl__control63(ByVal __ctrl As System.Web.UI.WebControls.TableItemStyle)
        ' Center-aligns whatever TableItemStyle is passed in. Unlike the right-aligning helpers,
        ' it sets no CssClass.
        __ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center
    End Sub
End Class
End Namespace
