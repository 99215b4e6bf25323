Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class casualty_carevisit_aspx
    Inherits Global.Casualty_CAReVisit

    <DebuggerNonUserCode()>
    Private Function __BuildControlcmbGender() As DropDownList
        Dim ctrl As New DropDownList()
        cmbGender = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbGender")
        CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
        ctrl.ID = "cmbGender"
        ctrl.CssClass = "Mandatory clsDisabled"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100px;")
        ctrl.TabIndex = CShort(2)
        __BuildControl__control13(ctrl.Items)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtDOB() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtDOB = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDOB"
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
        ctrl.MaxLength = 10
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory clsDisabled")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 75px")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAgeYears() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtAgeYears = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAgeYears"
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "YY")
        ctrl.MaxLength = 3
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText clsDisabled")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px; padding-left: 3px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAgeMonths() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtAgeMonths = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAgeMonths"
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "MM")
        ctrl.MaxLength = 2
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText clsDisabled")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px; padding-left: 3px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAgeDays() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtAgeDays = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAgeDays"
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD")
        ctrl.MaxLength = 2
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText clsDisabled")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25px; padding-left: 3px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAdd1() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtAdd1 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAdd1"
        ctrl.Name = "txtAdd1"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Address")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory clsDisabled")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-transform: uppercase;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 40
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAdd3() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtAdd3 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAdd3"
        ctrl.Name = "txtAdd3"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Street")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-transform: uppercase;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 40
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText clsDisabled")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAdd4() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtAdd4 = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAdd4"
        ctrl.Name = "txtAdd4"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Location")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-transform: uppercase;")
        ctrl.MaxLength = 40
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText clsDisabled")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtCity() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtCity = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtCity"
        ctrl.Name = "txtCity"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "City")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 30
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList NewText clsDisabled")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidCity() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidCity = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidCity"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlchkMLC() As CheckBox
        Dim ctrl As New CheckBox()
        chkMLC = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkMLC"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlChkCrsCns() As CheckBox
        Dim ctrl As New CheckBox()
        ChkCrsCns = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ChkCrsCns"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlcmbcrRefBy() As DropDownList
        Dim ctrl As New DropDownList()
        cmbcrRefBy = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cmbcrRefBy"
        CType(ctrl, IAttributeAccessor).SetAttribute("name", "cmbcrRefBy")
        CType(ctrl, IAttributeAccessor).SetAttribute("size", "1")
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 93%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("disabled", "")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlOPtImedte() As HtmlInputRadioButton
        Dim ctrl As New HtmlInputRadioButton()
        OPtImedte = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtImedte"
        ctrl.Checked = True
        ctrl.Value = "I"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlOPtObser() As HtmlInputRadioButton
        Dim ctrl As New HtmlInputRadioButton()
        OPtObser = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtObser"
        ctrl.Value = "O"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlOPtWait() As HtmlInputRadioButton
        Dim ctrl As New HtmlInputRadioButton()
        OPtWait = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtWait"
        ctrl.Value = "W"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlOPtDismis() As HtmlInputRadioButton
        Dim ctrl As New HtmlInputRadioButton()
        OPtDismis = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtDismis"
        ctrl.Value = "D"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlOPtExptnt() As HtmlInputRadioButton
        Dim ctrl As New HtmlInputRadioButton()
        OPtExptnt = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
        ctrl.Name = "OPtTriage"
        ctrl.ID = "OPtExptnt"
        ctrl.Value = "E"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivtriage() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divtriage = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divtriage"
        Dim immediateRadio, observationRadio, waitRadio, dismissRadio, expectantRadio As HtmlInputRadioButton
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        immediateRadio = __BuildControlOPtImedte()
        parser.AddParsedSubObject(immediateRadio)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(73953, 626, True))
        observationRadio = __BuildControlOPtObser()
        parser.AddParsedSubObject(observationRadio)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(74579, 605, True))
        waitRadio = __BuildControlOPtWait()
        parser.AddParsedSubObject(waitRadio)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(75184, 630, True))
        dismissRadio = __BuildControlOPtDismis()
        parser.AddParsedSubObject(dismissRadio)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(75814, 608, True))
        expectantRadio = __BuildControlOPtExptnt()
        parser.AddParsedSubObject(expectantRadio)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(76422, 626, True))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivtriagemaster() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divtriagemaster = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divtriagemaster"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "float: left")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtDistEmirates() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtDistEmirates = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDistEmirates"
        ctrl.Name = "txtDistEmirates"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "District/Emirate")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 50
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList NewText clsDisabled")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidDistEmirates() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidDistEmirates = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidDistEmirates"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtNationality() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtNationality = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtNationality"
        ctrl.Name = "txtNationality"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Nationality")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 30%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 40
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDictList NewText clsDisabled")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidNationality() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hidNationality = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidNationality"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhdgrowscount() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hdgrowscount = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdgrowscount"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlchkMLCForPatient() As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        chkMLCForPatient = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "chkMLCForPatient"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.Name = "chkMLC"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "vertical-align: middle;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtMLCAmount() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtMLCAmount = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtMLCAmount"
        ctrl.Name = "txtMLCAmount"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "0.00")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 13%; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 10
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText NumTxt")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlregistrationlablId() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        registrationlablId = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "registrationlablId"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    Registration"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtRegRenewalAmt() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtRegRenewalAmt = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtRegRenewalAmt"
        ctrl.Name = "txtRegRenewalAmt"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "0.00")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 12%; text-align: right")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 10
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtMobile() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtMobile = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtMobile"
        ctrl.Name = "txtMobile"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "MobileNumber")
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 25
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory clsDisabled")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtHomePhone() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtHomePhone = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtHomePhone"
        ctrl.Name = "txtHomePhone"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Home Phone")
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 20
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText clsDisabled")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtWhoBrought() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        txtWhoBrought = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtWhoBrought"
        ctrl.Name = "txtWhoBrought"
        CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "WHO BROUGHT")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 92%; text-transform: uppercase;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 100
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewText")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfmhcode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfmhcode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfmhcode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfoucode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfoucode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfoucode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfDoCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfDoCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfDoCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlhfopdcCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        hfopdcCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hfopdcCode"
        Return ctrl
    End Function
End Class
End Namespace
