Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class Casualty_CAReVisit

    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

#End Region

#Region "SaveVisit"

    ''' <summary>
    ''' Handles the registration button. It checks for a duplicate visit, a blank patient ID and an
    ''' empty doctor list, in that order. If every check passes, it either opens the cash collection
    ''' popup or saves right away. billDate is filled from txtRegDate first because the duplicate
    ''' check in the loop below reads it.
    ''' </summary>
    Protected Sub btnRegistration_ServerClick(sender As Object, e As EventArgs) Handles btnRegistration.ServerClick
        Dim objGen As New GenFunction
        Dim objVisit As CANewRegistrationBLL
        Dim visitvalue As Integer = 0
        objVisit = New CANewRegistrationBLL()
        _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")

        '-----------Duplicate Entry----------
        Dim strMessage As String
        ' CheckVisit is called once per doctor row and the results are added into visitvalue, so a
        ' positive count from any row marks the whole entry as a duplicate. For example, rows
        ' returning 0 and 1 give 1. Checkvisitstatus is asked per row as well. A "Y" from any row
        ' sets hdnvisitcount to "1", and nothing in this loop sets it back.
        For i As Int32 = 0 To RptRegistration.Items.Count - 1
            visitvalue = visitvalue + objVisit.CheckVisit((txtPatientID.Value), CType(RptRegistration.Items(i).FindControl("hidDoCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value, CType(RptRegistration.Items(i).FindControl("hidSessionCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value, billDate, Session("HoCode"))
            strMessage = ""
            strMessage = objVisit.Checkvisitstatus(CType(RptRegistration.Items(i).FindControl("hidDoCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value, txtPatientID.Value, Session("HoCode"))
            If strMessage = "Y" Then
                hdnvisitcount.Value = "1"
            End If
        Next

        ' The duplicate warning is skipped when hidNewIns is "update", so re-saving an existing
        ' visit gets past this check. Only the final Else branch goes on to save; every earlier
        ' branch just shows a warning and re-registers the client scripts.
        If visitvalue > 0 And hidNewIns.Value <> "update" Then
            RunScript("ShowError('Warning','Duplicate visit Entry.Cannot Save.');", False)
            _genfun.RunScript(Me, "SetDateFormat();CntrlDisable();", False)
        ElseIf txtPatientID.Value.Trim() = "" Then
            RunScript("ShowError('Warning','Patient ID cannot be blank.');", False)
            txtPatientID.Value = ""
            txtPatientID.Focus()
            _genfun.RunScript(Me, "SetDateFormat();CntrlDisable();", True)
        ElseIf RptRegistration.Items.Count = 0 Then
            RunScript("ShowError('Warning','Incomplete entry.');", False)
            RunScript("chkIncompEntry();", False)
            _genfun.RunScript(Me, "SetDateFormat();CntrlDisable();", False)
        Else
            'Referring doctor and doctor cannot be the same
            If RptRegistration.Items.Count > 0 And ChkCrsCns.Checked = True Then
                Dim doccode As String = ""
                ' The referring doctor value is split on "|" and only its first part is used as
                ' the doctor code, so "D01|5" gives "D01". If any selected doctor row has that
                ' same code, the handler warns and exits before anything is saved.
                Dim strcs() As String = cmbcrRefBy.SelectedValue().Split("|"c)
                doccode = strcs(0).Trim()

                For i As Int32 = 0 To RptRegistration.Items.Count - 1

                    If CType(RptRegistration.Items(i).FindControl("hidDoCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value = doccode Then
                        Me.RunScript("ShowError('Warning','Selected doctor and referred doctor cannot be same');", False)
                        RptRegistration.Focus()
                        _genfun.RunScript(Me, "SetDateFormat();CntrlDisable();", False)
                        Exit Sub
                    End If

                Next
            End If
            ' Because And binds tighter than Or, this block runs when years is filled and months
            ' is blank, or whenever days is blank. Inside it, whichever of months and days is
            ' blank becomes "00".
            If txtAgeYears.Value <> "" And txtAgeMonths.Value = "" Or txtAgeDays.Value = "" Then
                If txtAgeMonths.Value = "" Then
                    txtAgeMonths.Value = "00"
                End If
                If txtAgeDays.Value = "" Then
                    txtAgeDays.Value = "00"
                End If
            End If

            ' The payment popup fields are reset before the popup is shown or the save runs. For
            ' payment type "C", SaveVisit reads the cheque, card, expiry, bank and swipe fields,
            ' so this reset stops values from an earlier entry being carried into this receipt.
            ' Zero amounts are formatted with hdndecimalcount decimal places.
            txtcheqPOP.Value = FormatNumber(0, hdndecimalcount.Value)
            txtchqdatePOP.Value = String.Empty
            txtchqnoPOP.Value = String.Empty
            txtcardnmPOP.Value = String.Empty
            txtcreditPOP.Value = FormatNumber(0, hdndecimalcount.Value)
            txtaccnoPOP.Value = String.Empty
            cardnoPOP.Value = String.Empty
            ddlBankpymt.SelectedValue = "0"
            txtbanknmPOP.Value = String.Empty
            ddlBank.SelectedValue = "0"
            txtexpdatePOP.Value = String.Empty
            txtauthcodePOP.Value = String.Empty
            ddlSwipe.SelectedValue = "0"

            ' For payment type "C" no save happens in this request; only the ShowCashCollection
            ' client script is registered. For every other payment type, the save handler is
            ' called directly with the same sender and event arguments.
            If cmbPaymentType.SelectedValue = "C" Then
                _genfun.RunScript(Me, "ShowCashCollection();", True)
            Else
                btnadvsav_ServerClick(sender, e)
            End If
            _genfun.RunScript(Me, "CntrlDisable();", False)
        End If
    End Sub

    ''' <summary>
    ''' This is the single save path, reached either by the direct call above or by a post back from
    ''' btnadvsav. It registers the TriageCheck script, saves, then reloads triage. SaveVisit's
    ''' Boolean result is not looked at here, so LoadTriage runs whatever the outcome of the save.
    ''' </summary>
    Protected Sub btnadvsav_ServerClick(sender As Object, e As EventArgs) Handles btnadvsav.ServerClick
        _genfun.RunScript(Me, "TriageCheck();", False)
        SaveVisit()
        LoadTriage()
    End Sub

#End Region

    ''' <summary>
    ''' Builds the patient DTO that SaveVisit passes to the business layer. It returns Nothing after
    ''' a warning when the first name is blank or when the gender list is still on index 0. It also
    ''' returns Nothing after logging if any step throws, for example when the repeater has no rows
    ''' at the DO_CODE line.
    ''' </summary>
    Private Function GetPatientDto() As Cylaza.Mediware.CAS.Core.CANewRegPatientDto
        Dim ptDate As System.DateTime
        Dim objreg As New CANewRegPatientDto
        Dim objVisit As New CANewRegistrationBLL()
        Dim objGen As New GenFunction

        Try
            If txtFirstName.Value.Trim() = "" Then
                RunScript("ShowError('Warning','First Name cannot be blank');", False)
                txtFirstName.Focus()
                Return Nothing
            Else
                objreg.PtFirstName = txtFirstName.Value
                ' PtFullName receives only the first name; the surname text goes into PtMiddleName
                ' two lines below.
                objreg.PtFullName = txtFirstName.Value()
            End If

            objreg.PtNo = txtPatientID.Value
            objreg.PatientType = cmbPatientType.SelectedValue
            objreg.PtMiddleName = txtSurname.Value
            ' PtDate is set only when the registration date parses as dd/MM/yyyy; otherwise the
            ' DTO keeps its default for that property.
            If objGen.ConvertToDate(txtRegDate.Value, ptDate, "dd/MM/yyyy") Then objreg.PtDate = ptDate
            objreg.SalutationCode = cmbtitle.SelectedValue
            If cmbGender.SelectedIndex = 0 Then
                RunScript("ShowError('Warning','Select Gender');", False)
                cmbGender.Focus()
                Return Nothing
            Else
                objreg.PtGender = cmbGender.SelectedValue
            End If
            If txtDOB.Value.Trim() <> "" Then
                objGen.ConvertToDate(txtDOB.Value, ptDate, "dd/MM/yyyy")
                objreg.PtDOB = ptDate
            End If
            ' In each of the three age parts, the value "-1" is stored as 0. Any other text is
            ' assigned as it stands, which is why the registration handler fills blank months and
            ' days with "00" before saving.
            If txtAgeYears.Value = "-1" Then
                objreg.YearAge = 0
            Else : objreg.YearAge = txtAgeYears.Value
            End If
            If txtAgeMonths.Value = "-1" Then
                objreg.MonthAge = 0
            Else : objreg.MonthAge = txtAgeMonths.Value
            End If
            If txtAgeDays.Value = "-1" Then
                objreg.DayAge = 0
            Else : objreg.DayAge = txtAgeDays.Value
            End If
            objreg.PtAddress1 = txtAdd1.Value
            objreg.PtAddress3 = txtAdd3.Value
            objreg.PtAddress4 = txtAdd4.Value
            objreg.PtCity = txtCity.Value
            objreg.PtRegionCode = hidCity.Value
            objreg.Emirates = txtDistEmirates.Value
            objreg.DistEmiratesCode = hidDistEmirates.Value

            ' When no nationality was typed, the OPC_NATION column from the first row of the
            ' registration settings table is used as the default. An empty table makes this line
            ' throw, and the method then returns Nothing through the catch.
            If txtNationality.Value <> "" Then
                objreg.PtNationality = txtNationality.Value
            Else
                Dim objregBLL As New RegistrationBLL()
                Dim objzone As DataTable
                objzone = New DataTable()

                objzone = objregBLL.GetPatientRegistrationDetails()
                objreg.PtNationality = objzone.Rows(0)("OPC_NATION").ToString()
            End If

            objreg.PtNationalityCode = hidNationality.Value

            Dim dtRegType As New DataTable
            ' Rpc_Type takes regtype from the first row of GetRegType, or "" when the table has no
            ' rows.
            dtRegType = objVisit.GetRegType

            If dtRegType.Rows.Count > 0 Then
                objreg.Rpc_Type = dtRegType.Rows(0)("regtype").ToString
            Else
                objreg.Rpc_Type = ""
            End If

            objreg.mhcode = hfmhcode.Value
            objreg.ptCode = cmbPatientType.SelectedValue
            '********* To save only upto 2 decimal digits*********
            objreg.ptnTotal = CDec(FormatNumber(lblTotPayable.InnerText, 2))
            objreg.ptnRegFee = CDec(FormatNumber(txtRegRenewalAmt.Value, 2))
            '********* To save only upto 2 decimal digits*********
            objreg.PtNo = txtPatientID.Value

            objreg.UserCode = Session("UserCode").ToString()


            objreg.Foreigner = "N"
            ' The menu mode decides Ptc_Patient: hfmenu "R" gives "N", and any other value gives
            ' "V".
            If hfmenu.Value = "R" Then
                objreg.Ptc_Patient = "N"
            Else
                objreg.Ptc_Patient = "V"
            End If
            If chkMLCForPatient.Checked = True Then
                objreg.ptmlc = "Y"
            Else
                objreg.ptmlc = "N"
            End If

            objreg.PtHomePhone = txtHomePhone.Value
            objreg.PtMobile = txtMobile.Value
            objreg.PtcInsurance = "N"
            objreg.PatientType = cmbPatientType.SelectedValue
            objreg.Ptc_Type = cmbPaymentType.SelectedValue
            ' hfPatientID is kept in step with the number placed in the DTO so that later code on
            ' the page reads the same patient number.
            hfPatientID.Value = objreg.PtNo
            objreg.ptnRegFee = CDec(FormatNumber(txtRegRenewalAmt.Value, 2))

            objreg.HospitalCode = hfmhcode.Value
            ' The DTO's doctor code always comes from the first repeater row, even when several
            ' doctors are selected.
            objreg.DO_CODE = CType(RptRegistration.Items(0).FindControl("hidDoCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value

            Return objreg
        Catch ex As Exception
            Dim objLogGen As New GenFunction
            objLogGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Resets the patient and fee fields after a search or a save, but leaves txtPatientID alone.
    ''' This lets the search handler clear the form and then call LoadPatient for the same number.
    ''' Setting hidNewIns to "Y" makes the next SaveVisit take its new-insert branches. Any error is
    ''' logged, not rethrown.
    ''' </summary>
    Private Sub ClearPatientDetails()
        Try
            txtFirstName.Value = String.Empty
            txtSurname.Value = String.Empty
            txtDOB.Value = String.Empty
            txtAgeYears.Value = String.Empty
            txtAgeMonths.Value = String.Empty
            txtAgeDays.Value = String.Empty
            cmbPaymentType.SelectedIndex = 0
            txtAdd1.Value = String.Empty
            txtMobile.Value = String.Empty
            txtHomePhone.Value = String.Empty
            txtAdd3.Value = String.Empty
            txtAdd4.Value = String.Empty
            txtCity.Value = String.Empty
            hidCity.Value = String.Empty
            txtDistEmirates.Value = String.Empty
            txtNationality.Value = String.Empty
            hidNationality.Value = String.Empty
            txtRegRenewalAmt.Value = String.Empty
            cmbtitle.SelectedIndex = 0
            cmbGender.SelectedIndex = 0
            lblTotPayable.InnerText = "0.00"
            txtRegRenewalAmt.Value = String.Empty
            chkMLCForPatient.Checked = False
            chkMLC.Checked = False
            txtWhoBrought.Value = String.Empty

            'setting credit limit to blank
            lblcreditlimit.InnerHtml = ""
            lblcreditlimit.Visible = False
            'setting MLC Amount to 0.00 and disabling it
            txtMLCAmount.Value = "0.00"
            txtMLCAmount.Disabled = True
            ' FillRepeater("") rebuilds the doctor repeater, so the doctor rows from the previous
            ' entry are dropped along with the other fields.
            FillRepeater("")
            txtRegDate.Value = DateTime.Today.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            RunScript("ClrRefBy();", True)        'clear ref by
            ' In menu mode "R", a new patient number is generated each time the form is cleared.
            If hfmenu.Value = "R" Then
                GeneratePatientNo()
            End If
            hidNewIns.Value = "Y"
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#Region "Change in Title"

#Region "btSex_ServerClick"

    ''' <summary>
    ''' Looks up the chosen title's SAC_SEX value and selects it in the gender list. There is no Try
    ''' here, so an empty result or a value missing from the gender list throws out of the handler.
    ''' </summary>
    Protected Sub btSex_ServerClick(sender As Object, e As EventArgs) Handles btSex.ServerClick
        Dim ds As DataTable = New DataTable()
        Dim strSex As String = ""
        Dim objVisit As New CANewRegistrationBLL()
        ds = objVisit.GetSalutationForRegistration(cmbtitle.SelectedValue)
        strSex = ds.Rows(0)("SAC_SEX").ToString()
        cmbGender.SelectedValue = strSex
        _genfun.RunScript(Me, "SetDateFormat();", False)

    End Sub

#End Region


#End Region

    ''' <summary>
    ''' Gets the next visit number for the hospital in hfmhcode and shows it in txtVisitNo. On
    ''' failure it logs the error and returns "".
    ''' </summary>
    Private Function GetVisitNo() As String
        Dim sVisit As String = ""
        Dim objVisit As New CANewRegistrationBLL()
        Try
            sVisit = objVisit.GetVisitNoForRenewal(hfmhcode.Value)
            txtVisitNo.Value = sVisit
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        Return sVisit
    End Function
    ''' <summary>
    ''' Runs three checks in order, and each one stops at its first failure: the patient number must
    ''' be valid, the patient must not be in the death register, and the patient must not be
    ''' blocked. Every failure shows a warning, re-enables txtPatientID and returns False; a thrown
    ''' error is logged and also returns False.
    ''' </summary>
    Private Function ValidationForRevisit() As Boolean
        Try
            Dim _RegBLL As New RegistrationBLL()
            Dim sResult As String = _RegBLL.CheckValidOpNumber(txtPatientID.Value)

            ' CheckValidOpNumber's string result counts as invalid when it is "False" or "0".
            If sResult = "False" Or sResult = "0" Then
                RunScript("ShowError('Warning','No such patient.');", False)
                txtPatientID.Value = String.Empty
                txtPatientID.Focus()
                txtPatientID.Disabled = False
                Return False
            End If
            Dim sPtNo As String = ""
            sPtNo = _RegBLL.CheckDeathOfPatient(txtPatientID.Value, 0)
            ' CheckDeathOfPatient returns "0" for a patient with no death entry; any other value
            ' stops the visit.
            If sPtNo <> "0" Then
                RunScript("ShowError('Warning','Already entered in death register. Cannot enter.');", False)
                txtPatientID.Disabled = False
                Return False
            End If
            '**************Patinet block case****************
            Dim dt As New DataTable()
            Dim sReason As String = ""
            Dim sStatus As String = ""
            dt = _RegBLL.CheckBlockPatient(txtPatientID.Value)
            If dt.Rows.Count > 0 Then
                sReason = dt.Rows(0)("PtMsg").ToString()
                sStatus = dt.Rows(0)("PTC_STOP").ToString()
                ' A patient counts as blocked only when PTC_STOP on the first returned row is "Y".
                ' The PtMsg reason is read but is not included in the warning.
                If sStatus = "Y" Then
                    hfblockstatus.Value = "blocked"
                    RunScript("ShowError('Warning','The patient is blocked.');", False)
                    txtPatientID.Disabled = False
                    Return False
                End If
            End If
            '**************Patinet block case****************
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Handles patient search. It normalises the number, counts earlier visits, validates the
    ''' patient and clears the form. It then warns about any pharmacy due and reloads the patient.
    ''' In menu mode "V" it also works out the renewal or advance fee, and finally recomputes the
    ''' charges and totals. Errors are logged, not shown.
    ''' </summary>
    Protected Sub btPatientSearch_ServerClick(sender As Object, e As EventArgs) Handles btPatientSearch.ServerClick
        Dim objPatient As New Cylaza.Mediware.CAS.Domain.PatientBLL()
        Dim strVisitcount As String = ""
        Dim objVisit As New CANewRegistrationBLL()
        Try
            txtPatientID.Value = objPatient.PatientNumberConvert(txtPatientID.Value.Trim())

            hfPatientID.Value = txtPatientID.Value

            Dim patientRevisitDetails As DataTable
            patientRevisitDetails = objVisit.Getvisitkeydetails(txtPatientID.Value, Session("HoCode"))

            ' Counts the rows whose VSC_FROM is 'V' and stores that count in hdnvisitcount,
            ' replacing any earlier value.
            strVisitcount = patientRevisitDetails.Select("[VSC_FROM]='V'").Count

            hdnvisitcount.Value = strVisitcount

            ' Validation runs only when the converted patient number is not empty. A failed check
            ' leaves the form uncleared and exits.
            If (txtPatientID.Value <> "") Then
                If Not ValidationForRevisit() Then Exit Sub
            End If
            ClearPatientDetails()
            Dim sDue As String = ""
            sDue = objVisit.CheckPharmacyDuePatient(txtPatientID.Value, hfmhcode.Value)
            '*************Due payment case
            If sDue <> "False" And sDue <> "0" Then
                _genfun.RunScript(Me, "ShowError('Warning','The patient already has a due of Rs.  " + sDue + "');", False)
                txtPatientID.Focus()
                txtPatientID.Disabled = False
            End If
            LoadPatient()
            Dim dt As New DataTable
            Dim sAddregfee As String = ""
            If hfmenu.Value = "V" Then

                Dim dta As New DataTable
                dta = objVisit.GetOPFeeDetails(hfmhcode.Value)
                If dta.Rows.Count > 0 Then
                    _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")

                    ' The advance booking check uses the registration date combined with the
                    ' current time of day.
                    Dim billdatetime As DateTime = CStr(billDate) + " " + TimeOfDay.ToString("h:mm:ss tt")

                    Dim objAdv As String = objVisit.CheckAdvanceBookingOfPatient(billdatetime, txtPatientID.Value, hfmhcode.Value)

                    ' With no advance booking ("N"), the fee is a renewal fee, and it is charged
                    ' only when CheckRenewalOfPatient returns "1". The patient type's
                    ' ptc_addregfee must also be "Y". A doctor renewal fee (DON_RENFEE) other than
                    ' "0" is used first; otherwise the OP fee OPN_RENFEE is used. In every other
                    ' case txtRegRenewalAmt becomes 0.
                    If objAdv = "N" Then
                        If dta.Rows(0)("OPN_RENFEE").ToString() <> "" Then
                            renewalFee = dta.Rows(0)("OPN_RENFEE").ToString()
                        End If

                        Dim bconsultancy As String = ""
                        Dim renewaltype As String = ""
                        Dim renewalper As String = ""
                        Dim dtRegDetails As DataTable = objVisit.GetPatientRegistrationDetails()

                        If dtRegDetails.Rows.Count > 0 Then

                            renewaltype = dtRegDetails.Rows(0)("OPC_RENTYPE").ToString()
                            renewalper = dtRegDetails.Rows(0)("OPN_RENPRD").ToString()
                        End If

                        bconsultancy = objVisit.CheckRenewalOfPatient(PatientrenewalDate, Date.Now, renewalper, renewaltype)

                        If bconsultancy = "1" Then
                            dt = objVisit.CheckPatientFee(cmbPatientType.SelectedValue)
                            If dt.Rows.Count > 0 Then
                                ptc_feetype = dt.Rows(0)("ptc_feetype").ToString()
                                sAddregfee = dt.Rows(0)("ptc_addregfee").ToString()
                                ptc_addregfee = dt.Rows(0)("ptc_addregfee").ToString()
                            End If

                        Else
                            txtRegRenewalAmt.Value = CStr(0)
                        End If
                        ' sAddregfee is filled only in the renewal-due branch above, so when
                        ' renewal is not due this test fails and the amount stays 0.
                        If sAddregfee = "Y" Then
                            Dim adddt As New DataTable
                            adddt = objVisit.GetDoctorFeeForRenewal(hfDoCode.Value)

                            If adddt.Rows.Count > 0 Then
                                If adddt.Rows(0)("DON_RENFEE").ToString() <> "0" Then
                                    renewalFee = adddt.Rows(0)("DON_RENFEE").ToString()
                                    txtRegRenewalAmt.Value = FormatNumber(renewalFee, Convert.ToInt32(decimalCount))
                                Else
                                    If dta.Rows(0)("OPN_RENFEE").ToString() <> "" Then
                                        renewalFee = CStr(Convert.ToDecimal(dta.Rows(0)("OPN_RENFEE").ToString()))
                                        txtRegRenewalAmt.Value = FormatNumber(renewalFee, Convert.ToInt32(decimalCount))
                                    End If
                                End If
                            End If

                        Else
                            txtRegRenewalAmt.Value = CStr(0)
                        End If
                    Else
                        ' With an advance booking, the amount is renewalFee plus the OP advance
                        ' fee. A blank OPN_ADVFEE counts as zero. In this branch renewalFee keeps
                        ' whatever value the page field already holds. For example, 50 and 20 with
                        ' 2 decimal places give "70.00".
                        If dta.Rows(0)("OPN_ADVFEE").ToString() = "" Then
                            advFee = Decimal.Zero
                        Else
                            advFee = dta.Rows(0)("OPN_ADVFEE").ToString()
                        End If
                        'renewal fee plus advance fee
                        txtRegRenewalAmt.Value = FormatNumber(Convert.ToDecimal(renewalFee) + Convert.ToDecimal(advFee), Convert.ToInt32(decimalCount))
                    End If

                End If
            End If
            ' The registration or renewal charge and the payable total are recomputed after the
            ' fee fields above have been set, so the totals include them.
            GetRegistrationorRenewalchrg()

            GetAmount()
            _genfun.RunScript(Me, "Tabsetting();", False)
            _genfun.RunScript(Me, "SetDateFormat();CntrlDisable();", False)
            Dim txtPatDoctor As HtmlControls.HtmlInputText
            ' Focus goes to the txtDoctor box inside the repeater's last child control, which is
            ' found by its position rather than by a row index.
            txtPatDoctor = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("txtDoctor")
            txtPatDoctor.Focus()
        Catch ex As Exception
            Dim objGen As New GenFunction
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub



End Class
