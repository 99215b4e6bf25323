Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class casualty_carevisit_aspx
    Inherits Global.Casualty_CAReVisit

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Casualty/CAReVisit.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(1) As String
            dependencies(0) = "~/Casualty/CAReVisit.aspx"
            dependencies(1) = "~/Casualty/CAReVisit.aspx.vb"
            __fileDependencies = GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Dim result As Boolean = False
            Return result
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As HtmlTitle
        Dim result As HtmlTitle
        Dim ctrl As HtmlTitle = New HtmlTitle()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Revisit "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As HtmlLink
        Dim result As HtmlLink
        Dim ctrl As HtmlLink = New HtmlLink()
        ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As HtmlLink
        Dim result As HtmlLink
        Dim ctrl As HtmlLink = New HtmlLink()
        ctrl.Href = "../css/EMRStyle.css"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As HtmlLink
        Dim result As HtmlLink
        Dim ctrl As HtmlLink = New HtmlLink()
        ctrl.Href = "../css/EMRPatientRecord.css"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHead1() As HtmlHead
        Dim result As HtmlHead
        Dim ctrl As HtmlHead = New HtmlHead("head")
        Head1 = ctrl
        ctrl.ID = "Head1"
        Dim title As HtmlTitle = __BuildControl__control2()
        Dim link1, link2, link3 As HtmlLink
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(title)
        link1 = __BuildControl__control3()
        parser.AddParsedSubObject(link1)
        link2 = __BuildControl__control4()
        parser.AddParsedSubObject(link2)
        link3 = __BuildControl__control5()
        parser.AddParsedSubObject(link3)
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderHead1))
        result = ctrl
        Return result
    End Function

    Private Sub __RenderHead1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        parameterContainer.Controls(0).RenderControl(__w)
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 0, 7239, True)
        __w.Write(Global.System.Web.HttpUtility.JavaScriptStringEncode(Request("From")))
        Me.WriteUTF8ResourceString(__w, 7239, 34703, True)
        __w.Write(Session("HoCode"))
        __w.Write("');" & vbCrLf & "                }" & vbCrLf & "                else {" & vbCrLf & "                    window.parent.$(""#CallingPageDiv"").attr('src', ""../OP/OPVisitEntrySearch.aspx?from=casualty&HoCode="" + '")
        __w.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 41942, 32011, True)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim result As ScriptManager
        Dim ctrl As ScriptManager = New ScriptManager()
        ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control6(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlupdateProgress1() As UpdateProgress
        Dim result As UpdateProgress
        Dim ctrl As UpdateProgress = New UpdateProgress()
        updateProgress1 = ctrl
        ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control6))
        ctrl.ID = "updateProgress1"
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLblPatId() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        LblPatId = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "LblPatId"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Patient ID"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPatientID() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtPatientID = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtPatientID"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient ID")
        ctrl.MaxLength = 10
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85px;")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdPunslno() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdPunslno = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdPunslno"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnbkslno() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnbkslno = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnbkslno"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdntime() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdntime = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdntime"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdntoken() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdntoken = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdntoken"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnapptime() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnapptime = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnapptime"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.Value = ""
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnautodob() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnautodob = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnautodob"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.Value = ""
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdntabid() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdntabid = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdntabid"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.Value = ""
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnvisitcount() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnvisitcount = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnvisitcount"
        ctrl.Value = ""
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnisseparate() As HtmlInputHidden
        Dim result As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        hdnisseparate = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnisseparate"
        ctrl.Value = ""
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblRegDate() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        lblRegDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblRegDate"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Reg. Date"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtRegDate() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtRegDate = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        ctrl.ID = "txtRegDate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
        ctrl.MaxLength = 10
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText clsDisabled")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtDate() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtDate = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        ctrl.ID = "txtDate"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "DD/MM/YYYY")
        ctrl.MaxLength = 10
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "AppSearchText")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 67px; display: none;")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblVisit() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        lblVisit = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblVisit"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Visit#"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtVisitNo() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtVisitNo = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        ctrl.ID = "txtVisitNo"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewText clsDisabled")
        ctrl.MaxLength = 10
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px; ")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLabel6() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        Label6 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Label6"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        Bill#"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtBillNo() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtBillNo = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        ctrl.ID = "txtBillNo"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewText clsDisabled")
        ctrl.MaxLength = 10
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px; ")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcmbPatientType() As DropDownList
        Dim result As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        cmbPatientType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cmbPatientType"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("name", "cmbPatientType")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("size", "1")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 141px;")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "O"
        item.Text = "OpCredit"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "C"
        item.Text = "Cash"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "R"
        item.Text = "Credit"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "M"
        item.Text = "Complimentary"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control8(ByVal __ctrl As ListItemCollection)
        Dim item1 As ListItem = __BuildControl__control9()
        __ctrl.Add(item1)
        Dim item2 As ListItem = __BuildControl__control10()
        __ctrl.Add(item2)
        Dim item3 As ListItem = __BuildControl__control11()
        __ctrl.Add(item3)
        Dim item4 As ListItem = __BuildControl__control12()
        __ctrl.Add(item4)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcmbPaymentType() As DropDownList
        Dim result As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        cmbPaymentType = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cmbPaymentType"
        ctrl.AutoPostBack = False
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("name", "ddlBill")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", "DisableCustomer(this.name)")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("size", "1")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 120px;")
        __BuildControl__control8(ctrl.Items)
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcmbChartFor() As DropDownList
        Dim result As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        cmbChartFor = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cmbChartFor"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("name", "cmbChartFor")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("size", "1")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 80px;")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblcreditlimit() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        lblcreditlimit = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblcreditlimit"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 24%; color: red;")
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlcmbtitle() As DropDownList
        Dim result As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        cmbtitle = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "cmbtitle"
        ctrl.AutoPostBack = False
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("name", "cmbtitle")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("onchange", "GetSex()")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("size", "1")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 100%;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "clsDisabled")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControllblCustomer() As HtmlGenericControl
        Dim result As HtmlGenericControl
        Dim ctrl As HtmlGenericControl = New HtmlGenericControl("label")
        lblCustomer = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "lblCustomer"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    First Name"))
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtFirstName() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtFirstName = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtFirstName"
        ctrl.Name = "txtFirstName"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "First Name")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width:85%; text-transform: uppercase;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 35
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewText Mandatory clsDisabled")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtSurname() As HtmlInputText
        Dim result As HtmlInputText
        Dim ctrl As HtmlInputText = New HtmlInputText()
        txtSurname = ctrl
        ctrl.TemplateControl = Me
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtSurname"
        ctrl.Name = "txtSurname"
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("placeholder", "Surname")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("style", "width: 90%; text-transform: uppercase;")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        ctrl.MaxLength = 30
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("class", "NewText clsDisabled")
        DirectCast(ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
        result = ctrl
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "M"
        item.Text = "Male"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "F"
        item.Text = "Female"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "T"
        item.Text = "Transgender"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As ListItem
        Dim result As ListItem
        Dim item As ListItem = New ListItem()
        item.Value = "O"
        item.Text = "Others"
        result = item
        Return result
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal __ctrl As ListItemCollection)
        Dim item1 As ListItem = __BuildControl__control14()
        __ctrl.Add(item1)
        Dim item2 As ListItem = __BuildControl__control15()
        __ctrl.Add(item2)
        Dim item3 As ListItem = __BuildControl__control16()
        __ctrl.Add(item3)
        Dim item4 As ListItem = __BuildControl__control17()
        __ctrl.Add(item4)
    End Sub
End Class
End Namespace
