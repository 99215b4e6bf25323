Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class casualty_carevisit_aspx
    Inherits Global.Casualty_CAReVisit

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control109(ByVal __ctrl As Control)
        Dim txtpatpayCtrl, txtcardnmCtrl As HtmlInputText
        Dim lblretnamtCtrl As HtmlGenericControl
        Dim txtreturnamtCtrl, txtchqdateCtrl, txtexpdateCtrl, txtaccnoCtrl, txtauthcodeCtrl, txtbanknmCtrl As HtmlInputText
        Dim ddlBankCtrl, ddlSwipeCtrl As DropDownList
        Dim txtcashCtrl As HtmlInputText
        Dim btnokCtrl As HtmlInputButton
        Dim txtcheqCtrl, txtcreditCtrl, txtcashsettleCtrl As HtmlInputText
        Dim ddlBankpymtCtrl As DropDownList
        Dim cardnoCtrl, txttotalsettleCtrl, txtchqnoCtrl As HtmlInputText
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    Patient Payable :" & vbCrLf & "                "))
        txtpatpayCtrl = __BuildControltxtpatpayPOP()
        parser.AddParsedSubObject(txtpatpayCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(93294, 921, True))
        txtcashCtrl = __BuildControltxtcashPOP()
        parser.AddParsedSubObject(txtcashCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td></td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        txtcheqCtrl = __BuildControltxtcheqPOP()
        parser.AddParsedSubObject(txtcheqCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td></td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        txtcreditCtrl = __BuildControltxtcreditPOP()
        parser.AddParsedSubObject(txtcreditCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(94215, 273, True))
        txtcashsettleCtrl = __BuildControltxtcashsettle()
        parser.AddParsedSubObject(txtcashsettleCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Payment Types</td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        ddlBankpymtCtrl = __BuildControlddlBankpymt()
        parser.AddParsedSubObject(ddlBankpymtCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Card No." & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        cardnoCtrl = __BuildControlcardnoPOP()
        parser.AddParsedSubObject(cardnoCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(94488, 274, True))
        txttotalsettleCtrl = __BuildControltxttotalsettle()
        parser.AddParsedSubObject(txttotalsettleCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Cheque/DD No./Ref No." & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        txtchqnoCtrl = __BuildControltxtchqnoPOP()
        parser.AddParsedSubObject(txtchqnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Name" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        txtcardnmCtrl = __BuildControltxtcardnmPOP()
        parser.AddParsedSubObject(txtcardnmCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                               <td style=""width: 85px;"">" & vbCrLf & "                                    "))
        lblretnamtCtrl = __BuildControllblretnamt()
        parser.AddParsedSubObject(lblretnamtCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        txtreturnamtCtrl = __BuildControltxtreturnamt()
        parser.AddParsedSubObject(txtreturnamtCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Date" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        txtchqdateCtrl = __BuildControltxtchqdatePOP()
        parser.AddParsedSubObject(txtchqdateCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Expiry Date" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        txtexpdateCtrl = __BuildControltxtexpdatePOP()
        parser.AddParsedSubObject(txtexpdateCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(94762, 358, True))
        txtaccnoCtrl = __BuildControltxtaccnoPOP()
        parser.AddParsedSubObject(txtaccnoCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Auth. Code" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        txtauthcodeCtrl = __BuildControltxtauthcodePOP()
        parser.AddParsedSubObject(txtauthcodeCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(95120, 383, True))
        txtbanknmCtrl = __BuildControltxtbanknmPOP()
        parser.AddParsedSubObject(txtbanknmCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        ddlBankCtrl = __BuildControlddlBank()
        parser.AddParsedSubObject(ddlBankCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Swiping Machine</td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        ddlSwipeCtrl = __BuildControlddlSwipe()
        parser.AddParsedSubObject(ddlSwipeCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(95503, 316, True))
        btnokCtrl = __BuildControlbtnok()
        parser.AddParsedSubObject(btnokCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""Clear"">" & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlpopupdate() As UpdatePanel
        Dim result As UpdatePanel
        Dim panel As UpdatePanel = New UpdatePanel()
        popupdate = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control109))
        panel.ID = "popupdate"
        result = panel
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlform1() As HtmlForm
        Dim result As HtmlForm
        Dim htmlForm As HtmlForm = New HtmlForm()
        form1 = htmlForm
        htmlForm.ID = "form1"
        Dim scriptManager As ScriptManager
        Dim progress As UpdateProgress
        Dim panel2, popupPanel As UpdatePanel
        Dim parser As IParserAccessor = htmlForm
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        scriptManager = __BuildControlScriptManager1()
        parser.AddParsedSubObject(scriptManager)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        progress = __BuildControlupdateProgress1()
        parser.AddParsedSubObject(progress)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(95819, 792, True))
        panel2 = __BuildControlUpdatePanel2()
        parser.AddParsedSubObject(panel2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        " & vbCrLf & "        <div title=""Payment Mode"" id=""divpaymode"">" & vbCrLf & "            "))
        popupPanel = __BuildControlpopupdate()
        parser.AddParsedSubObject(popupPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        </div>" & vbCrLf & "    "))
        result = htmlForm
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As casualty_carevisit_aspx)
        InitializeCulture()
        Dim head As HtmlHead
        Dim htmlForm As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        head = __BuildControlHead1()
        parser.AddParsedSubObject(head)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        htmlForm = __BuildControlform1()
        parser.AddParsedSubObject(htmlForm)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1768852820
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
