Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class op_billrefund_aspx
    Inherits Global.OP_BillRefund

    ''' <summary>
    ''' Builds the card number box for the payment popup and stores it in the cardnoPOP field before
    ''' returning it, so page code can reach the control once the popup template has been
    ''' instantiated. TemplateControl ties it to this page. The box starts disabled. The onkeypress
    ''' handler returns the result of the client NumbersOnly function, and a false result cancels
    ''' the keystroke.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlcardnoPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        cardnoPOP = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "cardnoPOP"
        ' Browsers leave disabled inputs out of a form post, so this box sends no value back while
        ' it stays disabled. Client script has to enable it first.
        ctrl.Disabled = True
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        Return ctrl
    End Function

    ''' <summary>
    ''' Read-only total box for the popup. It is disabled from the start, so a form post carries no
    ''' value for it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxttotalsettle() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txttotalsettle = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txttotalsettle"
        ctrl.Disabled = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Cheque or DD number box. MaxLength renders a maxlength attribute of 20, so the browser stops
    ''' typing after 20 characters. Keystrokes go through the same NumbersOnly filter as the card
    ''' number.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtchqnoPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtchqnoPOP = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtchqnoPOP"
        ctrl.MaxLength = 20
        ctrl.Disabled = True
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        ' Adds the Mandatory class, which styling or client script can select on. The leading
        ' space in the value is kept as written.
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", " Mandatory")
        Return ctrl
    End Function

    ''' <summary>
    ''' Name box for the payment row. Like the other popup inputs, it starts disabled.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtcardnmPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtcardnmPOP = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcardnmPOP"
        ctrl.Disabled = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Renders a label element instead of a span. The text "Return Amount" is its only child, and
    ''' it is added through the parser interface like any other parsed content.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblretnamt() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblretnamt = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblretnamt"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Return Amount"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Return amount display box. It starts disabled, so it is not posted back unless script
    ''' enables it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtreturnamt() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtreturnamt = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtreturnamt"
        ctrl.Disabled = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Cheque date box. On focus it opens the client NewCal picker with the element id and the
    ''' ddmmyyyy format. The id string in the handler has to match ctrl.ID, so renaming one means
    ''' renaming the other.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtchqdatePOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtchqdatePOP = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtchqdatePOP"
        ctrl.Disabled = True
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", " Mandatory")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onfocus", "javascript:NewCal('txtchqdatePOP','ddmmyyyy')")
        Return ctrl
    End Function

    ''' <summary>
    ''' Expiry date box. It uses the same NewCal picker as the cheque date, keyed by its own id
    ''' string.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtexpdatePOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtexpdatePOP = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtexpdatePOP"
        ctrl.Disabled = True
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onfocus", "javascript:NewCal('txtexpdatePOP','ddmmyyyy')")
        Return ctrl
    End Function

    ''' <summary>
    ''' Account number box. It starts disabled and has no length or key filter.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtaccnoPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtaccnoPOP = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtaccnoPOP"
        ctrl.Disabled = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Authorisation code box. It starts disabled and has no length or key filter.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtauthcodePOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtauthcodePOP = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtauthcodePOP"
        ctrl.Disabled = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Bank name box, limited by the browser to 30 characters. It shares a table cell with ddlBank,
    ''' separated only by whitespace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtbanknmPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtbanknmPOP = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtbanknmPOP"
        ctrl.Disabled = True
        ctrl.MaxLength = 30
        Return ctrl
    End Function

    ''' <summary>
    ''' Bank drop-down. ApplyStyleSheetSkin runs before the explicit settings, so the class and the
    ''' width set below take precedence over any skin values.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlddlBank() As DropDownList
        Dim ctrl As New DropDownList()
        ddlBank = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlBank"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", " Mandatory")
        ' Width is 100 percent of the containing cell, not a fixed pixel size.
        Dim unitWidth As New Unit(100.0R, UnitType.Percentage)
        ctrl.Width = unitWidth
        Return ctrl
    End Function

    ''' <summary>
    ''' Swiping machine drop-down. It is disabled through a raw attribute instead of the Enabled
    ''' property. A disabled select is also left out of a form post, so script has to remove the
    ''' attribute before its value can be posted.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlddlSwipe() As DropDownList
        Dim ctrl As New DropDownList()
        ddlSwipe = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlSwipe"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatoryinpage ds")
        Dim unitWidth As New Unit(100.0R, UnitType.Percentage)
        ctrl.Width = unitWidth
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("disabled", "disabled")
        Return ctrl
    End Function

    ''' <summary>
    ''' OK button for the payment popup. Type button means a click does not submit the form, so any
    ''' action comes from client script bound to btnok.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnok() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnok = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnok"
        ctrl.Value = "OK"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton AddButton")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field with no initial value. Whatever client script writes into it travels with the
    ''' next form post.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhidBalanceAvailable() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidBalanceAvailable = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidBalanceAvailable"
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the content container of popupdate whenever that template is instantiated. Each
    ''' AddParsedSubObject call appends a child in order, and that order is the rendered order. The
    ''' literal strings open and close table cells and rows around the inputs, so a new control must
    ''' go between two literals that leave a cell open. Otherwise the table markup breaks.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control142(container As Control)
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Patient Payable :" & vbCrLf & "                "))
        Dim txtpatpayPOPControl As HtmlInputText = __BuildControltxtpatpayPOP()
        parser.AddParsedSubObject(txtpatpayPOPControl)
        ' Inserts a block of static markup taken from the page's resource data by offset and
        ' length, in place of an inline string.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5171, 534, True))
        Dim txtcashPOPControl As HtmlInputText = __BuildControltxtcashPOP()
        parser.AddParsedSubObject(txtcashPOPControl)
        ' Closes the cash cell, emits an empty label cell, and opens the cell that holds the
        ' cheque box.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim txtcheqPOPControl As HtmlInputText = __BuildControltxtcheqPOP()
        parser.AddParsedSubObject(txtcheqPOPControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim txtcreditPOPControl As HtmlInputText = __BuildControltxtcreditPOP()
        parser.AddParsedSubObject(txtcreditPOPControl)
        ' Another resource-based markup block; it sits between the credit and cash-settle inputs.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5705, 306, True))
        Dim txtcashsettleControl As HtmlInputText = __BuildControltxtcashsettle()
        parser.AddParsedSubObject(txtcashsettleControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Bank Payment" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim ddlBankpymtControl As DropDownList = __BuildControlddlBankpymt()
        parser.AddParsedSubObject(ddlBankpymtControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Card No." & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim cardnoPOPControl As HtmlInputText = __BuildControlcardnoPOP()
        parser.AddParsedSubObject(cardnoPOPControl)
        ' Resource-based markup placed between the card number and the total settle box.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6011, 308, True))
        Dim txttotalsettleControl As HtmlInputText = __BuildControltxttotalsettle()
        parser.AddParsedSubObject(txttotalsettleControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Cheque/DD No." & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim txtchqnoPOPControl As HtmlInputText = __BuildControltxtchqnoPOP()
        parser.AddParsedSubObject(txtchqnoPOPControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Name" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim txtcardnmPOPControl As HtmlInputText = __BuildControltxtcardnmPOP()
        parser.AddParsedSubObject(txtcardnmPOPControl)
        ' Ends the current table row and starts a new one whose first cell holds the Return Amount
        ' label.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim lblretnamtControl As HtmlGenericControl = __BuildControllblretnamt()
        parser.AddParsedSubObject(lblretnamtControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim txtreturnamtControl As HtmlInputText = __BuildControltxtreturnamt()
        parser.AddParsedSubObject(txtreturnamtControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Date" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim txtchqdatePOPControl As HtmlInputText = __BuildControltxtchqdatePOP()
        parser.AddParsedSubObject(txtchqdatePOPControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Expiry Date" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim txtexpdatePOPControl As HtmlInputText = __BuildControltxtexpdatePOP()
        parser.AddParsedSubObject(txtexpdatePOPControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6319, 379, True))
        Dim txtaccnoPOPControl As HtmlInputText = __BuildControltxtaccnoPOP()
        parser.AddParsedSubObject(txtaccnoPOPControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Auth. Code" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim txtauthcodePOPControl As HtmlInputText = __BuildControltxtauthcodePOP()
        parser.AddParsedSubObject(txtauthcodePOPControl)
        ' Resource-based markup that leads into the cell shared by the bank name box and the bank
        ' drop-down.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6698, 368, True))
        Dim txtbanknmPOPControl As HtmlInputText = __BuildControltxtbanknmPOP()
        parser.AddParsedSubObject(txtbanknmPOPControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Dim ddlBankControl As DropDownList = __BuildControlddlBank()
        parser.AddParsedSubObject(ddlBankControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                Swiping Machine" & vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        Dim ddlSwipeControl As DropDownList = __BuildControlddlSwipe()
        parser.AddParsedSubObject(ddlSwipeControl)
        ' Closes the body and the table of the popup, then opens a centred div with a top margin
        ' for the OK button.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </tbody>" & vbCrLf & "                </table>" & vbCrLf & "                <div align=""center"" style=""margin-top: 10px;"">" & vbCrLf & "                    "))
        Dim btnokControl As HtmlInputButton = __BuildControlbtnok()
        parser.AddParsedSubObject(btnokControl)
        ' The iframe with id iFramePrintData sits inside a div with display none, so it takes no
        ' space on screen but stays reachable by its id.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div style=""display: none;"">" & vbCrLf & "                    <iframe id=""iFramePrintData""></iframe>" & vbCrLf & "                </div>" & vbCrLf & "                "))
        Dim hidBalanceAvailableControl As HtmlInputHidden = __BuildControlhidBalanceAvailable()
        parser.AddParsedSubObject(hidBalanceAvailableControl)
        ' The trailing whitespace literal ends the template. The hidden balance field is the last
        ' child of the panel content.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
    End Sub

    ''' <summary>
    ''' Creates the payment popup's update panel and keeps it in popupdate. The content is not built
    ''' here. ContentTemplate wraps __BuildControl__control142, and the panel calls it when it
    ''' instantiates the template. The popup fields such as cardnoPOP stay Nothing until then.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlpopupdate() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        popupdate = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control142))
        ctrl.ID = "popupdate"
        Return ctrl
    End Function

    ''' <summary>
    ''' Refund preview button. It has no TemplateControl assignment, unlike the popup inputs, and
    ''' type button keeps it from submitting the form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnRefund() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnRefund = ctrl
        ctrl.ID = "btnRefund"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = "Preview"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 0px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Reprint button with the same "Preview" caption as btnRefund. Users tell the two apart only
    ''' by the row label that follows the refund button.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnReprint() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnReprint = ctrl
        ctrl.ID = "btnReprint"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = "Preview"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 0px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' From-date box for the bill search. It is empty when built; the render script fills it with
    ''' the date ten days before today.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtfdate() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtfdate = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtfdate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "datefortxt")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "margin-right: 10px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' To-date box for the bill search. The render script sets it to today's date.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxttdate() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txttdate = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txttdate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "datefortxt")
        Return ctrl
    End Function

    ''' <summary>
    ''' Search button. "[Alt+R]" is only part of the caption, since no accesskey attribute is set
    ''' here.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlSearchbillBtn() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        SearchbillBtn = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; margin-left: 5px; margin-top: 0px")
        ctrl.ID = "SearchbillBtn"
        ctrl.Value = "Search [Alt+R]"
        Return ctrl
    End Function

    ''' <summary>
    ''' Clear button. As with search, the Alt shortcut appears only in the caption text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnClearSearch() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnClearSearch = ctrl
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; margin-left: 5px; margin-top: 0px")
        ctrl.ID = "btnClearSearch"
        ctrl.Value = "Clear [Alt+C]"
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the page form and keeps it in form1. The children are appended in order: script
    ''' manager, update progress, main update panel, reason box, authority drop-down, payment popup
    ''' panel, refund and reprint buttons, the search date range, and the search and clear buttons.
    ''' Static markup fills the gaps between them. The script manager comes first, before any update
    ''' panel in the form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim ctrl As New HtmlForm()
        form1 = ctrl
        ctrl.ID = "form1"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Dim scriptManagerControl As ScriptManager = __BuildControlScriptManager1()
        parser.AddParsedSubObject(scriptManagerControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Dim updateProgressControl As UpdateProgress = __BuildControlupdateProgress1()
        parser.AddParsedSubObject(updateProgressControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Dim updatePanelControl As UpdatePanel = __BuildControlUpdatePanel1()
        parser.AddParsedSubObject(updatePanelControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7066, 248, True))
        Dim txtreasonControl As TextBox = __BuildControltxtreason()
        parser.AddParsedSubObject(txtreasonControl)
        ' Closes the reason cell and row, then opens the Authority row whose second cell holds the
        ' drop-down.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "            <tr>" & vbCrLf & "                <td width=""20%"">" & vbCrLf & "                    Authority" & vbCrLf & "                </td>" & vbCrLf & "                <td>" & vbCrLf & "                    "))
        Dim ddlAuthorityControl As DropDownList = __BuildControlDdlAuthority()
        parser.AddParsedSubObject(ddlAuthorityControl)
        ' Closes the table and its div, then opens the div with id divpaymode and title "Payment
        ' Mode" that wraps the popup update panel.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "    </div>" & vbCrLf & "    " & vbCrLf & "    <div title=""Payment Mode"" id=""divpaymode"">" & vbCrLf & "        "))
        Dim popupdateControl As UpdatePanel = __BuildControlpopupdate()
        parser.AddParsedSubObject(popupdateControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7314, 242, True))
        Dim btnRefundControl As HtmlInputButton = __BuildControlbtnRefund()
        parser.AddParsedSubObject(btnRefundControl)
        ' Closes the refund preview cell and opens the row labelled for reprinting a bill with its
        ' balance amount.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & "                </tr>" & vbCrLf & "                <tr>" & vbCrLf & "                    <td>" & vbCrLf & "                        Reprint bill with Balance Amount" & vbCrLf & "                    </td>" & vbCrLf & "                    <td>" & vbCrLf & "                        "))
        Dim btnReprintControl As HtmlInputButton = __BuildControlbtnReprint()
        parser.AddParsedSubObject(btnReprintControl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7556, 189, True))
        Dim txtfdateControl As HtmlInputText = __BuildControltxtfdate()
        parser.AddParsedSubObject(txtfdateControl)
        ' Plain text "To" between the from-date and to-date boxes.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            To" & vbCrLf & "            "))
        Dim txttdateControl As HtmlInputText = __BuildControltxttdate()
        parser.AddParsedSubObject(txttdateControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim searchbillBtnControl As HtmlInputButton = __BuildControlSearchbillBtn()
        parser.AddParsedSubObject(searchbillBtnControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim btnClearSearchControl As HtmlInputButton = __BuildControlbtnClearSearch()
        parser.AddParsedSubObject(btnClearSearchControl)
        ' The closing resource-based markup ends the form's content after the clear button.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7745, 285, True))
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the page's control tree. The title is set to empty, and InitializeCulture runs before
    ''' any control is created. The form is the only child added through the parser. The page then
    ''' gets a render delegate, so it renders through __Render__control1 instead of rendering its
    ''' children directly.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(pageControl As op_billrefund_aspx)
        pageControl.Title = ""
        InitializeCulture()
        Dim formControl As HtmlForm = __BuildControlform1()
        Dim parser As IParserAccessor = pageControl
        parser.AddParsedSubObject(formControl)
        ' From here on the page renders only what __Render__control1 writes. That method has to
        ' render the form itself, or the form would not appear.
        pageControl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the whole page around the form. Static resource chunks alternate with values inserted
    ''' into the embedded script: client ids, query values, session values and today's date. Each
    ''' insertion lands between quotes that the chunks before and after it open and close. Changing
    ''' the order of writes, or dropping one, leaves a string literal unbalanced in the page script.
    ''' </summary>
    Private Sub __Render__control1(writer As HtmlTextWriter, parameterContainer As Control)
        Me.WriteUTF8ResourceString(writer, 8030, 3841, False)
        ' The button's ClientID is written in place of a fixed id, so the script refers to
        ' whatever id the control actually renders with.
        writer.Write(setsearchvalueBtn.ClientID)
        Me.WriteUTF8ResourceString(writer, 11871, 307, True)
        ' Request(...) searches the query string, form, cookies and server variables in turn.
        ' JavaScriptStringEncode escapes quotes and backslashes, so the value stays inside the
        ' quoted literal the script compares with '1'.
        writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("refflag")))
        ' When refflag equals 1, the script sets the src of the parent window's CallingPageDiv to
        ' ConsolidateRefund.aspx. It passes opno and opddate taken from hidden fields, then opens
        ' a quote that the next write fills with reftype.
        writer.Write("' == '1') {" & vbCrLf & "                            window.parent.$(""#CallingPageDiv"").attr('src', ""../OP/ConsolidateRefund.aspx?from=OPRef&opno="" + $(""#hdnopno"").val() + ""&opddate="" + $(""#hdnopddate"").val() + ""&reftype="" + '")
        ' The reftype value closes out the URL started on the previous write; the resource chunk
        ' that follows supplies the closing quote.
        writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("reftype")))
        Me.WriteUTF8ResourceString(writer, 12178, 235, True)
        writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("reftype")))
        Me.WriteUTF8ResourceString(writer, 12413, 1301, True)
        ' Session values are written without encoding. TextWriter.Write with a Nothing object
        ' writes nothing, so a missing HoCode leaves an empty string in the script.
        writer.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(writer, 13714, 112, True)
        ' From date = today minus ten days. The format dd/MM/yyyy with the invariant culture keeps
        ' slashes as separators whatever the server culture. On the 3rd of a month the result
        ' falls in the previous month, because AddDays crosses month and year boundaries.
        writer.Write(DateTime.Now.AddDays(-10.0R).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture))
        writer.Write("';" & vbCrLf & "                var sTodate='")
        writer.Write(DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture))
        ' The script copies both dates into txtfdate and txttdate, then starts the list request
        ' URL for OPAjaxRequest.aspx with ReqType OP_BillingRefundList. The next write supplies
        ' MhCode.
        writer.Write("';" & vbCrLf & "                $('#txtfdate').val(sFromdate);" & vbCrLf & "                 $('#txttdate').val(sTodate);" & vbCrLf & "                sUrl = 'OPAjaxRequest.aspx?ReqType=OP_BillingRefundList&MhCode=")
        writer.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(writer, 13826, 232, True)
        writer.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(writer, 14058, 146, True)
        ' The rpcslno query value is written twice into separate script positions, each time
        ' escaped the same way.
        writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("rpcslno")))
        Me.WriteUTF8ResourceString(writer, 14204, 167, True)
        writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("rpcslno")))
        Me.WriteUTF8ResourceString(writer, 14371, 8501, True)
        writer.Write(Session("BLCode"))
        ' Each push appends one positional value to refundrecptmast, and the trailing comments
        ' name the field each slot holds. Reordering the pushes changes which slot every later
        ' value lands in.
        writer.Write("'); //BL_CODE" & vbCrLf & "            refundrecptmast.push($('#ddlRefundType option:selected').val()); //RFC_CACR" & vbCrLf & "            refundrecptmast.push($(""#hdnrpcslno"").val()); //RPC_SLNO" & vbCrLf & "            refundrecptmast.push('")
        ' The counter taken from the session fills the quote opened at the end of the previous
        ' literal.
        writer.Write(Session("OpCounter"))
        Me.WriteUTF8ResourceString(writer, 22872, 426, True)
        writer.Write(Session("UserCode"))
        Me.WriteUTF8ResourceString(writer, 23298, 1587, True)
        writer.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(writer, 24885, 210, True)
        writer.Write(Session("UserCode"))
        Me.WriteUTF8ResourceString(writer, 25095, 2219, True)
        writer.Write(Session("UserCode"))
        Me.WriteUTF8ResourceString(writer, 27314, 214, True)
        writer.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(writer, 27528, 2672, True)
        writer.Write(Session("UserCode"))
        Me.WriteUTF8ResourceString(writer, 30200, 695, True)
        writer.Write(Session("UserCode"))
        ' The applog array is filled the same positional way. The user code appears both as
        ' US_CODE and as CREATED_US_CODE, and the reason is read from the hdnreason hidden field.
        writer.Write("'); //US_CODE" & vbCrLf & "            applog.push($(""#hdnreason"").val()); //APC_REASON" & vbCrLf & "            applog.push('")
        writer.Write(Session("UserCode"))
        writer.Write("'); //CREATED_US_CODE" & vbCrLf & "            applog.push('")
        writer.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(writer, 30895, 2177, True)
        ' Controls(0) is the form, because __BuildControlTree adds no other child to the page.
        ' Rendering it here places the form inside the surrounding static markup.
        parameterContainer.Controls(0).RenderControl(writer)
        ' Closes body and html after the form, ending the response markup.
        writer.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf & vbCrLf)
    End Sub
End Class
End Namespace
