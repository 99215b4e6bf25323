Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class casualty_carevisit_aspx
    Inherits Global.Casualty_CAReVisit

    Private Sub __Render__control7(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 79545, 507, True)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap;width:10%"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap"" align=""right"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap;width:10%"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap; display: none;"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap"" align=""right"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(15).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                 <td style=""white-space: nowrap"" align=""right"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(16).RenderControl(__w)
        __w.Write(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""white-space: nowrap"">" & vbCrLf & "                                    ")
        parameterContainer.Controls(17).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 80052, 353, True)
        parameterContainer.Controls(18).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 80405, 284, True)
        parameterContainer.Controls(19).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 80689, 281, True)
        parameterContainer.Controls(20).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 80970, 756, True)
        parameterContainer.Controls(21).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 81726, 624, True)
        parameterContainer.Controls(22).RenderControl(__w)
        __w.Write(vbCrLf & "                                                <td style=""width:18%;text-align:right"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(23).RenderControl(__w)
        __w.Write(vbCrLf & "                                                     </td>" & vbCrLf & "                                                 <td style=""width:70%"">" & vbCrLf & "                                                ")
        parameterContainer.Controls(24).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 82350, 616, True)
        parameterContainer.Controls(25).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 82966, 398, True)
        parameterContainer.Controls(26).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 83364, 713, True)
        parameterContainer.Controls(27).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 84077, 677, True)
        parameterContainer.Controls(28).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 84754, 396, True)
        parameterContainer.Controls(29).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 85150, 396, True)
        parameterContainer.Controls(30).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 85546, 1026, True)
        parameterContainer.Controls(31).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 86572, 346, True)
        parameterContainer.Controls(32).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 86918, 346, True)
        parameterContainer.Controls(33).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 87264, 367, True)
        parameterContainer.Controls(34).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(35).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 87631, 779, True)
        parameterContainer.Controls(36).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 88410, 492, True)
        parameterContainer.Controls(37).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 88902, 644, True)
        parameterContainer.Controls(38).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 89546, 378, True)
        parameterContainer.Controls(39).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(40).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                        " & vbCrLf & "                                        ")
        If Request("HIDEEMIRATES") <> "Y" Then
            Me.WriteUTF8ResourceString(__w, 89924, 273, True)
            parameterContainer.Controls(41).RenderControl(__w)
            __w.Write(vbCrLf & "                                                ")
            parameterContainer.Controls(42).RenderControl(__w)
            __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                        ")
        End If
        Me.WriteUTF8ResourceString(__w, 90197, 276, True)
        parameterContainer.Controls(43).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(44).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(45).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(46).RenderControl(__w)
        __w.Write(vbCrLf & "                                                <label for=""chkMLC"">" & vbCrLf & "                                                    MLC</label>" & vbCrLf & "                                                ")
        parameterContainer.Controls(47).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(48).RenderControl(__w)
        __w.Write(vbCrLf & "                                                ")
        parameterContainer.Controls(49).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 90473, 399, True)
        parameterContainer.Controls(50).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 90872, 403, True)
        parameterContainer.Controls(51).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 91275, 404, True)
        parameterContainer.Controls(52).RenderControl(__w)
        __w.Write(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                        " & vbCrLf & "                                    </table>" & vbCrLf & "                                    ")
        parameterContainer.Controls(53).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(54).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(55).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(56).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(57).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(58).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(59).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(60).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(61).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(62).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(63).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(64).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(65).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(66).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(67).RenderControl(__w)
        __w.Write(vbCrLf & "                                      ")
        parameterContainer.Controls(68).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(69).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(70).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(71).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(72).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(73).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(74).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(75).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(76).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(77).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(78).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(79).RenderControl(__w)
        __w.Write(vbCrLf & "                                    ")
        parameterContainer.Controls(80).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 91679, 446, True)
        parameterContainer.Controls(81).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 92125, 750, True)
        parameterContainer.Controls(82).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 92875, 419, True)
        parameterContainer.Controls(83).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(84).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(85).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(86).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(87).RenderControl(__w)
        __w.Write(vbCrLf & "                  </td>" & vbCrLf & "                   </tr>" & vbCrLf & "                 </table>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "               " & vbCrLf & "            ")
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control105() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnRegistration"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control106() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnloadRefby"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control107() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btDoctor"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control108() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btSession"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control104(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim registrationTrigger As AsyncPostBackTrigger = __BuildControl__control105()
        __ctrl.Add(registrationTrigger)
        Dim refByTrigger As AsyncPostBackTrigger = __BuildControl__control106()
        __ctrl.Add(refByTrigger)
        Dim doctorTrigger As AsyncPostBackTrigger = __BuildControl__control107()
        __ctrl.Add(doctorTrigger)
        Dim sessionTrigger As AsyncPostBackTrigger = __BuildControl__control108()
        __ctrl.Add(sessionTrigger)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel2() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        UpdatePanel2 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7))
        ctrl.ID = "UpdatePanel2"
        If TypeOf CObj(ctrl) Is IAttributeAccessor Then CType(CObj(ctrl), IAttributeAccessor).SetAttribute("style", "width:100%;padding:0px;box-sizing: border-box;margin-top:0px;height:98%")
        __BuildControl__control104(ctrl.Triggers)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtpatpayPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtpatpayPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtpatpayPOP"
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right; width: 30%")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "txtreadonly Dtxt")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtcashsettle() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtcashsettle = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcashsettle"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ds")
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlddlBankpymt() As DropDownList
        Dim ctrl As New DropDownList()
        ddlBankpymt = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlBankpymt"
        ctrl.CssClass = "Mandatory ds"
        CType(ctrl, IAttributeAccessor).SetAttribute("onchange", "SelectEntry()")
        ctrl.Width = New Unit(98.0R, UnitType.Percentage)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcardnoPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        cardnoPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "cardnoPOP"
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", " Mandatory ds")
        ctrl.MaxLength = 4
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxttotalsettle() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txttotalsettle = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txttotalsettle"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ds")
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtchqnoPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtchqnoPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtchqnoPOP"
        ctrl.MaxLength = 20
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", " Mandatory ds")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtcardnmPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtcardnmPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtcardnmPOP"
        ctrl.MaxLength = 30
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ds")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblretnamt() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblretnamt = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblretnamt"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Return Amount"))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtreturnamt() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtreturnamt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtreturnamt"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ds")
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtchqdatePOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtchqdatePOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtchqdatePOP"
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory ds")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtexpdatePOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtexpdatePOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtexpdatePOP"
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory ds")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtaccnoPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtaccnoPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtaccnoPOP"
        ctrl.MaxLength = 30
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("class", " ds")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtauthcodePOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtauthcodePOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtauthcodePOP"
        ctrl.MaxLength = 30
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ds")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtbanknmPOP() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtbanknmPOP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtbanknmPOP"
        ctrl.MaxLength = 30
        ctrl.Disabled = True
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ds")
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlddlBank() As DropDownList
        Dim ctrl As New DropDownList()
        ddlBank = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlBank"
        ctrl.CssClass = "Mandatory ds"
        ctrl.Width = New Unit(100.0R, UnitType.Percentage)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlddlSwipe() As DropDownList
        Dim ctrl As New DropDownList()
        ddlSwipe = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ddlSwipe"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory ds")
        ctrl.Width = New Unit(100.0R, UnitType.Percentage)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnok() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnok = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnok"
        ctrl.Value = "OK"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton AddButton")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85px;height: 30px;")
        Return ctrl
    End Function
End Class
End Namespace
