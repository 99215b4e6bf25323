' Handles the doctor selection on a casualty revisit page and fills in the fee fields for the
' doctor entered in the repeater's footer row. When the doctor button posts back,
' btDoctor_ServerClick rejects a doctor already listed in the repeater items and stops on
' non-consulting days. It then calls GetRegistrationorRenewalchrg, which runs
' GetRegistrationorRenewal for each listed doctor to set txtRegRenewalAmt, and then fills the
' footer fee inputs from CANewRegistrationBLL tables. Amounts are written as strings formatted
' with decimalCount, and the page fields regFee, splFee and advFee are shared with
' GetOpFeeDetails.
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data
Imports Cylaza
Imports Cylaza.Mediware
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web
Imports System.Web.SessionState
Imports System.IO
Imports System.Globalization

Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


#Region "Page Buttons"
    ''' <summary>
    ''' Runs the steps in a fixed order: duplicate check, non-consulting-day check, registration or
    ''' renewal amount, then consultation and special fees. Any early exit leaves the footer fee
    ''' inputs unchanged. The checks use the footer's hidFootDoCode, while the fee lookups use
    ''' hfDoCode and hfmhcode.
    ''' </summary>
    Protected Sub btDoctor_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btDoctor.ServerClick
        Dim rgnBLL As New CANewRegistrationBLL
        Dim dtConsultationFee As New DataTable
        Dim dtOPFees As DataTable
        Dim doAmount As Decimal
        Dim ConsultationFeeAmt As Decimal = Nothing
        Dim docdate As Date 'Added on 10-may-2017
        Dim DoctorCode As String

        Dim isDuplicateDoctor As Boolean
        Dim rptItemCount As Integer

        Try

            DoctorCode = ""
            isDuplicateDoctor = False
            ' The repeater's last control is the footer, and its first child holds the footer
            ' inputs. The same path is used again whenever the footer's controls are needed below.
            Dim item As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
            DoctorCode = CType(item.FindControl("hidFootDoCode"), HtmlInputHidden).Value
            'Function implemented for Doubt #142
            For rptItemCount = 0 To RptRegistration.Items.Count - 1
                ' The loop does not stop at the first match, so every listed row with the same
                ' code has its background colour cleared.
                If (DoctorCode = CType(RptRegistration.Items(rptItemCount).FindControl("hidDoCode"), HtmlInputHidden).Value) Then
                    isDuplicateDoctor = True
                    Dim rwDoctor As HtmlTableRow = CType(RptRegistration.Items(rptItemCount).FindControl("rwSeleceted"), HtmlTableRow)
                    rwDoctor.Style(HtmlTextWriterStyle.BackgroundColor) = ""
                End If
            Next rptItemCount
            ' Clearing the footer's name and code inputs means the rejected doctor is not posted
            ' again. Focus then returns to txtDoctor for a new entry.
            If (isDuplicateDoctor) Then
                With RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                    CType(.FindControl("txtDoctor"), HtmlInputText).Value = ""
                    CType(.FindControl("hdfFootDoctor"), HtmlInputHidden).Value = ""
                    CType(.FindControl("hidFootDoCode"), HtmlInputHidden).Value = ""
                End With
                _genfun.RunScript(Me, "CntrlDisable();", True)
                _genfun.RunScript(Me, "ShowError('Warning','Duplicate Doctor');", True)
                RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("txtDoctor").Focus()
                Exit Sub
            End If

            _genfun.ConvertToDate(hfDocDate.Value, docdate, "dd/MM/yyyy")

            ' A non-consulting day ends the handler before any fee is read or written.
            If GetNonConsultingDays(hfDoCode.Value) Then
                _genfun.RunScript(Me, "CntrlDisable();", True)
                _genfun.RunScript(Me, "ShowError('Warning','Non Consulting Days');", True)
                Exit Sub
            End If

            ' Runs before the consultation fee is filled, so txtRegRenewalAmt is recomputed from
            ' the currently listed doctors on every selection.
            Call GetRegistrationorRenewalchrg()

            dtConsultationFee = rgnBLL.GetDoctorFeeForRenewal(hfDoCode.Value)
            dtOPFees = rgnBLL.GetOPFeeDetails(hfmhcode.Value) 'To fetch OP Fee details

            ' A hospital with no OP fee row keeps the fees at 0. Blank columns are skipped because
            ' converting an empty string to Decimal would throw.
            If dtOPFees.Rows.Count > 0 Then
                If (dtOPFees.Rows(0)("opn_regfee").ToString) <> "" Then
                    regFee = dtOPFees.Rows(0)("opn_regfee").ToString
                End If

                If (dtOPFees.Rows(0)("opn_splfee").ToString) <> "" Then
                    splFee = dtOPFees.Rows(0)("opn_splfee").ToString
                End If

                If (dtOPFees.Rows(0)("opn_advfee").ToString) <> "" Then
                    advFee = dtOPFees.Rows(0)("opn_advfee").ToString
                End If
            End If

            ' With no doctor-fee row, the footer fee inputs keep their previous values and only
            ' the client script at the end runs.
            If dtConsultationFee.Rows.Count > 0 Then
                item = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)

                'Added on 03052016 to fetch full consulting fee, Doubt#40
                If Not IsDBNull(dtConsultationFee.Rows(0)("DON_CRCONSULT")) Then
                    ' The full consulting fee applies only when ChkCrsCns is ticked and the fee is
                    ' not zero. Otherwise Don_ConFirst is used, and 0 when it is DBNull.
                    ConsultationFeeAmt = dtConsultationFee.Rows(0)("DON_CRCONSULT")
                End If

                ' Example: ChkCrsCns ticked and DON_CRCONSULT of 500 gives 500. Ticked with
                ' DON_CRCONSULT of 0, or not ticked, falls back to Don_ConFirst, for instance 300.
                ' With decimalCount of 2, FormatNumber shows this as "500.00" or "300.00".
                If ChkCrsCns.Checked And ConsultationFeeAmt <> 0 Then
                    CType(item.FindControl("txtConsultFee"), HtmlInputText).Value = FormatNumber(ConsultationFeeAmt, Convert.ToInt32(decimalCount))
                Else
                    ConsultationFeeAmt = 0
                    If Not IsDBNull(dtConsultationFee.Rows(0)("Don_ConFirst")) Then
                        ConsultationFeeAmt = dtConsultationFee.Rows(0)("Don_ConFirst")
                    End If
                    CType(item.FindControl("txtConsultFee"), HtmlInputText).Value = FormatNumber(ConsultationFeeAmt, Convert.ToInt32(decimalCount))
                End If

                ' The discount percent and advance fee are reset to zero for each newly chosen
                ' doctor. Because of this, the amount below subtracts nothing and the discount
                ' works out to 0.
                CType(item.FindControl("hidFootDisPerc"), HtmlInputHidden).Value = "0.00"
                CType(item.FindControl("txtAdvFee"), HtmlInputText).Value = "0.00"

                ' A non-zero special fee is written as the Decimal's plain string, and a zero fee
                ' is written as "0.00".
                If splFee <> 0 Then
                    CType(item.FindControl("txtSpecialFee"), HtmlInputText).Value = splFee
                Else
                    CType(item.FindControl("txtSpecialFee"), HtmlInputText).Value = "0.00"
                End If

                ' The amount is consultation fee minus advance plus special fee, with the two
                ' inputs read back as text. Example: 300 - 0.00 + 50 = 350.
                CType(item.FindControl("txtAmount"), HtmlInputText).Value = Convert.ToDecimal(ConsultationFeeAmt) - Convert.ToDecimal(CType(item.FindControl("txtAdvFee"), HtmlInputText).Value) + Convert.ToDecimal(CType(item.FindControl("txtSpecialFee"), HtmlInputText).Value)

                'discount percentage amount logic added on 06032016
                doAmount = FormatNumber(Convert.ToDecimal(CType(item.FindControl("txtAmount"), HtmlInputText).Value) * Convert.ToDecimal(CType(item.FindControl("hidFootDisPerc"), HtmlInputHidden).Value) / 100, 2)
                ' doAmount is amount × discount percent / 100, rounded to 2 places and then stored
                ' with decimalCount places. With percent 10 on 350 it would be 35.00, but here the
                ' percent was just set to "0.00".
                CType(item.FindControl("hidFootDisAmt"), HtmlInputHidden).Value = FormatNumber(doAmount, Convert.ToInt32(decimalCount))

                CType(item.FindControl("txtSession"), HtmlInputText).Focus()
            End If

            _genfun.RunScript(Me, "SetDateFormat();CntrlDisable();", True)
        Catch ex As Exception
            ' Errors are logged and not rethrown, and shown to the user.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' The message is JavaScript-encoded so that quotes in it cannot break the ShowError
            ' call string.
            _genfun.RunScript(Me, "ShowError('Error','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');", True)
        End Try
    End Sub

    ''' <summary>
    ''' Resets txtRegRenewalAmt and then calls GetRegistrationorRenewal for each listed doctor. Each
    ''' call rewrites txtRegRenewalAmt, so the value left after the loop comes from the last listed
    ''' doctor.
    ''' </summary>
    Private Sub GetRegistrationorRenewalchrg()
        Dim docode As String

        Dim dtDoctorFees As New DataTable
        Dim IsRegistration As Boolean
        Dim IsRenewal As Boolean
        Dim i As Integer

        Dim dtOpFees As New DataTable
        Dim dtPatFees As New DataTable


        Try
            txtRegRenewalAmt.Value = "0" 'Added on 06Sep2013


            ' Each pass also reloads the doctor, OP and patient fee tables, so only the last
            ' doctor's tables are still held after the loop.
            For i = 0 To RptRegistration.Items.Count - 1
                'added on 06Sep2013 to implement Rgn/Rnw Amount for all Doctors.


                dtDoctorFees = New CANewRegistrationBLL().GetDoctorFeeForRenewal(CType(RptRegistration.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value)
                docode = CType(RptRegistration.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value

                'Fetching OPFee Details
                dtOpFees = New CANewRegistrationBLL().GetOPFeeDetails(Session("HoCode"))

                'Fetching Patient Registration Fee Details
                dtPatFees = New CANewRegistrationBLL().GetPatientRegistrationDetails()

                ' IsRegistration keeps only the last call's result. It is False when that call hit
                ' a missing period setting or an exception, or when the list is empty.
                IsRegistration = GetRegistrationorRenewal(docode)


            Next

            If IsRenewal = True And dtDoctorFees.Rows.Count > 0 Then

                'RenewalFees need to take from Patient Fees Master
                If Convert.ToDecimal(IIf(dtDoctorFees.Rows(0)("don_renfee").ToString <> "", dtDoctorFees.Rows(0)("don_renfee").ToString, "0")) <> 0 Then
                    txtRegRenewalAmt.Value = FormatNumber(dtDoctorFees.Rows(0)("don_renfee").ToString, Convert.ToInt32(decimalCount))
                Else 'if op Fee Master not given check the values from this Master
                    If dtOpFees.Rows.Count > 0 Then
                        'RenewalFees need to take from Patient Fees Master
                        txtRegRenewalAmt.Value = FormatNumber(dtOpFees.Rows(0)("opn_renfee").ToString, Convert.ToInt32(decimalCount))
                    End If
                End If

            ElseIf Not IsRegistration Then
                ' When the last result is False, the amount is forced to a formatted zero, for
                ' example "0.00" with decimalCount of 2.
                txtRegRenewalAmt.Value = FormatNumber(0, Convert.ToInt32(decimalCount))
            End If

            ' With an empty list, the footer doctor is evaluated instead, so the first doctor
            ' still gets an amount. This runs after the zeroing above and overwrites it.
            If RptRegistration.Items.Count = 0 Then
                Dim item As Control = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
                IsRegistration = GetRegistrationorRenewal(CType(item.FindControl("hidFootDoCode"), HtmlInputHidden).Value)
            End If
        Catch ex As Exception
            ' Errors are only logged here, and txtRegRenewalAmt keeps whatever was last written to
            ' it.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try


    End Sub


    ''' <summary>
    ''' Writes the registration or renewal charge for one doctor into txtRegRenewalAmt. It returns
    ''' True when the evaluation finishes. It returns False when doctor-wise mode has no period set,
    ''' or when any lookup or conversion throws.
    ''' </summary>
    Private Function GetRegistrationorRenewal(ByVal docode As String) As Boolean
        Dim IsReg As Integer
        Dim regcharge As Decimal
        Dim dtDocFees As New DataTable
        Dim regperiod As Decimal
        Dim regprdtype As String = ""
        Dim renperiod As Decimal
        Dim rendate As Date
        Dim rentype As String = ""
        Dim IsRegistration As Boolean
        Dim result As Boolean
        Dim entrydate As Date
        Dim renewalcount As Integer

        Dim dtOpFees As New DataTable
        Dim dtPatFees As New DataTable

        regcharge = 0

        renewalcount = 0
        txtRegRenewalAmt.Value = "0"
        regperiod = 0
        renperiod = 0
        IsReg = 0
        Dim RenewalcountDoc As Integer = 0
        Dim rencharge_op As Decimal = 0
        Dim DocWiseRegRenew As String = ""
        Dim RegRenewAmt As Decimal = 0
        Dim cur_Date As String

        Try

            'added on 18/nov/2020 for avoiding  date format mismatch
            cur_Date = Date.Today.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' Today's date is formatted with the invariant culture and parsed back with the same
            ' pattern, so entrydate does not depend on the server culture. It is passed to
            ' Getactfeedetailscount below.
            _genfun.ConvertToDate(cur_Date, entrydate, "dd/MM/yyyy")

            'Getting registration or renewal
            'Getting Registaion date from Doctor Master for each doctor
            dtDocFees = New CANewRegistrationBLL().GetDoctorFeeForRenewal(docode)

            'patient-wise renewal
            RenewalcountDoc = New CANewRegistrationBLL().Getactfeedetailscount(txtPatientID.Value, docode, Session("HoCode"), entrydate)
            'Fetching OPFee Details
            dtOpFees = New CANewRegistrationBLL().GetOPFeeDetails(Session("HoCode"))

            'Fetching Patient Registration Fee Details
            dtPatFees = New CANewRegistrationBLL().GetPatientRegistrationDetails()

            ' From the doctor master, DON_RENFEE becomes regcharge only when it is non-zero, with
            ' a blank value treated as "0". A blank period is also read as 0.
            If dtDocFees.Rows.Count > 0 Then

                'Checking Registration Fee
                'Reg Fee and RenPeriod has been taken from Doctor Master
                If Convert.ToDecimal(IIf(dtDocFees.Rows(0)("DON_RENFEE").ToString <> "", dtDocFees.Rows(0)("DON_RENFEE").ToString, "0")) <> 0 Then
                    regcharge = Convert.ToDecimal(IIf(dtDocFees.Rows(0)("DON_RENFEE").ToString <> "", dtDocFees.Rows(0)("DON_RENFEE").ToString, "0"))
                End If


                regperiod = Convert.ToDecimal(IIf(dtDocFees.Rows(0)("DON_REGRENPERIOD").ToString = "", "0", dtDocFees.Rows(0)("DON_REGRENPERIOD").ToString))
                regprdtype = dtDocFees.Rows(0)("DOC_REGRENPRDTYPE").ToString

            End If


            ' The OP fee master supplies a fallback renewal charge and the mhc_docwiseregren flag,
            ' which chooses the branch below.
            If dtOpFees.Rows.Count > 0 Then
                'Renewal charge check if the value is not there
                If Convert.ToDecimal(IIf(dtOpFees.Rows(0)("OPN_RENFEE").ToString <> "", dtOpFees.Rows(0)("OPN_RENFEE").ToString, "0")) <> 0 Then
                    rencharge_op = Convert.ToDecimal(IIf(dtOpFees.Rows(0)("OPN_RENFEE").ToString <> "", dtOpFees.Rows(0)("OPN_RENFEE").ToString, "0"))
                End If

                'Checking if the renewal fee is doctor wise
                DocWiseRegRenew = dtOpFees.Rows(0)("mhc_docwiseregren").ToString
            End If


            If dtPatFees.Rows.Count > 0 Then
                ' Unlike the other columns, OPN_RENPRD is converted without a blank guard. A blank
                ' value throws, which makes the function return False.
                renperiod = Convert.ToDecimal(dtPatFees.Rows(0)("OPN_RENPRD").ToString)
                rentype = dtPatFees.Rows(0)("OPC_RENTYPE").ToString
            End If


            ' The doctor's own fee wins over the OP fee. Example: DON_RENFEE 100 with OPN_RENFEE
            ' 150 gives 100, and a blank DON_RENFEE gives 150.
            If regcharge <> 0 Then
                RegRenewAmt = regcharge

            Else
                RegRenewAmt = rencharge_op
            End If

            'Checking if the renewal fee is doctor wise
            If DocWiseRegRenew = "Y" Then
                'if the values against the patient are not set in both Doctor and Fees Master.
                'then alert must fire
                If regprdtype = "" And rentype = "" Then
                    ' Exit Function returns without assigning the result, so the caller receives
                    ' False. The warning is passed to RunScript with False as its second argument.
                    RunScript("ShowError('Warning','No Registration Renewal Period Set for Doctor.Contact Administrator.');", False)
                    IsRegistration = False
                    Exit Function
                ElseIf regperiod = 0 And renperiod = 0 Then
                    RunScript("ShowError('Warning','No Registration Renewal Period Set for Doctor.Contact Administrator.');", False)
                    IsRegistration = False
                    Exit Function
                End If


                ' In doctor-wise mode, the charge applies only when Getactfeedetailscount returns
                ' 0 for this patient, doctor and hospital on entrydate. Any other count gives
                ' zero.
                If RenewalcountDoc = 0 Then
                    txtRegRenewalAmt.Value = FormatNumber(RegRenewAmt, Convert.ToInt32(decimalCount))

                Else
                    txtRegRenewalAmt.Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                End If
            Else
                'Checking for renewal fee
                If renperiod > 0 Then
                    ' Outside doctor-wise mode, GettingRenewalDate decides the charge from
                    ' txtDate, today, the renewal period and the renewal type. When renperiod is
                    ' 0, the unformatted "0" written at the start is left in place.
                    _genfun.ConvertToDate(txtDate.Value, rendate, "dd/MM/yyyy")
                    result = New CANewRegistrationBLL().GettingRenewalDate(rendate, Date.Now.Date, renperiod, rentype)
                    If result Then
                        txtRegRenewalAmt.Value = FormatNumber(RegRenewAmt, Convert.ToInt32(decimalCount))
                    Else
                        txtRegRenewalAmt.Value = FormatNumber(0, Convert.ToInt32(decimalCount))
                    End If
                End If

            End If
            IsRegistration = True

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            IsRegistration = False

        End Try

        Return IsRegistration

    End Function
#End Region


#Region "Custom Function"

    ''' <summary>
    ''' Only when hfmenu is "R" does this copy the OP fee columns into regFee, splFee, advFee and
    ''' renewalFee and show the registration fee in txtRegRenewalAmt. Blank columns are skipped and
    ''' keep their earlier values.
    ''' </summary>
    Private Sub GetOpFeeDetails()
        Dim dtFeeDetails As DataTable
        Dim cBLL As CANewRegistrationBLL
        Dim totdeppercentamt As Decimal
        Dim visitdate As Date
        Dim objGenFun As GenFunction

        Try
            cBLL = New CANewRegistrationBLL
            dtFeeDetails = cBLL.GetOPFeeDetails(hfmhcode.Value)
            totdeppercentamt = 0

            If dtFeeDetails.Rows.Count > 0 Then
                ' billDate is parsed from txtRegDate with the same dd/MM/yyyy pattern the other
                ' methods use.
                _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                visitdate = billDate & " " & TimeOfDay.ToString("h:mm:ss tt")

                If hfmenu.Value = "R" Then
                    If dtFeeDetails.Rows(0)("opn_regfee").ToString <> "" Then
                        regFee = dtFeeDetails.Rows(0)("opn_regfee").ToString
                        txtRegRenewalAmt.Value = FormatNumber(regFee, Convert.ToInt32(decimalCount))
                    End If


                    If dtFeeDetails.Rows(0)("opn_splfee").ToString <> "" Then
                        splFee = dtFeeDetails.Rows(0)("opn_splfee").ToString
                    End If


                    If dtFeeDetails.Rows(0)("opn_advfee").ToString <> "" Then
                        advFee = dtFeeDetails.Rows(0)("opn_advfee").ToString
                    End If

                    If dtFeeDetails.Rows(0)("OPN_RENFEE").ToString <> "" Then
                        renewalFee = dtFeeDetails.Rows(0)("OPN_RENFEE").ToString
                    End If
                End If
            End If
        Catch ex As Exception
            ' Logging here goes through a new GenFunction instance rather than _genfun.
            objGenFun = New GenFunction
            objGenFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
#End Region
End Class
