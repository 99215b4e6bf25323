' A visit renewal page that prepares its form on load. On every request, Page_Load copies session
' codes into hidden fields, reads the hospital's decimal count and applies the cross-consult
' checkbox state. On the first request it binds the dropdowns, binds an empty registration
' repeater and loads the payment-code fields. It then either loads an existing visit named in the
' query string, using hdnedit "E", or fetches a new visit number, using hdnedit "S". The hidden
' fields and page fields set here are the state that later handlers and client script read.
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page

    '------- For Pay popup-------

    '----- End--------


    Private Sub FillRepeater(Optional ByVal ReqNo As String = "")
        Try

            ' Binding a table that has these columns but no rows gives the repeater zero items, so
            ' any rows it showed before are dropped. Columns added by name alone are string-typed.
            Dim dt As New DataTable
            dt.Columns.Add("Slno")
            dt.Columns.Add("Doctor")
            dt.Columns.Add("DoCode")
            dt.Columns.Add("Session")
            dt.Columns.Add("SessionCode")
            dt.Columns.Add("ConsultingRoom")
            dt.Columns.Add("ConRoomCode")
            dt.Columns.Add("TimeOrToken")
            dt.Columns.Add("ConsultFee")
            dt.Columns.Add("AdvFee")
            dt.Columns.Add("SpecialFee")
            dt.Columns.Add("Amount")
            dt.Columns.Add("Removed")
            dt.Columns.Add("Saved")
            dt.Columns.Add("Edited")
            dt.Columns.Add("ItemSlno")
            dt.Columns.Add("Token")

            RptRegistration.DataSource = dt
            RptRegistration.DataBind()

        Catch ex As Exception
            ' The exception is logged with the method name and the raw URL rather than rethrown,
            ' so the page keeps loading.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dt As DataTable = New DataTable
        Dim dtSaluataion As DataTable = New DataTable
        Dim criteria As Cylaza.Mediware.CAS.Core.Criteria
        Dim hospitalDto As Cylaza.Mediware.CAS.Core.HospitalDto
        Dim hospitalBll As Cylaza.Mediware.CAS.Domain.HospitalBLL
        Dim newRegBll As Cylaza.Mediware.CAS.Domain.CANewRegistrationBLL = New Cylaza.Mediware.CAS.Domain.CANewRegistrationBLL
        Dim ptltcode As String = ""
        ' These copies run on postbacks too, so the hidden fields always match the current
        ' session.
        hfmhcode.Value = Session("HoCode")
        hfopdcCode.Value = Session("CAOpdCode")
        ' Unlike the CStr calls around it, ToString needs UserCode to be present in the session,
        ' and Page_Load has no Try around it.
        hfuserCode.Value = Session("UserCode").ToString()
        hfBLCode.Value = CStr(Session("CABLCode"))
        hfoucode.Value = CStr(Session("CACounterCode"))
        ' The page class leaves the District/Emirates row out with HIDEEMIRATES=Y. Mono raises a
        ' change event on postback for inputs that were never rendered, which event validation
        ' refuses, so they are hidden on the server as well.
        txtDistEmirates.Visible = Request("HIDEEMIRATES") <> "Y"
        ' The companion hidden input follows the textbox, so both are rendered or both are
        ' omitted.
        hidDistEmirates.Visible = txtDistEmirates.Visible

        hospitalDto = New Cylaza.Mediware.CAS.Core.HospitalDto
        hospitalBll = New Cylaza.Mediware.CAS.Domain.HospitalBLL
        criteria = New Cylaza.Mediware.CAS.Core.Criteria
        ' Only the first hospital record is used, and indexing it needs the call to return at
        ' least one.
        hospitalDto = hospitalBll.Retrieve(criteria)(0)
        decimalCount = Convert.ToDecimal(hospitalDto.HospitalDecimal)
        hdndecimalcount.Value = decimalCount

        ' This check runs on every request. When it is checked, the client re-enables cmbcrRefBy;
        ' otherwise the server clears its items.
        If ChkCrsCns.Checked Then
            RunScript("$('#cmbcrRefBy').removeAttr('disabled');", True)
        Else
            cmbcrRefBy.Items.Clear()
        End If

        If Not IsPostBack Then
            Dim dt_Registration As DataTable = New Cylaza.Mediware.CAS.Domain.CANewRegistrationBLL().GetPatientRegistrationDetails()
            If dt_Registration.Rows.Count > 0 Then
                hdnautodob.Value = dt_Registration.Rows(0)("DOB_AUTOCAL").ToString()
            End If
            ' The invariant culture keeps the slashes and the day/month order fixed whatever the
            ' thread culture is.
            txtRegDate.Value = DateTime.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
            hfDocDate.Value = txtRegDate.Value
            LoadTriage()
            Call FillRepeater()
            BindChartFor()
            dt = _SettingsBLL.Getpatienttype("", "")
            Me.cmbPatientType.DataSource = dt
            Me.cmbPatientType.DataTextField = "PTC_DESC"
            Me.cmbPatientType.DataValueField = "PT_CODE"
            Me.cmbPatientType.DataBind()

            ''Default  PT clinic based
            ptltcode = newRegBll.GetPtCode(hfopdcCode.Value)
            ' The clinic's default patient type is preselected only when one exists, and it must
            ' be one of the PT_CODE values bound just above.
            If ptltcode <> "" Then
                Me.cmbPatientType.SelectedValue = ptltcode
            End If
            '--------------------- 
            dtSaluataion = newRegBll.GetSalutationForRegistration("")
            Me.cmbtitle.DataSource = dtSaluataion
            Me.cmbtitle.DataTextField = "SaAlias"
            Me.cmbtitle.DataValueField = "SaCode"
            Me.cmbtitle.DataBind()

            chkMLC.Checked = False

            hfmenu.Value = "V"
            isrenewal = False
            txtPatientID.Disabled = False
            txtPatientID.Value = ""
            ' The triage hidden field starts from OPtImedte's value.
            hdnTriage.Value = OPtImedte.Value
            Dim dtBank As DataTable = New DataTable()
            Dim ObjBLL As Cylaza.Mediware.CAS.Domain.OPAdvanceBLL = New Cylaza.Mediware.CAS.Domain.OPAdvanceBLL()
            dtBank.Clear()
            dtBank = ObjBLL.GetBankPaymentDetails()
            If dtBank.Rows.Count > 0 Then
                ddlBankpymt.DataSource = dtBank
                ddlBankpymt.DataTextField = "Bpc_Paytypes"
                ddlBankpymt.DataValueField = "Bp_Code"
                ddlBankpymt.DataBind()
            End If
            ' The placeholder goes in at index 0 after binding, so it is the default choice even
            ' when no bank payment rows came back.
            ddlBankpymt.Items.Insert(0, New ListItem("--Select--", "0"))

            ' Clearing the old table leaves ddlBankpymt's items in place, because DataBind already
            ' copied its rows into list items.
            dtBank.Clear()
            dtBank = ObjBLL.GetBankDetails()
            If dtBank.Rows.Count > 0 Then
                ddlBank.DataSource = dtBank
                ddlBank.DataTextField = "Bkc_Desc"
                ddlBank.DataValueField = "Bkc_Code"
                ddlBank.DataBind()
            End If
            ddlBank.Items.Insert(0, New ListItem("--Select--", "0"))
            ''' ------  Swipe machine -----
            dtBank.Clear()
            dtBank = ObjBLL.GetSwipemachines()
            If dtBank.Rows.Count > 0 Then
                ddlSwipe.DataSource = dtBank
                ddlSwipe.DataTextField = "Swc_Desc"
                ddlSwipe.DataValueField = "Bkc_Code"
                ddlSwipe.DataBind()
            End If
            ddlSwipe.Items.Insert(0, New ListItem("--Select--", "0"))
            ' hfmenu was set to "V" a few lines above, so this branch runs on every first load.
            If hfmenu.Value = "V" Then 'visit
                txtPatientID.Disabled = False
                registrationlablId.InnerText = " Reg.Renewal"
                hfmenu.Value = "V"
                hidNewIns.Value = "Y"

                'Visit No 
                lblVisit.Visible = True
                txtVisitNo.Visible = True

                '-----

                Dim dtreg As DataTable = newRegBll.GetPatientRegistrationDetails()
                If dtreg.Rows.Count > 0 Then
                    ' These page fields are assigned only when a registration settings row exists;
                    ' otherwise they keep their prior values.
                    reg_pd_code = dtreg.Rows(0)("REG_PD_CODE").ToString()
                    con_pd_code = dtreg.Rows(0)("CON_PD_CODE").ToString()
                    ren_pd_code = dtreg.Rows(0)("REN_PD_CODE").ToString()
                    adv_pd_code = dtreg.Rows(0)("ADV_PD_CODE").ToString()
                    mlc_pd_code = dtreg.Rows(0)("MLC_PD_CODE").ToString()
                    spl_pd_code = dtreg.Rows(0)("SPL_PD_CODE").ToString()
                End If

                ' When the page is opened from the visit search, the query string gives the
                ' patient, visit and receipt keys, and the page enters edit mode ("E", "update")
                ' before loading that visit.
                If Request("from") = "VisitEntrySearch" Then
                    hdnedit.Value = "E"
                    hdnrpcslno.Value = Request("rpcslno")
                    hfPatientID.Value = Request("ptno")
                    hfvisitslno.Value = Request("vscslno")

                    txtVisitNo.Value = Request("visitno")

                    hidNewIns.Value = "update" 'for edit
                    Call LoadPatient()

                    '-----  load receipt data for edited Visit No -----
                    Call LoadReceiptDetails()

                Else
                    ' A new visit uses save mode ("S") and a freshly fetched visit number, then
                    ' runs the client function CntrlDisable.
                    hdnedit.Value = "S"
                    Call GetVisitNo()
                    _genfun.RunScript(Me, "CntrlDisable();", False)
                End If

                lblRegDate.InnerText = "Date"
                ' txtPatientID was emptied above, so this check runs only if a call in this block
                ' filled it. A failed check leaves Page_Load before the final script registration.
                If txtPatientID.Value <> "" Then
                    If Not ValidationForRevisit() Then Exit Sub
                End If

            End If


        End If

        ' This runs on postbacks as well, so the client date format and height setup happens again
        ' after each round trip.
        _genfun.RunScript(Me, "SetDateFormat();ScreenHeight();", False)
    End Sub
    Private Sub BindChartFor()
        Try

            Dim objBll As New Cylaza.Mediware.CAS.Domain.VisitBLL
            Dim dt As New DataTable
            ' The current text is read as the filter before Items.Clear, since clearing first
            ' would lose it.
            dt = objBll.GetVisitTypeForRegistration(cmbChartFor.Text, "")
            cmbChartFor.Items.Clear()
            cmbChartFor.DataSource = dt
            cmbChartFor.DataTextField = "VSC_DESC"
            cmbChartFor.DataValueField = "VSC_TYPE"
            cmbChartFor.DataBind()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub
    Private Sub GeneratePatientNo()
        Try

            Dim regbll As New Cylaza.Mediware.CAS.Domain.RegistrationBLL()
            ' The number comes from the counter code held in the session.
            Dim patientid As String = regbll.GeneratePatientNo(CStr(Session("CACounterCode")), Nothing)
            ' The ID is left-padded with zeros to ten characters, so "4521" becomes "0000004521".
            ' A value longer than ten characters is left as is.
            txtPatientID.Value = patientid.PadLeft(10, "0"c)
            _genfun.RunScript(Me, "SetDateFormat();", False)

        Catch ex As Exception
            ' A failure here is only logged, so txtPatientID keeps its previous value.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try
    End Sub

End Class
