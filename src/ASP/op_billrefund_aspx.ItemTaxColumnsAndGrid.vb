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
        ''' Header style for the Insured column, applied to its HeaderStyle by
        ''' __BuildControl__control56. The header cell ends up centred, and its class string is kept
        ''' exactly as given, trailing space included.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control64(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "Centeralign "
        End Sub

        ''' <summary>
        ''' Builds the Insured template column. Each row's content comes from
        ''' __BuildControl__control57, and __ExtractValues__control57 reads the values back. Pairing
        ''' both in one CompiledBindableTemplateBuilder is what lets the grid collect this column's
        ''' values during two-way binding.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control57), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control57))
            field.HeaderText = "Insured"
            ' This alignment is set before __BuildControl__control63 runs on the same ItemStyle,
            ' so any alignment or class that helper sets replaces it.
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            __BuildControl__control63(field.ItemStyle)
            __BuildControl__control64(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' Item style for the Tax Head column. It runs after the column's own CssClass assignment
        ''' and replaces it, so a row cell's class becomes "PaddingLeft TaxClass" rather than
        ''' "TaxClass".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control66(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "PaddingLeft TaxClass"
        End Sub

        ''' <summary>
        ''' Header style for the Tax Head column. It matches the item style, so the header and the
        ''' cells share the same left alignment and classes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control67(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.CssClass = "PaddingLeft TaxClass"
        End Sub

        ''' <summary>
        ''' Builds the Tax Head column, a plain bound column that renders each row's TaxDesc value
        ''' as text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "TaxDesc"
            field.HeaderText = "Tax Head"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            ' These class and alignment values are written first and then overwritten by the two
            ' helpers below. For example, ItemStyle.CssClass goes from "TaxClass" to "PaddingLeft
            ' TaxClass", so editing only these lines changes nothing visible.
            field.ItemStyle.CssClass = "TaxClass"
            field.HeaderStyle.CssClass = "TaxClass"
            __BuildControl__control66(field.ItemStyle)
            __BuildControl__control67(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' Builds the hidden input that carries the row's TaxDesc. Its ID must match the name
        ''' searched for in __ExtractValues__control69; otherwise that key silently drops out of the
        ''' extracted values.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            ' TemplateControl points at this page so that Me.Eval in the binding handler resolves
            ' against the page's current data item.
            hidden.TemplateControl = Me
            ' The type attribute is set through IAttributeAccessor, the same path markup
            ' attributes take, so it renders exactly as written.
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnItemTaxDesc"
            ' Value is filled only when the row is data-bound. After a postback without rebinding,
            ' the input holds whatever the browser posted back.
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control70
            Return hidden
        End Function

        ''' <summary>
        ''' Fills the hidden input during the row's data binding. BindingContainer is cast to
        ''' IDataItemContainer, so the control must sit inside a data-item container such as a grid
        ''' row, or the cast fails.
        ''' </summary>
        Public Sub __DataBinding__control70(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            ' With no current data item, Value is left as it was. Otherwise Eval reads TaxDesc
            ' from the item, and Convert.ToString turns a DBNull or Nothing into an empty string.
            If Me.Page.GetDataItem() IsNot Nothing Then
                ' Formatting uses the current culture, as in every handler below. A numeric field
                ' holding 12.5 would therefore render as "12,5" under a culture whose decimal
                ' separator is a comma.
                hidden.Value = Convert.ToString(Me.Eval("TaxDesc"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Hidden input for the row's TaxCode. It also carries a class equal to its ID, so it can
        ''' be found by class name. Of the ten hidden inputs in this column, only hdnItemTaxCode,
        ''' hdnItemTaxPerc, hdnTotTaxAmt, hdnTotTaxCh, hdnTotTaxCr and hdnTaxSplitPerc get such a
        ''' class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnItemTaxCode"
            CType(hidden, IAttributeAccessor).SetAttribute("class", "hdnItemTaxCode")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control71
            Return hidden
        End Function

        ''' <summary>
        ''' Binds TaxCode into its hidden input, with the same data-item check and culture
        ''' formatting as the TaxDesc handler.
        ''' </summary>
        Public Sub __DataBinding__control71(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("TaxCode"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Hidden input for the row's TaxPerc, the same value the visible Tax % column shows. It is
        ''' kept here as a string for the extract step.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnItemTaxPerc"
            CType(hidden, IAttributeAccessor).SetAttribute("class", "hdnItemTaxPerc")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control72
            Return hidden
        End Function

        Public Sub __DataBinding__control72(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("TaxPerc"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' The ID says TaxAmount, but the binding reads TotTaxAmount, and the extract step writes
        ''' the value back under TotTaxAmount too. Changing either the ID or the field name needs
        ''' the matching change in __ExtractValues__control69.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnItemTaxAmount"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control73
            Return hidden
        End Function

        ''' <summary>
        ''' Writes TotTaxAmount into hdnItemTaxAmount. A row without a current data item keeps its
        ''' earlier value.
        ''' </summary>
        Public Sub __DataBinding__control73(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("TotTaxAmount"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Hidden input for TotTaxAmountCash. No class attribute is set, so it can be reached by ID
        ''' only.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnItemTaxCash"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control74
            Return hidden
        End Function

        ''' <summary>
        ''' Writes TotTaxAmountCash into hdnItemTaxCash using the current culture.
        ''' </summary>
        Public Sub __DataBinding__control74(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("TotTaxAmountCash"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Hidden input for TotTaxAmountCredit, built the same way as the cash variant and likewise
        ''' without a class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnItemTaxCredit"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control75
            Return hidden
        End Function

        ''' <summary>
        ''' Writes TotTaxAmountCredit into hdnItemTaxCredit using the current culture.
        ''' </summary>
        Public Sub __DataBinding__control75(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("TotTaxAmountCredit"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Hidden input hdnTotTaxAmt, holding RefundTaxAmt, the field the visible Tax Amount column
        ''' also shows. It carries the class hdnTotTaxAmt.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control76() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnTotTaxAmt"
            CType(hidden, IAttributeAccessor).SetAttribute("class", "hdnTotTaxAmt")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control76
            Return hidden
        End Function

        ''' <summary>
        ''' The control ID says TotTaxAmt, but the value bound here is RefundTaxAmt.
        ''' </summary>
        Public Sub __DataBinding__control76(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("RefundTaxAmt"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Hidden input hdnTotTaxCh, bound to RefundTaxAmtCh and carrying the class hdnTotTaxCh.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control77() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnTotTaxCh"
            CType(hidden, IAttributeAccessor).SetAttribute("class", "hdnTotTaxCh")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control77
            Return hidden
        End Function

        Public Sub __DataBinding__control77(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("RefundTaxAmtCh"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Hidden input hdnTotTaxCr, bound to RefundTaxAmtCr and carrying the class hdnTotTaxCr.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnTotTaxCr"
            CType(hidden, IAttributeAccessor).SetAttribute("class", "hdnTotTaxCr")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control78
            Return hidden
        End Function

        Public Sub __DataBinding__control78(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("RefundTaxAmtCr"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Hidden input for TaxSplitPerc, the last of the ten fields in this column.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control79() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnTaxSplitPerc"
            CType(hidden, IAttributeAccessor).SetAttribute("class", "hdnTaxSplitPerc")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control79
            Return hidden
        End Function

        Public Sub __DataBinding__control79(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("TaxSplitPerc"), CultureInfo.CurrentCulture)
            End If
        End Sub

        ''' <summary>
        ''' Builds the contents of one cell of the hidden tax column, creating a fresh set of ten
        ''' hidden inputs each time the template is instantiated for a row. AddParsedSubObject
        ''' appends them in order, interleaved with whitespace literals so the rendered markup keeps
        ''' its indentation.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control69(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim taxDescHidden As HtmlInputHidden = __BuildControl__control70()
            parser.AddParsedSubObject(taxDescHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim taxCodeHidden As HtmlInputHidden = __BuildControl__control71()
            parser.AddParsedSubObject(taxCodeHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim taxPercHidden As HtmlInputHidden = __BuildControl__control72()
            parser.AddParsedSubObject(taxPercHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim taxAmountHidden As HtmlInputHidden = __BuildControl__control73()
            parser.AddParsedSubObject(taxAmountHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim taxCashHidden As HtmlInputHidden = __BuildControl__control74()
            parser.AddParsedSubObject(taxCashHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim taxCreditHidden As HtmlInputHidden = __BuildControl__control75()
            parser.AddParsedSubObject(taxCreditHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim totTaxAmtHidden As HtmlInputHidden = __BuildControl__control76()
            parser.AddParsedSubObject(totTaxAmtHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim totTaxChHidden As HtmlInputHidden = __BuildControl__control77()
            parser.AddParsedSubObject(totTaxChHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim totTaxCrHidden As HtmlInputHidden = __BuildControl__control78()
            parser.AddParsedSubObject(totTaxCrHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim taxSplitPercHidden As HtmlInputHidden = __BuildControl__control79()
            parser.AddParsedSubObject(taxSplitPercHidden)
            ' The closing literal uses a shorter indent, so the markup ends at the cell's own
            ' indentation level.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        End Sub

        ''' <summary>
        ''' Reads the ten hidden inputs back out of a row for two-way binding. Each is looked up by
        ''' ID within the given container, and a key is added only when the control is found. A
        ''' missing input therefore yields a dictionary without that key rather than a Nothing
        ''' entry.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Function __ExtractValues__control69(ByVal __container As Control) As IOrderedDictionary
            Dim taxDescHidden As HtmlInputHidden = CType(__container.FindControl("hdnItemTaxDesc"), HtmlInputHidden)
            Dim taxCodeHidden As HtmlInputHidden = CType(__container.FindControl("hdnItemTaxCode"), HtmlInputHidden)
            Dim taxPercHidden As HtmlInputHidden = CType(__container.FindControl("hdnItemTaxPerc"), HtmlInputHidden)
            Dim taxAmountHidden As HtmlInputHidden = CType(__container.FindControl("hdnItemTaxAmount"), HtmlInputHidden)
            Dim taxCashHidden As HtmlInputHidden = CType(__container.FindControl("hdnItemTaxCash"), HtmlInputHidden)
            Dim taxCreditHidden As HtmlInputHidden = CType(__container.FindControl("hdnItemTaxCredit"), HtmlInputHidden)
            Dim totTaxAmtHidden As HtmlInputHidden = CType(__container.FindControl("hdnTotTaxAmt"), HtmlInputHidden)
            Dim totTaxChHidden As HtmlInputHidden = CType(__container.FindControl("hdnTotTaxCh"), HtmlInputHidden)
            Dim totTaxCrHidden As HtmlInputHidden = CType(__container.FindControl("hdnTotTaxCr"), HtmlInputHidden)
            Dim taxSplitPercHidden As HtmlInputHidden = CType(__container.FindControl("hdnTaxSplitPerc"), HtmlInputHidden)
            ' OrderedDictionary keeps insertion order, so the keys come out in the order the
            ' inputs are built. The values are the raw string Values, with no conversion to
            ' numbers.
            Dim values As New OrderedDictionary()
            If taxDescHidden IsNot Nothing Then
                values("TaxDesc") = taxDescHidden.Value
            End If
            If taxCodeHidden IsNot Nothing Then
                values("TaxCode") = taxCodeHidden.Value
            End If
            If taxPercHidden IsNot Nothing Then
                values("TaxPerc") = taxPercHidden.Value
            End If
            If taxAmountHidden IsNot Nothing Then
                values("TotTaxAmount") = taxAmountHidden.Value
            End If
            If taxCashHidden IsNot Nothing Then
                values("TotTaxAmountCash") = taxCashHidden.Value
            End If
            If taxCreditHidden IsNot Nothing Then
                values("TotTaxAmountCredit") = taxCreditHidden.Value
            End If
            ' From here on, the key names follow the bound field, not the control ID.
            ' hdnTotTaxAmt, hdnTotTaxCh and hdnTotTaxCr map to RefundTaxAmt, RefundTaxAmtCh and
            ' RefundTaxAmtCr.
            If totTaxAmtHidden IsNot Nothing Then
                values("RefundTaxAmt") = totTaxAmtHidden.Value
            End If
            If totTaxChHidden IsNot Nothing Then
                values("RefundTaxAmtCh") = totTaxChHidden.Value
            End If
            If totTaxCrHidden IsNot Nothing Then
                values("RefundTaxAmtCr") = totTaxCrHidden.Value
            End If
            If taxSplitPercHidden IsNot Nothing Then
                values("TaxSplitPerc") = taxSplitPercHidden.Value
            End If
            Return values
        End Function

        ''' <summary>
        ''' Builds the column that holds only hidden inputs. The bindable template builder lets the
        ''' grid both create the inputs per row and extract their values back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control69), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control69))
            ' An empty HeaderText leaves the header cell blank, since the column renders nothing
            ' but whitespace around hidden inputs.
            field.HeaderText = ""
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            Return field
        End Function

        ''' <summary>
        ''' Item style for the Tax % column. It replaces the class set in the column builder, here
        ''' with the same "TaxClass" value, and right-aligns the cells.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control81(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.CssClass = "TaxClass"
        End Sub

        ''' <summary>
        ''' Header style for the Tax % column. Its "Aligntext TaxClass" replaces the plain
        ''' "TaxClass" set earlier in __BuildControl__control80.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control82(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.CssClass = "Aligntext TaxClass"
        End Sub

        ''' <summary>
        ''' Builds the Tax % column, bound to TaxPerc. The alignment and class written inline are
        ''' set before the two style helpers run, so the helpers' values are the ones that render.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control80() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "TaxPerc"
            field.HeaderText = "Tax %"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            field.ItemStyle.CssClass = "TaxClass"
            field.HeaderStyle.CssClass = "TaxClass"
            __BuildControl__control81(field.ItemStyle)
            __BuildControl__control82(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' Item style for the Tax Amount column: right-aligned with the single class TaxClass.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control84(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.CssClass = "TaxClass"
        End Sub

        ''' <summary>
        ''' Header style for the Tax Amount column. It overrides the header class set in
        ''' __BuildControl__control83 with "Aligntext TaxClass".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control85(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.CssClass = "Aligntext TaxClass"
        End Sub

        ''' <summary>
        ''' Builds the Tax Amount column. It shows RefundTaxAmt rather than TotTaxAmount, the same
        ''' field carried in the hidden input hdnTotTaxAmt.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control83() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "RefundTaxAmt"
            field.HeaderText = "Tax Amount"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            field.ItemStyle.CssClass = "TaxClass"
            field.HeaderStyle.CssClass = "TaxClass"
            __BuildControl__control84(field.ItemStyle)
            __BuildControl__control85(field.HeaderStyle)
            Return field
        End Function

        ''' <summary>
        ''' Fills the grid's column collection in display order with 17 columns, each built by its
        ''' own helper. Zero-based, Insured is 12, Tax Head 13, the hidden tax column 14, Tax % 15
        ''' and Tax Amount 16. Inserting or moving an entry shifts the position of every column
        ''' after it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As DataControlFieldCollection)
            Dim serialColumn As TemplateField = __BuildControl__control5()
            __ctrl.Add(serialColumn)
            Dim descriptionColumn As BoundField = __BuildControl__control12()
            __ctrl.Add(descriptionColumn)
            Dim doctorColumn As BoundField = __BuildControl__control15()
            __ctrl.Add(doctorColumn)
            Dim totalAmountColumn As TemplateField = __BuildControl__control18()
            __ctrl.Add(totalAmountColumn)
            Dim refundAmountColumn As TemplateField = __BuildControl__control23()
            __ctrl.Add(refundAmountColumn)
            Dim discountPercentColumn As BoundField = __BuildControl__control35()
            __ctrl.Add(discountPercentColumn)
            Dim discountColumn As BoundField = __BuildControl__control38()
            __ctrl.Add(discountColumn)
            Dim netAmountColumn As BoundField = __BuildControl__control41()
            __ctrl.Add(netAmountColumn)
            Dim deductPercentColumn As BoundField = __BuildControl__control44()
            __ctrl.Add(deductPercentColumn)
            Dim deductColumn As BoundField = __BuildControl__control47()
            __ctrl.Add(deductColumn)
            Dim coPayPercentColumn As BoundField = __BuildControl__control50()
            __ctrl.Add(coPayPercentColumn)
            Dim coPaymentColumn As BoundField = __BuildControl__control53()
            __ctrl.Add(coPaymentColumn)
            Dim insuredColumn As TemplateField = __BuildControl__control56()
            __ctrl.Add(insuredColumn)
            Dim taxHeadColumn As BoundField = __BuildControl__control65()
            __ctrl.Add(taxHeadColumn)
            Dim taxHiddenColumn As TemplateField = __BuildControl__control68()
            __ctrl.Add(taxHiddenColumn)
            Dim taxPercColumn As BoundField = __BuildControl__control80()
            __ctrl.Add(taxPercColumn)
            Dim taxAmountColumn As BoundField = __BuildControl__control83()
            __ctrl.Add(taxAmountColumn)
        End Sub

        ''' <summary>
        ''' Builds gvBillRefund and stores it in the page field before configuring it, so page code
        ''' works on the same instance that renders.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlgvBillRefund() As GridView
            Dim grid As GridView = New GridView()
            gvBillRefund = grid
            grid.TemplateControl = Me
            ' The skin is applied before the explicit properties below, so those properties
            ' override any skin values.
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "gvBillRefund"
            grid.CssClass = "CommonTable dataTable"
            grid.AllowSorting = True
            ' With AutoGenerateColumns off, only the 17 columns from __BuildControl__control4
            ' render, whatever fields the data source holds.
            grid.AutoGenerateColumns = False
            ' 100.0R is a Double literal, so the grid spans the full width of its container.
            grid.Width = New Unit(100.0R, UnitType.Percentage)
            grid.CellPadding = 0
            grid.CellSpacing = 0
            grid.GridLines = GridLines.None
            __BuildControl__control4(grid.Columns)
            ' gvBillRefund_PreRender runs after postback events and before rendering, so it sees
            ' the grid after any rebinding done in event handlers.
            AddHandler grid.PreRender, AddressOf gvBillRefund_PreRender
            Return grid
        End Function

        ''' <summary>
        ''' Builds the literal that prints the row number. DataBoundLiteralControl(2, 1) holds two
        ''' static strings and one bound slot and renders them as static 0, bound 0, static 1, so
        ''' the number appears between the two whitespace runs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control89() As DataBoundLiteralControl
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                        " & vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control89
            Return literal
        End Function

        ''' <summary>
        ''' Sets the bound slot to the row's DataItemIndex plus one, turning the zero-based index
        ''' into a count from 1. For example, the third item, index 2, shows "3".
        ''' </summary>
        Public Sub __DataBind__control89(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' The binding container must implement IDataItemContainer; outside a data-bound row
            ' this cast fails.
            container = CType(literal.BindingContainer, IDataItemContainer)
            literal.SetDataBoundString(0, Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Hidden input hdnrpccnt, carrying rpc_cnt both as its value and as a data-rpccnt
        ''' attribute.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control90() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            hidden.ID = "hdnrpccnt"
            CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control90
            Return hidden
        End Function

        Public Sub __DataBinding__control90(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As IDataItemContainer
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, IDataItemContainer)
            ' Value is set only when a data item exists. The data-rpccnt attribute on the
            ' following line is written on every binding, with Eval evaluated each time.
            If Me.Page.GetDataItem() IsNot Nothing Then
                hidden.Value = Convert.ToString(Me.Eval("rpc_cnt"), CultureInfo.CurrentCulture)
            End If
            CType(hidden, IAttributeAccessor).SetAttribute("data-rpccnt", Convert.ToString(Me.Eval("rpc_cnt"), CultureInfo.CurrentCulture))
        End Sub
    End Class
End Namespace
