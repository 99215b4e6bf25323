Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class casualty_carevisit_aspx
    Inherits Global.Casualty_CAReVisit

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control92() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtSpecialFee"
        ctrl.Value = "0.00"
        ctrl.MaxLength = 8
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 nd NumTxt")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control93() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootSpecialFee"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control91() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right;width:10%")
        Dim specialFeeText As HtmlInputText
        Dim specialFeeHidden As HtmlInputHidden
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        specialFeeText = __BuildControl__control92()
        parser.AddParsedSubObject(specialFeeText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        specialFeeHidden = __BuildControl__control93()
        parser.AddParsedSubObject(specialFeeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control95() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtAmount"
        ctrl.Value = "0.00"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "nd")
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-align: right;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control96() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootAmount"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control97() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootDisPerc"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control98() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootDisAmt"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control94() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right;width:10%")
        Dim amountText As HtmlInputText
        Dim amountHidden, disPercHidden, disAmtHidden As HtmlInputHidden
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        amountText = __BuildControl__control95()
        parser.AddParsedSubObject(amountText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        amountHidden = __BuildControl__control96()
        parser.AddParsedSubObject(amountHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        disPercHidden = __BuildControl__control97()
        parser.AddParsedSubObject(disPercHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        disAmtHidden = __BuildControl__control98()
        parser.AddParsedSubObject(disAmtHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control100() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootItemSlno"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control101() As ImageButton
        Dim result As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/OK.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 1px")
        ctrl.CommandName = "AddRow"
        ctrl.CssClass = "NewButton nd"
        ctrl.ID = "imgAdd"
        ctrl.ToolTip = "Add Item"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control99() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align:center;margin-top:1px;padding: 0px;")
        Dim itemSlnoHidden As HtmlInputHidden
        Dim addButton As ImageButton
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        itemSlnoHidden = __BuildControl__control100()
        parser.AddParsedSubObject(itemSlnoHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        addButton = __BuildControl__control101()
        parser.AddParsedSubObject(addButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control103() As ImageButton
        Dim result As ImageButton
        Dim ctrl As New ImageButton()
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ImageUrl = "../Img/Clear.png"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 1px")
        ctrl.CommandName = "ClearTxt"
        ctrl.CssClass = "NewButton nd"
        ctrl.ID = "ImageButton4"
        ctrl.ToolTip = "Clear"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control102() As HtmlTableCell
        Dim result As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: right;padding: 0px;margin-top:1px;")
        Dim clearButton As ImageButton
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        clearButton = __BuildControl__control103()
        parser.AddParsedSubObject(clearButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control65(ByVal cells As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = __BuildControl__control66()
        cells.Add(cell1)
        Dim cell10, cell11 As HtmlTableCell
        Dim cell2 As HtmlTableCell = __BuildControl__control67()
        cells.Add(cell2)
        Dim cell3 As HtmlTableCell = __BuildControl__control71()
        cells.Add(cell3)
        Dim cell4 As HtmlTableCell = __BuildControl__control77()
        cells.Add(cell4)
        Dim cell5 As HtmlTableCell = __BuildControl__control81()
        cells.Add(cell5)
        Dim cell6 As HtmlTableCell = __BuildControl__control85()
        cells.Add(cell6)
        Dim cell7 As HtmlTableCell = __BuildControl__control88()
        cells.Add(cell7)
        Dim cell8 As HtmlTableCell = __BuildControl__control91()
        cells.Add(cell8)
        Dim cell9 As HtmlTableCell = __BuildControl__control94()
        cells.Add(cell9)
        cell10 = __BuildControl__control99()
        cells.Add(cell10)
        cell11 = __BuildControl__control102()
        cells.Add(cell11)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control64() As HtmlTableRow
        Dim result As HtmlTableRow
        Dim row As New HtmlTableRow()
        row.TemplateControl = Me
        CType(row, IAttributeAccessor).SetAttribute("class", "TableData")
        row.ID = "trFooter"
        __BuildControl__control65(row.Cells)
        result = row
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control63(ByVal container As Control)
        Dim footerRow As HtmlTableRow
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        footerRow = __BuildControl__control64()
        parser.AddParsedSubObject(footerRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </table> </tbody>" & vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlRptRegistration() As Repeater
        Dim result As Repeater
        Dim ctrl As New Repeater()
        RptRegistration = ctrl
        ctrl.TemplateControl = Me
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control18))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control19))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control63))
        ctrl.ID = "RptRegistration"
        ctrl.Visible = True
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblTotPayable() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        lblTotPayable = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TotalPayable")
        ctrl.ID = "lblTotPayable"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        0.00"))
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivimgSearch() As Button
        Dim result As Button
        Dim ctrl As New Button()
        divimgSearch = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "divimgSearch"
        ctrl.CssClass = "NewButton nd"
        ctrl.Text = "Search [Alt+R]"
        ctrl.ToolTip = "Search Patient"
        ctrl.AccessKey = "R"
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnRegistration() As HtmlInputSubmit
        Dim result As HtmlInputSubmit
        Dim ctrl As New HtmlInputSubmit()
        btnRegistration = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btnRegistration"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
        ctrl.Value = "Save[Alt+S]"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton nd")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "")
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "S")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnRegClose() As HtmlInputSubmit
        Dim result As HtmlInputSubmit
        Dim ctrl As New HtmlInputSubmit()
        btnRegClose = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btnRegClose"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "submit")
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton nd")
        ctrl.Value = "Close[Alt+O]"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-right: 4%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("accesskey", "O")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnadvsav() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btnadvsav = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btnadvsav"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = "button"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlbtPatientSearch() As HtmlInputButton
        Dim result As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        btPatientSearch = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "btPatientSearch"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = "button"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        result = ctrl
        Return result
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control7(ByVal container As Control)
        Dim ctlLblPatId As HtmlGenericControl = __BuildControlLblPatId()
        Dim ctlHdnvisitcount, ctlHdnisseparate As HtmlInputHidden
        Dim ctlLblRegDate As HtmlGenericControl
        Dim ctlTxtRegDate, ctlTxtDate As HtmlInputText
        Dim ctlLblVisit As HtmlGenericControl
        Dim ctlTxtVisitNo As HtmlInputText
        Dim ctlLabel6 As HtmlGenericControl
        Dim ctlTxtBillNo As HtmlInputText
        Dim ctlCmbPatientType As DropDownList
        Dim ctlTxtPatientID As HtmlInputText
        Dim ctlCmbPaymentType, ctlCmbChartFor As DropDownList
        Dim ctlLblcreditlimit As HtmlGenericControl
        Dim ctlCmbtitle As DropDownList
        Dim ctlLblCustomer As HtmlGenericControl
        Dim ctlTxtFirstName, ctlTxtSurname As HtmlInputText
        Dim ctlCmbGender As DropDownList
        Dim ctlTxtDOB, ctlTxtAgeYears As HtmlInputText
        Dim ctlHdPunslno As HtmlInputHidden
        Dim ctlTxtAgeMonths, ctlTxtAgeDays, ctlTxtAdd1, ctlTxtAdd3, ctlTxtAdd4, ctlTxtCity As HtmlInputText
        Dim ctlHidCity As HtmlInputHidden
        Dim ctlChkMLC, ctlChkCrsCns As CheckBox
        Dim ctlCmbcrRefBy As DropDownList
        Dim ctlHdnbkslno As HtmlInputHidden
        Dim ctlDivtriage, ctlDivtriagemaster As HtmlGenericControl
        Dim ctlTxtDistEmirates As HtmlInputText
        Dim ctlHidDistEmirates As HtmlInputHidden
        Dim ctlTxtNationality As HtmlInputText
        Dim ctlHidNationality, ctlHdgrowscount As HtmlInputHidden
        Dim ctlChkMLCForPatient As HtmlInputCheckBox
        Dim ctlTxtMLCAmount As HtmlInputText
        Dim ctlRegistrationlablId As HtmlGenericControl
        Dim ctlHdntime As HtmlInputHidden
        Dim ctlTxtRegRenewalAmt, ctlTxtMobile, ctlTxtHomePhone, ctlTxtWhoBrought As HtmlInputText
        Dim ctlHfmhcode, ctlHfoucode, ctlHfDoCode, ctlHfopdcCode, ctlHfDocDate, ctlHfmenu, ctlHdntoken, ctlHfSessionCode, ctlHfregpdcode, ctlHfconpdcode, ctlHfrenpdcode, ctlHfadvpdcode, ctlHfmlcpdcode, ctlHfsplpdcode, ctlHdnrpcslno, ctlHfPatientID, ctlHfvisitslno, ctlHdnapptime, ctlHfuserCode, ctlHfBLCode, ctlHidNewIns, ctlHfblockstatus, ctlHdnTriage, ctlHdnTotConAmt, ctlHdndecimalcount, ctlHdnedit As HtmlInputHidden
        Dim ctlBtDoctor, ctlBtSession As HtmlInputButton
        Dim ctlHdnautodob As HtmlInputHidden
        Dim ctlBtSex, ctlBtnloadRefby As HtmlInputButton
        Dim ctlRptRegistration As Repeater
        Dim ctlLblTotPayable As HtmlGenericControl
        Dim ctlDivimgSearch As Button
        Dim ctlBtnRegistration, ctlBtnRegClose As HtmlInputSubmit
        Dim ctlBtnadvsav, ctlBtPatientSearch As HtmlInputButton
        Dim ctlHdntabid As HtmlInputHidden
        Dim parser As IParserAccessor = container
        parser.AddParsedSubObject(ctlLblPatId)
        ctlTxtPatientID = __BuildControltxtPatientID()
        parser.AddParsedSubObject(ctlTxtPatientID)
        ctlHdPunslno = __BuildControlhdPunslno()
        parser.AddParsedSubObject(ctlHdPunslno)
        ctlHdnbkslno = __BuildControlhdnbkslno()
        parser.AddParsedSubObject(ctlHdnbkslno)
        ctlHdntime = __BuildControlhdntime()
        parser.AddParsedSubObject(ctlHdntime)
        ctlHdntoken = __BuildControlhdntoken()
        parser.AddParsedSubObject(ctlHdntoken)
        ctlHdnapptime = __BuildControlhdnapptime()
        parser.AddParsedSubObject(ctlHdnapptime)
        ctlHdnautodob = __BuildControlhdnautodob()
        parser.AddParsedSubObject(ctlHdnautodob)
        ctlHdntabid = __BuildControlhdntabid()
        parser.AddParsedSubObject(ctlHdntabid)
        ctlHdnvisitcount = __BuildControlhdnvisitcount()
        parser.AddParsedSubObject(ctlHdnvisitcount)
        ctlHdnisseparate = __BuildControlhdnisseparate()
        parser.AddParsedSubObject(ctlHdnisseparate)
        ctlLblRegDate = __BuildControllblRegDate()
        parser.AddParsedSubObject(ctlLblRegDate)
        ctlTxtRegDate = __BuildControltxtRegDate()
        parser.AddParsedSubObject(ctlTxtRegDate)
        ctlTxtDate = __BuildControltxtDate()
        parser.AddParsedSubObject(ctlTxtDate)
        ctlLblVisit = __BuildControllblVisit()
        parser.AddParsedSubObject(ctlLblVisit)
        ctlTxtVisitNo = __BuildControltxtVisitNo()
        parser.AddParsedSubObject(ctlTxtVisitNo)
        ctlLabel6 = __BuildControlLabel6()
        parser.AddParsedSubObject(ctlLabel6)
        ctlTxtBillNo = __BuildControltxtBillNo()
        parser.AddParsedSubObject(ctlTxtBillNo)
        ctlCmbPatientType = __BuildControlcmbPatientType()
        parser.AddParsedSubObject(ctlCmbPatientType)
        ctlCmbPaymentType = __BuildControlcmbPaymentType()
        parser.AddParsedSubObject(ctlCmbPaymentType)
        ctlCmbChartFor = __BuildControlcmbChartFor()
        parser.AddParsedSubObject(ctlCmbChartFor)
        ctlLblcreditlimit = __BuildControllblcreditlimit()
        parser.AddParsedSubObject(ctlLblcreditlimit)
        ctlCmbtitle = __BuildControlcmbtitle()
        parser.AddParsedSubObject(ctlCmbtitle)
        ctlLblCustomer = __BuildControllblCustomer()
        parser.AddParsedSubObject(ctlLblCustomer)
        ctlTxtFirstName = __BuildControltxtFirstName()
        parser.AddParsedSubObject(ctlTxtFirstName)
        ctlTxtSurname = __BuildControltxtSurname()
        parser.AddParsedSubObject(ctlTxtSurname)
        ctlCmbGender = __BuildControlcmbGender()
        parser.AddParsedSubObject(ctlCmbGender)
        ctlTxtDOB = __BuildControltxtDOB()
        parser.AddParsedSubObject(ctlTxtDOB)
        ctlTxtAgeYears = __BuildControltxtAgeYears()
        parser.AddParsedSubObject(ctlTxtAgeYears)
        ctlTxtAgeMonths = __BuildControltxtAgeMonths()
        parser.AddParsedSubObject(ctlTxtAgeMonths)
        ctlTxtAgeDays = __BuildControltxtAgeDays()
        parser.AddParsedSubObject(ctlTxtAgeDays)
        ctlTxtAdd1 = __BuildControltxtAdd1()
        parser.AddParsedSubObject(ctlTxtAdd1)
        ctlTxtAdd3 = __BuildControltxtAdd3()
        parser.AddParsedSubObject(ctlTxtAdd3)
        ctlTxtAdd4 = __BuildControltxtAdd4()
        parser.AddParsedSubObject(ctlTxtAdd4)
        ctlTxtCity = __BuildControltxtCity()
        parser.AddParsedSubObject(ctlTxtCity)
        ctlHidCity = __BuildControlhidCity()
        parser.AddParsedSubObject(ctlHidCity)
        ctlChkMLC = __BuildControlchkMLC()
        parser.AddParsedSubObject(ctlChkMLC)
        ctlChkCrsCns = __BuildControlChkCrsCns()
        parser.AddParsedSubObject(ctlChkCrsCns)
        ctlCmbcrRefBy = __BuildControlcmbcrRefBy()
        parser.AddParsedSubObject(ctlCmbcrRefBy)
        ctlDivtriage = __BuildControldivtriage()
        parser.AddParsedSubObject(ctlDivtriage)
        ctlDivtriagemaster = __BuildControldivtriagemaster()
        parser.AddParsedSubObject(ctlDivtriagemaster)
        ctlTxtDistEmirates = __BuildControltxtDistEmirates()
        parser.AddParsedSubObject(ctlTxtDistEmirates)
        ctlHidDistEmirates = __BuildControlhidDistEmirates()
        parser.AddParsedSubObject(ctlHidDistEmirates)
        ctlTxtNationality = __BuildControltxtNationality()
        parser.AddParsedSubObject(ctlTxtNationality)
        ctlHidNationality = __BuildControlhidNationality()
        parser.AddParsedSubObject(ctlHidNationality)
        ctlHdgrowscount = __BuildControlhdgrowscount()
        parser.AddParsedSubObject(ctlHdgrowscount)
        ctlChkMLCForPatient = __BuildControlchkMLCForPatient()
        parser.AddParsedSubObject(ctlChkMLCForPatient)
        ctlTxtMLCAmount = __BuildControltxtMLCAmount()
        parser.AddParsedSubObject(ctlTxtMLCAmount)
        ctlRegistrationlablId = __BuildControlregistrationlablId()
        parser.AddParsedSubObject(ctlRegistrationlablId)
        ctlTxtRegRenewalAmt = __BuildControltxtRegRenewalAmt()
        parser.AddParsedSubObject(ctlTxtRegRenewalAmt)
        ctlTxtMobile = __BuildControltxtMobile()
        parser.AddParsedSubObject(ctlTxtMobile)
        ctlTxtHomePhone = __BuildControltxtHomePhone()
        parser.AddParsedSubObject(ctlTxtHomePhone)
        ctlTxtWhoBrought = __BuildControltxtWhoBrought()
        parser.AddParsedSubObject(ctlTxtWhoBrought)
        ctlHfmhcode = __BuildControlhfmhcode()
        parser.AddParsedSubObject(ctlHfmhcode)
        ctlHfoucode = __BuildControlhfoucode()
        parser.AddParsedSubObject(ctlHfoucode)
        ctlHfDoCode = __BuildControlhfDoCode()
        parser.AddParsedSubObject(ctlHfDoCode)
        ctlHfopdcCode = __BuildControlhfopdcCode()
        parser.AddParsedSubObject(ctlHfopdcCode)
        ctlHfDocDate = __BuildControlhfDocDate()
        parser.AddParsedSubObject(ctlHfDocDate)
        ctlHfmenu = __BuildControlhfmenu()
        parser.AddParsedSubObject(ctlHfmenu)
        ctlHfSessionCode = __BuildControlhfSessionCode()
        parser.AddParsedSubObject(ctlHfSessionCode)
        ctlHfregpdcode = __BuildControlhfregpdcode()
        parser.AddParsedSubObject(ctlHfregpdcode)
        ctlHfconpdcode = __BuildControlhfconpdcode()
        parser.AddParsedSubObject(ctlHfconpdcode)
        ctlHfrenpdcode = __BuildControlhfrenpdcode()
        parser.AddParsedSubObject(ctlHfrenpdcode)
        ctlHfadvpdcode = __BuildControlhfadvpdcode()
        parser.AddParsedSubObject(ctlHfadvpdcode)
        ctlHfmlcpdcode = __BuildControlhfmlcpdcode()
        parser.AddParsedSubObject(ctlHfmlcpdcode)
        ctlHfsplpdcode = __BuildControlhfsplpdcode()
        parser.AddParsedSubObject(ctlHfsplpdcode)
        ctlHdnrpcslno = __BuildControlhdnrpcslno()
        parser.AddParsedSubObject(ctlHdnrpcslno)
        ctlHfPatientID = __BuildControlhfPatientID()
        parser.AddParsedSubObject(ctlHfPatientID)
        ctlHfvisitslno = __BuildControlhfvisitslno()
        parser.AddParsedSubObject(ctlHfvisitslno)
        ctlHfuserCode = __BuildControlhfuserCode()
        parser.AddParsedSubObject(ctlHfuserCode)
        ctlHfBLCode = __BuildControlhfBLCode()
        parser.AddParsedSubObject(ctlHfBLCode)
        ctlHidNewIns = __BuildControlhidNewIns()
        parser.AddParsedSubObject(ctlHidNewIns)
        ctlHfblockstatus = __BuildControlhfblockstatus()
        parser.AddParsedSubObject(ctlHfblockstatus)
        ctlHdnTriage = __BuildControlhdnTriage()
        parser.AddParsedSubObject(ctlHdnTriage)
        ctlHdnTotConAmt = __BuildControlhdnTotConAmt()
        parser.AddParsedSubObject(ctlHdnTotConAmt)
        ctlHdndecimalcount = __BuildControlhdndecimalcount()
        parser.AddParsedSubObject(ctlHdndecimalcount)
        ctlHdnedit = __BuildControlhdnedit()
        parser.AddParsedSubObject(ctlHdnedit)
        ctlBtDoctor = __BuildControlbtDoctor()
        parser.AddParsedSubObject(ctlBtDoctor)
        ctlBtSession = __BuildControlbtSession()
        parser.AddParsedSubObject(ctlBtSession)
        ctlBtSex = __BuildControlbtSex()
        parser.AddParsedSubObject(ctlBtSex)
        ctlBtnloadRefby = __BuildControlbtnloadRefby()
        parser.AddParsedSubObject(ctlBtnloadRefby)
        ctlRptRegistration = __BuildControlRptRegistration()
        parser.AddParsedSubObject(ctlRptRegistration)
        ctlLblTotPayable = __BuildControllblTotPayable()
        parser.AddParsedSubObject(ctlLblTotPayable)
        ctlDivimgSearch = __BuildControldivimgSearch()
        parser.AddParsedSubObject(ctlDivimgSearch)
        ctlBtnRegistration = __BuildControlbtnRegistration()
        parser.AddParsedSubObject(ctlBtnRegistration)
        ctlBtnRegClose = __BuildControlbtnRegClose()
        parser.AddParsedSubObject(ctlBtnRegClose)
        ctlBtnadvsav = __BuildControlbtnadvsav()
        parser.AddParsedSubObject(ctlBtnadvsav)
        ctlBtPatientSearch = __BuildControlbtPatientSearch()
        parser.AddParsedSubObject(ctlBtPatientSearch)
        container.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control7))
    End Sub

End Class
End Namespace
