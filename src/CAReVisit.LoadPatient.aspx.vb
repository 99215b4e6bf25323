' Fills a casualty revisit page for an existing patient from stored records. LoadPatient reads the
' patient row and the receipt master, copies them into form controls, and sets the page-level
' fields vsc_sl_no, rpc_sl_no and PatientrenewalDate. LoadOPVisitDetails reads txtPatientID and
' cmbPatientType, which LoadPatient fills, and may override vsc_sl_no. It then rebuilds the
' one-row doctor and fee grid and generates a token. fillCrsConDoc fills the referral drop-down
' from the patient's recent visits. Each routine catches and logs its own exceptions instead of
' rethrowing, and client-side effects are queued through RunScript.
Imports System
Imports System.Data
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.CORE
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region "SubProcedures"
    ''' <summary>
    ''' Returns True in every case, including after a logged exception, so the result cannot tell a
    ''' caller whether loading worked.
    ''' </summary>
    Private Function LoadPatient() As Boolean
        Dim ds As New DataTable
        Dim objGenFun As New GenFunction
        Dim renewalDate As DateTime
        Dim objPatientBLL As New PatientBLL
        Dim hospitalSettingsDto As New HospitalSettingsDto
        Dim objSettingBLL As New SettingsBLL
        Dim _rtnDt As New DataTable
        Dim objRegistration As New RegistrationBLL
        Dim patientData As New PatientDto

        Try
            hospitalSettingsDto = objSettingBLL.GetHospitalSettings()

            ' The hidden patient ID wins when it is set, for example after a postback; otherwise
            ' the "ptno" query-string value is used for the first load.
            If hfPatientID.Value <> "" Then
                ds = objPatientBLL.GetPatientById(hfPatientID.Value, "", "", "", "")
            Else

                ds = objPatientBLL.GetPatientById(Request("ptno"), "", "", "", "")

            End If

            RunScript("ClrRefBy();", True)

            ' The receipt lookup runs on hdnrpcslno whether or not a patient row was found, so the
            ' bill number and payment type can be filled even when the patient fields stay blank.
            _rtnDt = objRegistration.OPReceiptMastDetail(hdnrpcslno.Value, "")

            If _rtnDt.Rows.Count > 0 Then
                txtBillNo.Value = _rtnDt.Rows(0).Item("RP_NO").ToString
                If Not IsDBNull(_rtnDt.Rows(0).Item("rpc_cacr")) Then
                    cmbPaymentType.SelectedValue = If(IsDBNull(_rtnDt.Rows(0).Item("rpc_cacr")) = True, "", _rtnDt.Rows(0).Item("rpc_cacr"))
                End If
            End If

            If ds.Rows.Count > 0 Then
                txtPatientID.Value = ds.Rows(0)("PT_NO")


                ' The visit date shows the renewal date when there is one and falls back to the
                ' registration date; if both are null, txtDate keeps its earlier value.
                If Not IsDBNull(ds.Rows(0)("ptd_renw")) Then
                    txtDate.Value = objGenFun.GetDateString(ds.Rows(0)("ptd_renw"), "dd/MM/yyyy")
                ElseIf Not IsDBNull(ds.Rows(0)("PTD_DATE")) Then
                    txtDate.Value = objGenFun.GetDateString(ds.Rows(0)("PTD_DATE"), "dd/MM/yyyy")
                End If

                txtFirstName.Value = ds.Rows(0)("PTC_PTNAME")
                txtSurname.Value = IIf(IsDBNull(ds.Rows(0)("PtMiddleName")), "", ds.Rows(0)("PtMiddleName"))
                ' Without a date of birth, the age fields come from the stored year, month and day
                ' ages, each "00" when null. The DOB box is set to "00/00/0000" only when
                ' hdnautodob is "N". With a DOB, the client-side SetAge script works out the age
                ' instead.
                If IsDBNull(ds.Rows(0)("PTD_DOB")) Then
                    txtAgeYears.Value = IIf(IsDBNull(ds.Rows(0)("PTN_YEARAGE")), "00", ds.Rows(0)("PTN_YEARAGE"))
                    txtAgeMonths.Value = IIf(IsDBNull(ds.Rows(0)("PTN_MONTHAGE")), "00", ds.Rows(0)("PTN_MONTHAGE"))
                    txtAgeDays.Value = IIf(IsDBNull(ds.Rows(0)("PTN_DAYAGE")), "00", ds.Rows(0)("PTN_DAYAGE"))
                    If hdnautodob.Value <> "N" Then
                    Else
                        txtDOB.Value = "00/00/0000"
                    End If
                Else
                    txtDOB.Value = objGenFun.GetDateString(ds.Rows(0)("PTD_DOB"), "dd/MM/yyyy")
                    RunScript("SetAge('" & txtDOB.Value.Trim() & "');", True)
                End If
                cmbPatientType.SelectedValue = IIf(IsDBNull(ds.Rows(0)("PT_CODE")), "", ds.Rows(0)("PT_CODE"))
                ' A null renewal date becomes an empty string before conversion, so
                ' PatientrenewalDate gets whatever ConvertToDate leaves in renewalDate for empty
                ' input.
                Dim renewDt As String = IIf(IsDBNull(ds.Rows(0)("PTD_RENW")), "", ds.Rows(0)("PTD_RENW"))
                _genfun.ConvertToDate(renewDt, renewalDate, "dd/MM/yyyy")
                PatientrenewalDate = renewalDate

                txtAdd1.Value = IIf(IsDBNull(ds.Rows(0)("PTC_LOADD1")), "", ds.Rows(0)("PTC_LOADD1"))

                txtMobile.Value = IIf(IsDBNull(ds.Rows(0)("PTC_MOBILE")), "", ds.Rows(0)("PTC_MOBILE"))

                txtHomePhone.Value = IIf(IsDBNull(ds.Rows(0)("PTC_LOPHONE")), "", ds.Rows(0)("PTC_LOPHONE"))
                txtAdd3.Value = IIf(IsDBNull(ds.Rows(0)("PTC_LOADD3")), "", ds.Rows(0)("PTC_LOADD3"))
                txtAdd4.Value = IIf(IsDBNull(ds.Rows(0)("PTC_LOADD4")), "", ds.Rows(0)("PTC_LOADD4"))
                txtCity.Value = IIf(IsDBNull(ds.Rows(0)("REGION")), "", ds.Rows(0)("REGION"))
                hidCity.Value = IIf(IsDBNull(ds.Rows(0)("REGIONCODE")), "", ds.Rows(0)("REGIONCODE"))
                txtDistEmirates.Value = IIf(IsDBNull(ds.Rows(0)("PTC_LOADD2")), "", ds.Rows(0)("PTC_LOADD2"))
                txtNationality.Value = IIf(IsDBNull(ds.Rows(0)("PTC_NATIONALITY")), "", ds.Rows(0)("PTC_NATIONALITY"))
                hidNationality.Value = IIf(IsDBNull(ds.Rows(0)("NATIONALCODE")), "", ds.Rows(0)("NATIONALCODE"))

                ' These page-level serial numbers carry the patient's last receipt and visit to
                ' later steps; LoadOPVisitDetails reads vsc_sl_no and may overwrite it.
                rpc_sl_no = IIf(IsDBNull(ds.Rows(0)("RPC_SLNO")), "", ds.Rows(0)("RPC_SLNO"))
                vsc_sl_no = IIf(IsDBNull(ds.Rows(0)("VSC_SLNO")), "", ds.Rows(0)("VSC_SLNO"))

                patientData.Ptc_Patient = IIf(IsDBNull(ds.Rows(0)("PTC_LOPIN")), "", ds.Rows(0)("PTC_LOPIN"))
                patientData.Foreigner = IIf(IsDBNull(ds.Rows(0)("FOREIGNER")), "", ds.Rows(0)("FOREIGNER"))
                patientData.PtServiceNo = IIf(IsDBNull(ds.Rows(0)("PTC_SERVNO")), "", ds.Rows(0)("PTC_SERVNO"))
                patientData.PtcInsurance = IIf(IsDBNull(ds.Rows(0)("PTC_INSURANCE")), "", ds.Rows(0)("PTC_INSURANCE"))
                patientData.PtcInsuranceCompany = IIf(IsDBNull(ds.Rows(0)("PTC_INSURANCECOMPANY")), "", ds.Rows(0)("PTC_INSURANCECOMPANY"))
                ' With no stored patient type, the hospital's default type is selected and the
                ' combo is locked. A stored code is applied only if the list contains it, so an
                ' unknown code leaves the earlier selection in place.
                If IsDBNull(ds.Rows(0)("PT_CODE")) = True Then
                    cmbPatientType.SelectedValue = hospitalSettingsDto.DefaultPatientType
                    cmbPatientType.Enabled = False
                ElseIf Not IsNothing(cmbPatientType.Items.FindByValue(ds.Rows(0)("PT_CODE"))) Then
                    cmbPatientType.SelectedValue = ds.Rows(0)("PT_CODE")
                End If


                If IsDBNull(ds.Rows(0)("PTC_TYPE")) = False AndAlso Not IsNothing(cmbPaymentType.Items.FindByValue(ds.Rows(0)("PTC_TYPE"))) Then
                End If

                If IsDBNull(ds.Rows(0)("SalutationCode")) = True Then

                Else
                    cmbtitle.SelectedValue = ds.Rows(0)("SalutationCode")

                End If



                ' Maps the stored full gender word to the one-letter combo value, for example
                ' "Female" gives "F". Any other word leaves the combo unchanged.
                If IsDBNull(ds.Rows(0)("PTC_SEX")) = False Then
                    If ds.Rows(0)("PTC_SEX") = "Female" Then
                        cmbGender.Text = "F"
                    ElseIf ds.Rows(0)("PTC_SEX") = "Male" Then
                        cmbGender.Text = "M"
                    ElseIf ds.Rows(0)("PTC_SEX") = "Transgender" Then
                        cmbGender.Text = "T"
                    ElseIf ds.Rows(0)("PTC_SEX") = "Others" Then
                        cmbGender.Text = "O"

                    End If
                End If

            End If

            '********Disable Insurance Tab Starts********'
            RunScript("$(document).ready(function() { $('input, select,  textarea','#Insuretbl').attr('disabled','disabled'); });", False)
            '********Disable Insurance Tab Ends********'

        Catch ex As Exception
            ' The exception's message and the raw request URL are written to the log file together
            ' with the method name.
            Dim _genfun = New GenFunction
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the doctor-consultation grid for this revisit from the patient's last visit, then
    ''' recalculates totals through GetAmount.
    ''' </summary>
    Private Sub LoadOPVisitDetails()
        Try

            Dim dt As New DataTable
            Dim hrs As Integer
            Dim mins As Integer
            Dim s As String
            Dim colon As String
            Dim _genfun = New GenFunction
            Dim objCANewRegistrationBLL As New CANewRegistrationBLL
            Dim _rtn As New ReceiptDTO
            Dim _visitData As New VisitDto
            Dim visitslnoFromIns As String
            Dim vDocode As String
            Dim visitScDt As New DataTable
            Dim ipdt As New DataTable



            Dim session As String
            Dim dtTemp As New DataTable

            ' Reset clears both the rows and the columns of the shared _DtProList, so the 20
            ' columns are added again on every call.
            _DtProList.Reset()
            _DtProList.Columns.Add("Slno")
            _DtProList.Columns.Add("Doctor")
            _DtProList.Columns.Add("DoCode")
            _DtProList.Columns.Add("Session")
            _DtProList.Columns.Add("SessionCode")
            _DtProList.Columns.Add("ConsultingRoom")
            _DtProList.Columns.Add("ConRoomCode")
            _DtProList.Columns.Add("TimeOrToken")
            _DtProList.Columns.Add("ConsultFee")
            _DtProList.Columns.Add("AdvFee")
            _DtProList.Columns.Add("SpecialFee")
            _DtProList.Columns.Add("Amount")
            _DtProList.Columns.Add("DisPerc")
            _DtProList.Columns.Add("DisAmount")
            _DtProList.Columns.Add("Pd_Code")
            _DtProList.Columns.Add("Removed")
            _DtProList.Columns.Add("Saved")
            _DtProList.Columns.Add("Edited")
            _DtProList.Columns.Add("ItemSlno")
            _DtProList.Columns.Add("Token")


            colon = ""
            session = ""
            ' A renewal receipt found for this patient, hospital and outlet replaces the vsc_sl_no
            ' left by LoadPatient; otherwise that value is kept.
            ipdt = objCANewRegistrationBLL.GetReceiptNoFromMastForRenewal(txtPatientID.Value, hfmhcode.Value, hfoucode.Value)

            If ipdt.Rows.Count > 0 Then

                vsc_sl_no = ipdt.Rows(0).Item("VSC_SLNO").ToString
            End If

            dt = objCANewRegistrationBLL.GetVisitDetailsForRevisit(vsc_sl_no)

            If dt.Rows.Count > 0 Then

                cmbChartFor.SelectedValue = dt.Rows(0).Item("vsc_Type").ToString.Trim

                visitslnoFromIns = dt.Rows(0).Item("SC_CODE").ToString.Trim

                ' Only an "N" or an empty value clears the medico-legal checkbox; any other stored
                ' value ticks it.
                If dt.Rows(0).Item("VSC_MLC").ToString = "N" Or dt.Rows(0).Item("VSC_MLC").ToString = "" Then
                    chkMLCForPatient.Checked = False

                Else
                    chkMLCForPatient.Checked = True
                End If


                hrs = 0
                mins = 0
                ' billDate is parsed from the registration date box and drives both token
                ' generation and the fee lookup.
                _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                Dim da_docCode As String = ""
                da_docCode = dt.Rows(0).Item("DO_CODE").ToString()

                hfDoCode.Value = dt.Rows(0).Item("DO_CODE").ToString()

                ' The token is generated for the visit's doctor and session on the bill date, then
                ' stored as both TimeOrToken and Token.
                s = GenerateToken(billDate, da_docCode, dt.Rows(0).Item("CS_CODE").ToString(), hfmhcode.Value)

                _Dtprow = _DtProList.NewRow

                ' Because _DtProList was just reset, it has no rows here, so this row gets Slno 1
                ' and ItemSlno 2.
                If _DtProList.Rows.Count = 0 Then
                    _Dtprow("Slno") = 1
                    _Dtprow("ItemSlno") = 2
                Else
                    _Dtprow("Slno") = _DtProList.Rows.Count + 1
                    _Dtprow("ItemSlno") = _DtProList.Rows.Count + 2
                End If
                dtTemp = New DataTable

                visitSCDt = New DataTable
                Dim doctorBL As New DoctorBLL


                ' vsc_sl_no is overwritten with the literal "NULL" on the page itself, not only
                ' for this call. In "S" edit mode the fee lookup receives that string; otherwise
                ' it receives the hidden visit serial.
                vsc_sl_no = "NULL"
                If hdnedit.Value = "S" Then
                    visitSCDt = doctorBL.GetDoctorFee(txtPatientID.Value, da_docCode, vsc_sl_no, billDate, "", cmbPatientType.SelectedValue, hfmhcode.Value, "", "N")
                Else
                    visitSCDt = doctorBL.GetDoctorFee(txtPatientID.Value, da_docCode, hfvisitslno.Value, billDate, "", cmbPatientType.SelectedValue, hfmhcode.Value, "", "N")
                End If

                Dim DAdvArray() As String
                ' ConsultFee is read as a comma-separated pair: the consultation amount, then the
                ' discount percent. It must contain a comma, and empty parts become "0". For
                ' example, "500,10" gives a fee of 500 and a discount of 10%. Without a fee row,
                ' both are 0.
                DAdvArray = New String() {"0", "0"}
                ' These checks act on the literal "0" defaults, so they only matter once the fee
                ' row's split replaces the array.
                If DAdvArray(0) = "" Then
                    DAdvArray(0) = "0"
                End If
                If DAdvArray(1) = "" Then
                    DAdvArray(1) = "0"
                End If

                If visitSCDt.Rows.Count > 0 Then
                    DAdvArray = visitSCDt.Rows(0).Item("ConsultFee").Split(",")
                    If DAdvArray(0) = "" Then
                        DAdvArray(0) = "0"
                    End If
                    If DAdvArray(1) = "" Then
                        DAdvArray(1) = "0"
                    End If
                End If

                _Dtprow("Doctor") = dt.Rows(0).Item("DOC_NAME").ToString
                _Dtprow("DoCode") = dt.Rows(0).Item("DO_CODE").ToString
                _visitData.DoctorCode = dt.Rows(0).Item("DO_CODE").ToString
                _rtn.Do_Code = dt.Rows(0).Item("DO_CODE").ToString
                _visitData.DoctorCode = dt.Rows(0).Item("DO_CODE").ToString
                vDocode = dt.Rows(0).Item("DO_CODE").ToString
                _Dtprow("Session") = dt.Rows(0).Item("CSC_DESC").ToString
                _Dtprow("SessionCode") = dt.Rows(0).Item("CS_CODE").ToString
                _Dtprow("ConsultingRoom") = dt.Rows(0).Item("CRC_DESC").ToString
                _Dtprow("ConRoomCode") = dt.Rows(0).Item("VSC_ROOMCODE").ToString
                _Dtprow("TimeOrToken") = s
                _Dtprow("Token") = s
                ' The discount percent is stored, but DisAmount is always written as 0 here. With
                ' "500,10", adjustAmount is 500 × 10 / 100 = 50 and goes no further in this
                ' method.
                _Dtprow("DisPerc") = FormatNumber(DAdvArray(1), decimalCount)
                Dim adjustAmount As Decimal = FormatNumber((CDec(DAdvArray(0)) * (CDec(_Dtprow("DisPerc"))) / 100), 2)
                _Dtprow("DisAmount") = FormatNumber(0, decimalCount)
                _Dtprow("Pd_Code") = ""

                ' The amount is the consultation fee minus the page-level advance fee plus the
                ' special fee, and the latter two are not set here. With a fee of 500, an advance
                ' of 0 and a special fee of 0, the amount is 500. The fee columns are rounded to
                ' whole numbers, while Amount keeps decimalCount places.
                totconfee = FormatNumber(DAdvArray(0), decimalCount)
                totfee = totconfee - totadvfee + totSPfee
                _Dtprow("ConsultFee") = FormatNumber(totconfee, 0)
                _Dtprow("AdvFee") = FormatNumber(totadvfee, 0)
                _Dtprow("AdvFee") = FormatNumber(totadvfee, 0)
                _Dtprow("SpecialFee") = FormatNumber(totSPfee, 0)
                _Dtprow("Amount") = FormatNumber(totfee, decimalCount)
                _DtProList.Rows.Add(_Dtprow)
                _DtProList.AcceptChanges()
                RptRegistration.DataSource = _DtProList
                RptRegistration.DataBind()


                ' After binding, the txtDoctor box in the last repeater item gets the focus, which
                ' here is the single row just added.
                Dim dynamicTextBox1 As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("txtDoctor")
                dynamicTextBox1.Focus()

            End If

            ' GetAmount runs even when no visit row was found, so totals are refreshed for an
            ' empty grid too.
            GetAmount()

        Catch ex As Exception
            ' The _genfun declared inside Try is out of scope in Catch, so this refers to a
            ' page-level _genfun.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the referral-by list with the patient's recent consultations. The list is cleared
    ''' first, so an empty result leaves no stale entries.
    ''' </summary>
    Private Sub fillCrsConDoc()

        Dim noOfDays As Integer
        Dim dt As New DataTable
        Dim cabl As New CANewRegistrationBLL
        Try
            ' noOfDays starts at 0 and is passed to the lookup. The message below shows its value
            ' as it stands after the call.
            dt = cabl.GetCrsVisitRefDoc(txtPatientID.Value.Trim, noOfDays)
            cmbcrRefBy.Items.Clear()
            If dt.Rows.Count = 0 Then
                ' With no recent visits, an info message is shown, the client clears the referral
                ' selection, and the combo is left empty and still disabled.
                RunScript("ShowError('Info', 'This patient has not visit for last " & noOfDays & " days');ClrRefBy();", True)
                Exit Sub
            End If
            ' Each entry shows CrsConDtl and posts back Prkey. Only after a successful bind is the
            ' combo enabled on the client.
            cmbcrRefBy.DataSource = dt
            cmbcrRefBy.DataTextField = "CrsConDtl"
            cmbcrRefBy.DataValueField = "Prkey"
            cmbcrRefBy.DataBind()
            RunScript("$('#cmbcrRefBy').removeAttr('disabled');", True)
        Catch ex As Exception
            Dim _genfun = New GenFunction
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region

End Class
