' Code-behind for a casualty revisit page. It checks a doctor's non-consulting days, adds up the
' payable amount and splits it across cash, cheque and credit, and gives out a consultation token
' when a doctor session is chosen. The session click handler checks for leave, then checks session
' availability, then calls GenerateToken, which fills the entry row's token fields. The page
' shares the repeater's last child control and page fields such as token, isrenewal, renewalFee
' and decimalCount.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.SqlDataLayer

Public Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page



    ''' <summary>
    ''' Returns True when today's weekday name appears in the doctor's DOC_NONCON list. For example,
    ''' "Sunday Saturday" is split on spaces, and on a Saturday DayOfWeek gives "Saturday", so it
    ''' matches. The match is exact and case-sensitive, and an empty result table gives False.
    ''' </summary>
    Private Function GetNonConsultingDays(ByVal docode As String) As Boolean

        Dim dt As New DataTable
        Dim NonConDays As String()
        Dim NonConDay As String = ""
        dt = New CANewRegistrationBLL().GetDoctorFeeForRenewal(docode)

        If dt.Rows.Count > 0 Then
            NonConDays = dt.Rows(0).Item("DOC_NONCON").ToString.Split(" ")
            Dim dayOfWeek As String = DateTime.Now.DayOfWeek.ToString

            NonConDay = Array.Find(NonConDays, Function(day As String) day = dayOfWeek)

        End If
        ' Array.Find returns Nothing when no entry matches, and VB compares Nothing as an empty
        ' string, so an empty match also counts as not found.
        If NonConDay <> Nothing Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Totals the repeater rows' hidAmount values and adds the renewal and MLC amounts to get the
    ''' payable total. In the non-"R" mode it also prefills the settlement fields. Errors are logged
    ''' and not rethrown, so fields set before the failure keep their values.
    ''' </summary>
    Private Sub GetAmount()

        Try


            If hfmenu.Value = "R" Then
                Dim amt As String = 0
                Dim renamt As String = 0

                ' amt is a String, so each pass converts it to Double, adds the row amount and
                ' stores the result back as text. With rows of 100 and 50, amt ends as 150.
                For i As Integer = 0 To RptRegistration.Items.Count - 1

                    amt = CDbl(amt) + Convert.ToDouble(CType(RptRegistration.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)

                Next

                ' The renewal path also adds the page-level renewalFee. The other path treats an
                ' empty renewal box as 0, so with rows totalling 150, a renewal box of "20" and an
                ' empty MLC box, the total is 170.
                If isrenewal = True Then
                    renamt = CDbl(amt) + Convert.ToDouble(Convert.ToDecimal(txtRegRenewalAmt.Value)) + Convert.ToDouble(Convert.ToDecimal(renewalFee)) + Convert.ToDouble(Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)))

                Else


                    renamt = CDbl(amt) + Convert.ToDouble(Convert.ToDecimal(IIf(txtRegRenewalAmt.Value = "", "0", txtRegRenewalAmt.Value))) + Convert.ToDouble(Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)))
                End If
                lblTotPayable.InnerText = FormatNumber(renamt, Convert.ToInt32(decimalCount))
                ' hdnTotConAmt keeps only the row sum, without the renewal or MLC amounts.
                hdnTotConAmt.Value = amt

            Else
                Dim amt As String = 0
                Dim renamt As String = 0

                For i As Integer = 0 To RptRegistration.Items.Count - 1

                    amt = CDbl(amt) + Convert.ToDouble(CType(RptRegistration.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value)

                Next

                If isrenewal = True Then
                    renamt = CDbl(amt) + Convert.ToDouble(Convert.ToDecimal(txtRegRenewalAmt.Value)) + Convert.ToDouble(Convert.ToDecimal(renewalFee)) + Convert.ToDouble(Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)))

                Else

                    renamt = CDbl(amt) + Convert.ToDouble(Convert.ToDecimal(IIf(txtRegRenewalAmt.Value = "", "0", txtRegRenewalAmt.Value))) + Convert.ToDouble(Convert.ToDecimal(IIf(txtMLCAmount.Value = "", "0", txtMLCAmount.Value)))
                End If
                lblTotPayable.InnerText = FormatNumber(renamt, Convert.ToInt32(decimalCount))
                hdnTotConAmt.Value = amt
                ' The patient payable and the cash offered both start at the formatted total, so
                ' patAmt below reduces to cash minus cheque plus credit.
                txtcashPOP.Value = lblTotPayable.InnerText
                txtpatpayPOP.Value = lblTotPayable.InnerText

                ' Worked case: total 170 with a cheque of 50 gives patAmt 120. That is less than
                ' the cash of 170, so cash settled is 120 and retAmt is 170 - 120 = 50.
                Dim patAmt As Double = Convert.ToDouble(IIf(txtpatpayPOP.Value <> "", txtpatpayPOP.Value, "0")) - (Convert.ToDouble(IIf(txtcheqPOP.Value <> "", txtcheqPOP.Value, "0")) + Convert.ToDouble(IIf(txtcreditPOP.Value <> "", txtcreditPOP.Value, "0")))
                Dim retAmt As Double = 0
                If patAmt >= Convert.ToDouble(IIf(txtcashPOP.Value <> "", txtcashPOP.Value, "0")) Then
                    txtcashsettle.Value = FormatNumber(Convert.ToDouble(IIf(txtcashPOP.Value <> "", txtcashPOP.Value, "0")), Convert.ToInt32(decimalCount), , , TriState.False)
                    retAmt = patAmt - Convert.ToDouble(IIf(txtcashPOP.Value <> "", txtcashPOP.Value, "0"))
                Else
                    txtcashsettle.Value = FormatNumber(patAmt, Convert.ToInt32(decimalCount), , , TriState.False)

                    retAmt = Convert.ToDouble(IIf(txtcashPOP.Value <> "", txtcashPOP.Value, "0")) - patAmt
                End If

                ' Continuing that case, totSetamt is 170 + 50 = 220. A non-negative retAmt is then
                ' subtracted, so total settled is 220 - 50 = 170, shown as a Return Amount.
                Dim totSetamt As Double = Convert.ToDouble(IIf(txtcashPOP.Value <> "", txtcashPOP.Value, "0")) + Convert.ToDouble(IIf(txtcheqPOP.Value <> "", txtcheqPOP.Value, "0")) + Convert.ToDouble(IIf(txtcreditPOP.Value <> "", txtcreditPOP.Value, "0"))
                If retAmt >= 0 Then
                    txtreturnamt.Value = FormatNumber(retAmt, Convert.ToInt32(decimalCount), , , TriState.False)
                    txttotalsettle.Value = FormatNumber(totSetamt - Convert.ToDouble(IIf(txtreturnamt.Value <> "", txtreturnamt.Value, "0")), Convert.ToInt32(decimalCount), , , TriState.False)
                    lblretnamt.InnerText = "Return Amount"
                Else

                    ' A negative retAmt is shown as a Pending Amount, and the full tendered sum
                    ' counts as settled.
                    txttotalsettle.Value = FormatNumber(totSetamt, Convert.ToInt32(decimalCount), , , TriState.False)
                    txtreturnamt.Value = FormatNumber(retAmt, Convert.ToInt32(decimalCount), , , TriState.False)
                    lblretnamt.InnerText = "Pending Amount"
                End If

            End If


        Catch ex As Exception
            ' Errors are logged with the method name and raw URL and then swallowed, so the page
            ' still renders.
            _genfun = New GenFunction
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a doctor session is picked. Leave blocks the session in every mode. Session
    ''' availability is checked only when token/time mode is not "T". If either check fails, the
    ''' doctor and session boxes are cleared, focus returns to the doctor box and no token is
    ''' generated.
    ''' </summary>
    Protected Sub btSession_ServerClick(sender As Object, e As EventArgs) Handles btSession.ServerClick
        Try
            Dim ObjDOCBLL As New DoctorBLL()
            Dim dtDocSession As DataTable
            Dim DocSessionValue As DataTable
            Dim DocDate As Date
            Dim RegDate As Date
            _genfun.ConvertToDate(hfDocDate.Value, DocDate, "dd/MM/yyyy")
            _genfun.ConvertToDate(hfDocDate.Value, RegDate, "dd/MM/yyyy")
            ' Formats the date and parses it back with the invariant culture into RegDate. If the
            ' parse fails, TryParseExact leaves RegDate at Date.MinValue.
            Date.TryParseExact(DocDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InstalledUICulture), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.AdjustToUniversal, RegDate)

            dtDocSession = New DataTable
            DocSessionValue = New DataTable
            Dim ObjNewRegBLL As New CANewRegistrationBLL()

            ' The doctor, session and token inputs are found inside the first child of the
            ' repeater's last control.
            Dim ctrl = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)
            DocSessionValue = ObjDOCBLL.CheckDoctorLeave(RegDate, hfDoCode.Value, hfSessionCode.Value, hfmhcode.Value)
            If DocSessionValue.Rows.Count > 0 Then
                If DocSessionValue.Rows(0).Item("LeaveStatus").ToString = "Y" Then
                    _genfun.RunScript(Me, "ShowError('Warning','Doctor is on leave');", True)
                    CType(ctrl.FindControl("txtDoctor"), HtmlInputText).Value = ""
                    CType(ctrl.FindControl("txtSession"), HtmlInputText).Value = ""
                    CType(ctrl.FindControl("txtDoctor"), HtmlInputText).Focus()
                    Exit Sub
                End If
            End If


            Dim Apptokenentry As String = New CANewRegistrationBLL().CheckTokenorTime()
            If Apptokenentry <> "T" Then
                dtDocSession = ObjNewRegBLL.GetDoctorSessionDetails(hfDoCode.Value, hfSessionCode.Value, RegDate, hfmhcode.Value)
                ' Only "N" lets the session proceed. The code reads Rows(0) without a count check,
                ' so an empty result throws and ends in the catch block, which logs it.
                If dtDocSession.Rows(0).Item("DocSessionValue").ToString <> "N" Then

                    _genfun.RunScript(Me, "ShowError('Warning','Doctor is not available for this session');", True)
                    CType(ctrl.FindControl("txtDoctor"), HtmlInputText).Value = ""
                    CType(ctrl.FindControl("txtSession"), HtmlInputText).Value = ""
                    CType(ctrl.FindControl("txtDoctor"), HtmlInputText).Focus()
                    Exit Sub

                End If
            End If
            ' After a token is assigned, client scripts reset the date format and click the
            ' repeater's add image. That click is registered without the document-ready wrapper.
            token = GenerateToken(RegDate, hfDoCode.Value, hfSessionCode.Value, hfmhcode.Value)
            _genfun.RunScript(Me, "SetDateFormat();", False)
            RunScript("$('#RptRegistration_imgAdd').click();", False)
        Catch ex As Exception
            _genfun = New GenFunction
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Starts from the next TokenNo, then steps past blocked numbers and then past numbers already
    ''' allocated. For example, with a base of 5, where 5 is blocked and 6 already belongs to
    ''' another booking, the result is 7. It stores the result in the page-level token field, fills
    ''' the pay-code hidden fields and the row's token inputs, and returns the token. It returns 0
    ''' on error.
    ''' </summary>
    Private Function GenerateToken(ByVal docdate As Date, ByVal docode As String, ByVal sessioncode As String, ByVal mhcode As String) As Integer


        Dim ObjVis As New VisitBLL()
        Dim dtToken, dtTokenBlock, dt As New DataTable
        Dim ObjNewRegBLL As New CANewRegistrationBLL
        Try
            token = "0"
            Dim ctrl = RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0)


            dtToken = ObjVis.GenerateToken(docdate, docode, sessioncode, mhcode)

            If dtToken.Rows.Count > 0 Then

                token = Convert.ToInt32(dtToken.Rows(0).Item("TokenNo").ToString)

                dtTokenBlock = ObjVis.CheckTokenBlock(docdate, docode, sessioncode, token, "", mhcode)

                ' Each loop asks the data layer again with the next number and stops at the first
                ' number whose TokenStatus is not "Y".
                While dtTokenBlock.Rows(0).Item("TokenStatus").ToString = "Y"
                    token = token + 1
                    dtTokenBlock = ObjVis.CheckTokenBlock(docdate, docode, sessioncode, token, "", mhcode)
                End While
                'CHECKING THIS TOKEN IS ALREADY ALLOCATED

                dtToken = ObjNewRegBLL.CheckTokenDuplicate(docdate, docode, sessioncode, token, txtPatientID.Value, mhcode)

                While dtToken.Rows(0).Item("TokenStatus").ToString = "Y"
                    token = token + 1
                    dtToken = ObjNewRegBLL.CheckTokenDuplicate(docdate, docode, sessioncode, token, txtPatientID.Value, mhcode)
                End While

            End If
            Dim dtt As DataTable

            ' Copies the payment codes for registration, consultation, renewal, advance, MLC and
            ' special from the first row, if any, into hidden fields.
            dtt = ObjNewRegBLL.GetPatientRegistrationDetails()
            If dtt.Rows.Count > 0 Then
                hfregpdcode.Value = dtt.Rows(0).Item("REG_PD_CODE").ToString
                hfconpdcode.Value = dtt.Rows(0).Item("CON_PD_CODE").ToString
                hfrenpdcode.Value = dtt.Rows(0).Item("REN_PD_CODE").ToString
                hfadvpdcode.Value = dtt.Rows(0).Item("ADV_PD_CODE").ToString
                hfmlcpdcode.Value = dtt.Rows(0).Item("MLC_PD_CODE").ToString
                hfsplpdcode.Value = dtt.Rows(0).Item("SPL_PD_CODE").ToString
            End If
            Dim Apptokenentry As String = ObjNewRegBLL.CheckTokenorTime()
            ' The And/Or operators evaluate every condition. An appointment arrival is either a
            ' non-empty bkslno with From=Appointment, or From=Appm. In that case the time and
            ' token already in hdntime and hdntoken are used instead of the generated number.
            If (Request("bkslno") <> "" And Request("From") = "Appointment") Or Request("From") = "Appm" Then
                If Apptokenentry = "T" Then
                    CType(ctrl.FindControl("txtTimeOrToken"), HtmlInputText).Value = hdntime.Value
                    CType(ctrl.FindControl("hidFoottoken"), HtmlInputHidden).Value = hdntoken.Value
                Else
                    CType(ctrl.FindControl("txtTimeOrToken"), HtmlInputText).Value = hdntoken.Value
                    CType(ctrl.FindControl("hidFoottoken"), HtmlInputHidden).Value = hdntoken.Value
                End If
            Else
                ' In time mode a walk-in row shows "00:00:00" as its time, and the generated token
                ' goes only into the hidden field.
                If Apptokenentry = "T" Then
                    CType(ctrl.FindControl("txtTimeOrToken"), HtmlInputText).Value = "00:00:00"
                    CType(ctrl.FindControl("hidFoottoken"), HtmlInputHidden).Value = token
                Else
                    CType(ctrl.FindControl("txtTimeOrToken"), HtmlInputText).Value = token
                    CType(ctrl.FindControl("hidFoottoken"), HtmlInputHidden).Value = token
                End If
            End If

            Return token
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Registers a script block through the ScriptManager, so it also works on partial postbacks.
    ''' addScriptTag wraps the script in a jQuery document-ready handler. The key joins the current
    ''' second with a Rnd value, so several blocks registered in the same request can still get
    ''' separate keys.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

End Class
