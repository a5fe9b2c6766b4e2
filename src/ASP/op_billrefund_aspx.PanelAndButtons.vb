Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class op_billrefund_aspx
    Inherits Global.OP_BillRefund

    ''' <summary>
    ''' Builds the Delete button and stores it in the btndelete field. It starts disabled, so it
    ''' renders with the disabled attribute and cannot post back until server code sets Enabled to
    ''' True on a later request.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtndelete() As Button
        Dim ctrl As New Button()
        btndelete = ctrl
        ctrl.TemplateControl = Me
        ' ApplyStyleSheetSkin runs first, so every property set below overrides whatever the
        ' page's skin supplies.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btndelete"
        ctrl.CssClass = "NewButton enable"
        ' The access key and the "[Alt+L]" in the caption are set separately. Changing one without
        ' the other leaves the caption describing a different key.
        ctrl.AccessKey = "L"
        ctrl.Text = " Delete [Alt+L]"
        ctrl.ToolTip = "Delete"
        ' The inline size goes in as a raw attribute rather than through the Width and Height
        ' properties.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px; height: 30px;")
        ctrl.Enabled = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the Print button as a plain HTML input of type button. It renders with display: none,
    ''' so it stays invisible until script or server code changes its style; no server handler is
    ''' attached here.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlPrintBtn() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        PrintBtn = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "PrintBtn"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = " Print [Alt+P]"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton enable")
        ' HtmlInputButton has no AccessKey property, so the key is written as a raw accesskey
        ' attribute, matching the "[Alt+P]" caption.
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "P")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100px; height: 30px; display: none")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the Save button, a submit button that posts the whole form. Its "todisable" class
    ''' sets it apart from the "enable" class on Delete and Print.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtSave() As Button
        Dim ctrl As New Button()
        btSave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btSave"
        ctrl.CssClass = "NewButton todisable"
        ctrl.Text = " Save [Alt+S]"
        ctrl.ToolTip = "Save [Alt+S]"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px; height: 30px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the hidden button btnadvsav. The AsyncPostBackTrigger in __BuildControl__control139
    ''' names this ID, so a ServerClick on it refreshes UpdatePanel1 by partial postback. Renaming
    ''' it here requires the same change in the trigger.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnadvsav() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnadvsav = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btnadvsav"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = "button"
        ' display: none hides the button, so a user cannot see or click it directly.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the Close button. UseSubmitBehavior False renders it as type="button" with a
    ''' __doPostBack call, so pressing Enter in a form field does not trigger it, while a click
    ''' still posts back.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCloseButton() As Button
        Dim ctrl As New Button()
        CloseButton = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CloseButton"
        ctrl.CssClass = "NewButton"
        ctrl.AccessKey = "O"
        ctrl.Text = " Close [Alt+O]"
        ctrl.ToolTip = "Close"
        ' Width comes from the raw style attribute while height uses the Height property; both end
        ' up in the rendered style.
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px")
        ctrl.Height = New Unit(30.0, UnitType.Pixel)
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the hidden btSearch input. No Value is set, so it renders without a caption, and
    ''' display: none keeps it out of view.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtSearch() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btSearch = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btSearch"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; height: 30px;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the contents of UpdatePanel1's template. Each control is appended through
    ''' AddParsedSubObject in rendering order, interleaved with static markup, so the order of calls
    ''' here is the order of the rendered page. Each helper also stores its control in the matching
    ''' page field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control3(ByVal container As Control)
        Dim parser As IParserAccessor = container
        ' Opens the SummaryDiv wrapper that the final literal of this method closes. The literals
        ' and resource spans between them must keep the div and table tags balanced.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            <div id=""SummaryDiv"" class=""LGBorder"" style=""width: 100%; box-sizing: border-box;" & vbCrLf & "                padding: 3px; overflow: auto; height: auto; margin-top: 35px;"">" & vbCrLf & "                "))
        Dim setsearchvalueBtnCtrl As Button = __BuildControlsetsearchvalueBtn()
        parser.AddParsedSubObject(setsearchvalueBtnCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                "))
        Dim hdnTaxonNetCtrl As HtmlInputHidden = __BuildControlhdnTaxonNet()
        parser.AddParsedSubObject(hdnTaxonNetCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hdnTaxModeCtrl As HtmlInputHidden = __BuildControlhdnTaxMode()
        parser.AddParsedSubObject(hdnTaxModeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hdnUserShiftCtrl As HtmlInputHidden = __BuildControlhdnUserShift()
        parser.AddParsedSubObject(hdnUserShiftCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                " & vbCrLf & "                "))
        Dim hdnTaxRqdCtrl As HtmlInputHidden = __BuildControlhdnTaxRqd()
        parser.AddParsedSubObject(hdnTaxRqdCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hdnAmountPendingCtrl As HtmlInputHidden = __BuildControlhdnAmountPending()
        parser.AddParsedSubObject(hdnAmountPendingCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                " & vbCrLf & "                "))
        Dim hdnTaxTotalCtrl As HtmlInputHidden = __BuildControlhdnTaxTotal()
        parser.AddParsedSubObject(hdnTaxTotalCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hdnTaxTotalCashCtrl As HtmlInputHidden = __BuildControlhdnTaxTotalCash()
        parser.AddParsedSubObject(hdnTaxTotalCashCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim hdnTaxTotalCreditCtrl As HtmlInputHidden = __BuildControlhdnTaxTotalCredit()
        parser.AddParsedSubObject(hdnTaxTotalCreditCtrl)
        ' CreateResourceBasedLiteralControl emits a span of the page's static markup given by an
        ' offset and a length. The spans run back to back: this one covers 0 to 693, and the next
        ' starts at 693 and covers 174 characters, ending at 867 where the one after begins.
        ' Changing one span's length shifts the offset of every later span.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 693, True))
        Dim txtbillserCtrl As HtmlInputText = __BuildControltxtbillser()
        parser.AddParsedSubObject(txtbillserCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim ddlBillSerialCtrl As DropDownList = __BuildControlddlBillSerial()
        parser.AddParsedSubObject(ddlBillSerialCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(693, 174, True))
        Dim txtPatientIDCtrl As HtmlInputText = __BuildControltxtPatientID()
        parser.AddParsedSubObject(txtPatientIDCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnvscslnoCtrl As HtmlInputHidden = __BuildControlhdnvscslno()
        parser.AddParsedSubObject(hdnvscslnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdninsslnoCtrl As HtmlInputHidden = __BuildControlhdninsslno()
        parser.AddParsedSubObject(hdninsslnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hidCountCtrl As HtmlInputHidden = __BuildControlhidCount()
        parser.AddParsedSubObject(hidCountCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hidPtpayonlyCtrl As HtmlInputHidden = __BuildControlhidPtpayonly()
        parser.AddParsedSubObject(hidPtpayonlyCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnactcreditCtrl As HtmlInputHidden = __BuildControlhdnactcredit()
        parser.AddParsedSubObject(hdnactcreditCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnFinYearCtrl As HtmlInputHidden = __BuildControlhdnFinYear()
        parser.AddParsedSubObject(hdnFinYearCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnopcslnoCtrl As HtmlInputHidden = __BuildControlhdnopcslno()
        parser.AddParsedSubObject(hdnopcslnoCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(867, 219, True))
        Dim ddlBillCtrl As DropDownList = __BuildControlddlBill()
        parser.AddParsedSubObject(ddlBillCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1086, 167, True))
        Dim txtBillCtrl As TextBox = __BuildControltxtBill()
        parser.AddParsedSubObject(txtBillCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnrpnoCtrl As HtmlInputHidden = __BuildControlhdnrpno()
        parser.AddParsedSubObject(hdnrpnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnrpcslnoCtrl As HtmlInputHidden = __BuildControlhdnrpcslno()
        parser.AddParsedSubObject(hdnrpcslnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnrfcslnoCtrl As HtmlInputHidden = __BuildControlhdnrfcslno()
        parser.AddParsedSubObject(hdnrfcslnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnfromCtrl As HtmlInputHidden = __BuildControlhdnfrom()
        parser.AddParsedSubObject(hdnfromCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnopnoCtrl As HtmlInputHidden = __BuildControlhdnopno()
        parser.AddParsedSubObject(hdnopnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnopddateCtrl As HtmlInputHidden = __BuildControlhdnopddate()
        parser.AddParsedSubObject(hdnopddateCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnoptypeCtrl As HtmlInputHidden = __BuildControlhdnoptype()
        parser.AddParsedSubObject(hdnoptypeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnblcodeCtrl As HtmlInputHidden = __BuildControlhdnblcode()
        parser.AddParsedSubObject(hdnblcodeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnopccashcollectCtrl As HtmlInputHidden = __BuildControlhdnopccashcollect()
        parser.AddParsedSubObject(hdnopccashcollectCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdndecimalCtrl As HtmlInputHidden = __BuildControlhdndecimal()
        parser.AddParsedSubObject(hdndecimalCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnrfccancelCtrl As HtmlInputHidden = __BuildControlhdnrfccancel()
        parser.AddParsedSubObject(hdnrfccancelCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnapcbeforeCtrl As HtmlInputHidden = __BuildControlhdnapcbefore()
        parser.AddParsedSubObject(hdnapcbeforeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnreasonCtrl As HtmlInputHidden = __BuildControlhdnreason()
        parser.AddParsedSubObject(hdnreasonCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnauthcodeCtrl As HtmlInputHidden = __BuildControlhdnauthcode()
        parser.AddParsedSubObject(hdnauthcodeCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdndaycloseCtrl As HtmlInputHidden = __BuildControlhdndayclose()
        parser.AddParsedSubObject(hdndaycloseCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdneditCtrl As HtmlInputHidden = __BuildControlhdnedit()
        parser.AddParsedSubObject(hdneditCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnRefundRequestCtrl As HtmlInputHidden = __BuildControlhdnRefundRequest()
        parser.AddParsedSubObject(hdnRefundRequestCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim hdnReqSlnoCtrl As HtmlInputHidden = __BuildControlhdnReqSlno()
        parser.AddParsedSubObject(hdnReqSlnoCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1253, 223, True))
        Dim txtBillDateCtrl As HtmlInputText = __BuildControltxtBillDate()
        parser.AddParsedSubObject(txtBillDateCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1476, 178, True))
        Dim txtPatientNameCtrl As HtmlInputText = __BuildControltxtPatientName()
        parser.AddParsedSubObject(txtPatientNameCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim hdncucodeCtrl As HtmlInputHidden = __BuildControlhdncucode()
        parser.AddParsedSubObject(hdncucodeCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1654, 218, True))
        Dim txtDoctorCtrl As HtmlInputText = __BuildControltxtDoctor()
        parser.AddParsedSubObject(txtDoctorCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim hdndocodeCtrl As HtmlInputHidden = __BuildControlhdndocode()
        parser.AddParsedSubObject(hdndocodeCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1872, 169, True))
        Dim txtRemarksCtrl As HtmlInputText = __BuildControltxtRemarks()
        parser.AddParsedSubObject(txtRemarksCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2041, 227, True))
        Dim ddlRefundTypeCtrl As DropDownList = __BuildControlddlRefundType()
        parser.AddParsedSubObject(ddlRefundTypeCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2268, 171, True))
        Dim txtRefundCtrl As HtmlInputText = __BuildControltxtRefund()
        parser.AddParsedSubObject(txtRefundCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2439, 221, True))
        Dim txtDateCtrl As HtmlInputText = __BuildControltxtDate()
        parser.AddParsedSubObject(txtDateCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2660, 108, True))
        Dim cbRefundPatientPayCtrl As HtmlInputCheckBox = __BuildControlcbRefundPatientPay()
        parser.AddParsedSubObject(cbRefundPatientPayCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2768, 309, True))
        Dim lblNetAmountCtrl As HtmlGenericControl = __BuildControllblNetAmount()
        parser.AddParsedSubObject(lblNetAmountCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3077, 100, True))
        Dim lblPatientRefundableCtrl As HtmlGenericControl = __BuildControllblPatientRefundable()
        parser.AddParsedSubObject(lblPatientRefundableCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3177, 94, True))
        Dim lblTotalTaxAmountCtrl As HtmlGenericControl = __BuildControllblTotalTaxAmount()
        parser.AddParsedSubObject(lblTotalTaxAmountCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3271, 95, True))
        Dim lblCreditAmountCtrl As HtmlGenericControl = __BuildControllblCreditAmount()
        parser.AddParsedSubObject(lblCreditAmountCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3366, 94, True))
        Dim lblFinalAmountCtrl As HtmlGenericControl = __BuildControllblFinalAmount()
        parser.AddParsedSubObject(lblFinalAmountCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3460, 21, True))
        Dim lblcancelCtrl As Label = __BuildControllblcancel()
        parser.AddParsedSubObject(lblcancelCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3481, 490, True))
        Dim lblGrossAmountCtrl As HtmlGenericControl = __BuildControllblGrossAmount()
        parser.AddParsedSubObject(lblGrossAmountCtrl)
        ' Inline literals close one table cell and open the next, so each summary label sits in
        ' its own "Aligntext" cell.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""Aligntext "">" & vbCrLf & "                                    "))
        Dim lblDiscountCtrl As HtmlGenericControl = __BuildControllblDiscount()
        parser.AddParsedSubObject(lblDiscountCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""Aligntext "">" & vbCrLf & "                                    "))
        Dim lblNetAmntCtrl As HtmlGenericControl = __BuildControllblNetAmnt()
        parser.AddParsedSubObject(lblNetAmntCtrl)
        ' The tax cell carries TaxClass, the same class used on the grid's tax columns.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""Aligntext TaxClass"">" & vbCrLf & "                                    "))
        Dim lblTaxCtrl As HtmlGenericControl = __BuildControllblTax()
        parser.AddParsedSubObject(lblTaxCtrl)
        ' The last argument of CreateResourceBasedLiteralControl tells whether the span holds only
        ' ASCII characters. This span, starting at 3971, is the only one passed False.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3971, 518, False))
        Dim lblNotinsuredCtrl As HtmlGenericControl = __BuildControllblNotinsured()
        parser.AddParsedSubObject(lblNotinsuredCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""Aligntext "">" & vbCrLf & "                                    "))
        Dim lblDeductAmountCtrl As HtmlGenericControl = __BuildControllblDeductAmount()
        parser.AddParsedSubObject(lblDeductAmountCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""Aligntext "">" & vbCrLf & "                                    "))
        Dim lblCoPaymentCtrl As HtmlGenericControl = __BuildControllblCoPayment()
        parser.AddParsedSubObject(lblCoPaymentCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4489, 459, True))
        Dim lblRefundableCtrl As HtmlGenericControl = __BuildControllblRefundable()
        parser.AddParsedSubObject(lblRefundableCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""Aligntext "">" & vbCrLf & "                                    "))
        Dim lblCreditCtrl As HtmlGenericControl = __BuildControllblCredit()
        parser.AddParsedSubObject(lblCreditCtrl)
        ' Closes the summary row, table and div, then opens dvGrid, into which the two grids are
        ' placed.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div id=""dvGrid"" class=""LGBorder"" style=""height: auto; width: 100%;"">" & vbCrLf & "                        "))
        Dim gvBillRefundCtrl As GridView = __BuildControlgvBillRefund()
        parser.AddParsedSubObject(gvBillRefundCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        ' A second grid, gvBillRefund2, follows the first inside the same div.
        Dim gvBillRefund2Ctrl As GridView = __BuildControlgvBillRefund2()
        parser.AddParsedSubObject(gvBillRefund2Ctrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4948, 223, True))
        Dim SearchBtnCtrl As Button = __BuildControlSearchBtn()
        parser.AddParsedSubObject(SearchBtnCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim btndeleteCtrl As Button = __BuildControlbtndelete()
        parser.AddParsedSubObject(btndeleteCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
        Dim PrintBtnCtrl As HtmlInputButton = __BuildControlPrintBtn()
        parser.AddParsedSubObject(PrintBtnCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim btSaveCtrl As Button = __BuildControlbtSave()
        parser.AddParsedSubObject(btSaveCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim btnadvsavCtrl As HtmlInputButton = __BuildControlbtnadvsav()
        parser.AddParsedSubObject(btnadvsavCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim CloseButtonCtrl As Button = __BuildControlCloseButton()
        parser.AddParsedSubObject(CloseButtonCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim btSearchCtrl As HtmlInputButton = __BuildControlbtSearch()
        parser.AddParsedSubObject(btSearchCtrl)
        ' Closes the open div elements. The number closed must match those opened in the preceding
        ' literals and resource spans.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
    End Sub

    ''' <summary>
    ''' Builds the trigger that makes btnadvsav's ServerClick refresh UpdatePanel1 asynchronously.
    ''' The panel resolves ControlID at run time, so it must equal the ID set in
    ''' __BuildControlbtnadvsav. ServerClick is the event HtmlInputButton raises.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control139() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnadvsav"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Adds the single btnadvsav trigger to the panel's trigger collection.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control138(ByVal triggers As UpdatePanelTriggerCollection)
        Dim trigger As AsyncPostBackTrigger = __BuildControl__control139()
        triggers.Add(trigger)
    End Sub

    ''' <summary>
    ''' Builds UpdatePanel1 and stores it in its page field. Its content comes from
    ''' __BuildControl__control3 through a plain CompiledTemplateBuilder, which builds controls but,
    ''' unlike the grid's bindable templates, has no extract step.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        UpdatePanel1 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
        ctrl.ID = "UpdatePanel1"
        __BuildControl__control138(ctrl.Triggers)
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the txtreason text box with the Mandatory class. MaxLength 95 renders as a maxlength
    ''' attribute, which limits typing in the browser but does not check the posted text on the
    ''' server.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtreason() As TextBox
        Dim ctrl As New TextBox()
        txtreason = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtreason"
        ctrl.CssClass = "Mandatory"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 85%;")
        ctrl.MaxLength = 95
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the placeholder item. Only Text is set, so ListItem.Value falls back to the text, and
    ''' with this item selected the list's SelectedValue reads "--Select--".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control141() As ListItem
        Dim item As New ListItem()
        item.Text = "--Select--"
        Return item
    End Function

    ''' <summary>
    ''' Adds the placeholder as the only item at build time; any other items are appended after it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control140(ByVal items As ListItemCollection)
        Dim item As ListItem = __BuildControl__control141()
        items.Add(item)
    End Sub

    ''' <summary>
    ''' Builds DdlAuthority at 88% width, with "--Select--" as its first item. CssClass is set to
    ''' Mandatory and a raw class attribute of chooseCombo is set as well, both on the same control.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDdlAuthority() As DropDownList
        Dim ctrl As New DropDownList()
        DdlAuthority = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "DdlAuthority"
        ctrl.CssClass = "Mandatory"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "chooseCombo")
        ctrl.Width = New Unit(88.0, UnitType.Percentage)
        __BuildControl__control140(ctrl.Items)
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds txtpatpayPOP as a readonly, right-aligned text input. Readonly inputs are still
    ''' submitted with the form, unlike the disabled txtcashsettle below.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtpatpayPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtpatpayPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtpatpayPOP"
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right;" & vbCrLf & "                    width: 30%")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds txtcashPOP. Its onkeypress returns the result of NumbersOnly, so a false result
    ''' cancels the key press in the browser. Keypress does not fire for pasted text, so this
    ''' filters typing only.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtcashPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtcashPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcashPOP"
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Dtxt")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds txtcheqPOP with the same numeric keypress filter and right alignment as txtcashPOP.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtcheqPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtcheqPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcheqPOP"
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Dtxt")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds txtcreditPOP, set up like the other two amount inputs with the NumbersOnly keypress
    ''' filter.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtcreditPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtcreditPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcreditPOP"
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Dtxt")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds txtcashsettle with Disabled True, which renders the disabled attribute. Browsers
    ''' leave disabled inputs out of the posted form, so the server cannot read a typed value from
    ''' it while it stays disabled.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtcashsettle() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtcashsettle = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcashsettle"
        ctrl.Disabled = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds ddlBankpymt at full width. It is disabled through a raw attribute rather than the
    ''' Enabled property, so server-side Enabled stays True while the browser shows the list
    ''' disabled and omits it from the posted form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlddlBankpymt() As DropDownList
        Dim ctrl As New DropDownList()
        ddlBankpymt = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlBankpymt"
        ctrl.Width = New Unit(100.0, UnitType.Percentage)
        CType(ctrl, IAttributeAccessor).SetAttribute("disabled", "disabled")
        ' The browser calls SelectEntry() on each selection change once client script enables the
        ' list; the class value keeps its leading space.
        CType(ctrl, IAttributeAccessor).SetAttribute("onchange", "SelectEntry()")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", " Mandatory")
        Return ctrl
    End Function
End Class
End Namespace
