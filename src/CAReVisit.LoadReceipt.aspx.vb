' Loads a saved outpatient receipt back into the casualty revisit page for editing, so the form,
' its fee totals and the registration repeater show what was stored. LoadReceiptDetails first
' rebuilds the _DtProList schema. It then reads the back-day editing policy and fetches the
' receipt detail rows keyed by hdnrpcslno, txtPatientID and hfvisitslno. Header fields come from
' the first detail row. Fee amounts are summed across all rows into the page-level totals
' totconfee, totadvfee, totSPfee and totfee, which become a single repeater row. Finally hdnedit
' is set to "E" and GetAmount recalculates the payable figures.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Web
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.Web.Mail
Imports System.Math
Imports Cylaza.Mediware.Common
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Drawing.Color
Imports System.Web.Services


Partial Class Casualty_CAReVisit

    Inherits System.Web.UI.Page

    ''-------------------------- Private Variable ----------------------''

    Private Sub LoadReceiptDetails()
        Try
            Dim tbRbilldetail, rptdata, DtProList, rptdata_ins As DataTable
            rptdata = New DataTable
            rptdata_ins = New DataTable
            Dim intTotalSta, intCurrentSta As Integer
            intTotalSta = 0
            intCurrentSta = 0
            Dim genfun As New GenFunction
            Dim registerBLL As New RegistrationBLL()
            Dim reg As Boolean = False
            Dim consultationBLL As New CANewRegistrationBLL()
            Dim strbackdayseditmode As String
            Dim intBackDays As Integer
            ' Reset clears both rows and columns, so the full column list below has to be re-added
            ' on every load. Without the reset, calling this twice would fail with duplicate
            ' column names.
            _DtProList.Reset()

            _DtProList.Columns.Add("Slno")
            _DtProList.Columns.Add("Department")
            _DtProList.Columns.Add("Dpcode")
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

            _DtProList.Columns.Add("dacode")
            _DtProList.Columns.Add("dccode")
            _DtProList.Columns.Add("deduct")
            _DtProList.Columns.Add("copayper")
            _DtProList.Columns.Add("copay")
            _DtProList.Columns.Add("AdvDisAmount")
            _DtProList.Columns.Add("AdvDisPerc")
            _DtProList.Columns.Add("SplDisAmount")
            _DtProList.Columns.Add("SplDisPerc")
            _DtProList.Columns.Add("ConDisAmount")
            _DtProList.Columns.Add("ConDisPerc")
            _DtProList.Columns.Add("rgdacode")
            _DtProList.Columns.Add("rgdccode")
            _DtProList.Columns.Add("advdacode")
            _DtProList.Columns.Add("advdccode")
            _DtProList.Columns.Add("spldacode")
            _DtProList.Columns.Add("spldccode")
            _DtProList.Columns.Add("condacode")
            _DtProList.Columns.Add("condccode")
            _DtProList.Columns.Add("VstFees")
            _DtProList.Columns.Add("Tax")
            _DtProList.Columns.Add("TaxCode")
            _DtProList.Columns.Add("TaxSalePer")
            _DtProList.Columns.Add("Sgstper")
            _DtProList.Columns.Add("TaxAmt")
            _DtProList.Columns.Add("ChTax")
            _DtProList.Columns.Add("CrTax")
            _DtProList.Columns.Add("AdvTaxAmt")
            _DtProList.Columns.Add("SplTaxAmt")
            ' Every column is untyped (string), so numeric values written later, such as DisPerc
            ' or ConsultFee, are stored through conversion and read back as text.
            _DtProList.Columns.Add("VSC_CONFEE_RENEWED") 'VisitSlno for Renewed fees
            DtProList = New DataTable
            Dim dtEditingDetails As New DataTable
            ' The policy row decides how old a visit may be and still be edited. If the table has
            ' no rows, intBackDays stays 0 and strbackdayseditmode stays Nothing, so none of the
            ' age checks further down can trigger.
            dtEditingDetails = registerBLL.GetBackdayEditing()
            If dtEditingDetails.Rows.Count > 0 Then
                ' A null OPN_BACKDAYS falls back to 365 and a null OPC_BACKDAYSEDITMODE falls back
                ' to "D". "D" counts the limit in days; any other mode counts it in hours.
                intBackDays = IIf(IsDBNull(dtEditingDetails.Rows(0)("OPN_BACKDAYS")) = True, 365, dtEditingDetails.Rows(0)("OPN_BACKDAYS"))
                strbackdayseditmode = IIf(IsDBNull(dtEditingDetails.Rows(0)("OPC_BACKDAYSEDITMODE")) = True, "D", dtEditingDetails.Rows(0)("OPC_BACKDAYSEDITMODE"))
            End If
            ' Payment type and patient type are locked because an existing receipt is being
            ' edited.
            cmbPaymentType.Enabled = False
            cmbPatientType.Enabled = False
            tbRbilldetail = New RegistrationBLL().OPReceiptDetail(hdnrpcslno.Value, txtPatientID.Value, hfvisitslno.Value)
            ' All header values are taken from row 0. With no detail rows the form is left
            ' unfilled, but hdnedit and GetAmount still run after this block.
            If tbRbilldetail.Rows.Count > 0 Then
                cmbPaymentType.SelectedValue = IIf(IsDBNull(tbRbilldetail.Rows(0)("PAYMENTTYPE")) = True, "", tbRbilldetail.Rows(0)("PAYMENTTYPE"))
                cmbChartFor.SelectedValue = tbRbilldetail.Rows(0)("VSC_TYPE").ToString()
                txtWhoBrought.Value = IIf(IsDBNull(tbRbilldetail.Rows(0)("VSC_WHOBROUGHT")) = True, "", tbRbilldetail.Rows(0)("VSC_WHOBROUGHT"))
                If IsDBNull(tbRbilldetail.Rows(0)("VSC_TRIAGE")) = False Then
                    hdnTriage.Value = tbRbilldetail.Rows(0)("VSC_TRIAGE")
                    ' Triage is applied on the client only when a triage value was saved with the
                    ' visit.
                    RunScript("TriageMast();", False)
                End If
                If IsDBNull(tbRbilldetail.Rows(0)("VSC_MLC")) = False Then
                    If tbRbilldetail.Rows(0)("VSC_MLC") = "Y" Then
                        chkMLC.Checked = True
                    Else
                        chkMLC.Checked = False
                    End If
                Else
                    chkMLC.Checked = False
                End If

                If IsDBNull(tbRbilldetail.Rows(0)("vsc_ent")) = False Then
                    ' "C" in vsc_ent marks a cross consultation. fillCrsConDoc must run before
                    ' SelectedValue is set so that cmbcrRefBy already holds the items to select
                    ' from.
                    If tbRbilldetail.Rows(0)("vsc_ent") = "C" Then
                        ChkCrsCns.Checked = True
                        fillCrsConDoc()
                        Dim dtCrsConDet As DataTable
                        dtCrsConDet = consultationBLL.GetCrossConsultationDetails(tbRbilldetail.Rows(0)("VisitmastSlNo").ToString(), tbRbilldetail.Rows(0)("PT_NO").ToString(), Session("HOCODE"))
                        If dtCrsConDet IsNot Nothing Then
                            If dtCrsConDet.Rows.Count > 0 Then
                                ' The referring choice is matched by a composite
                                ' "DO_CODE|CRC_REFVSCSLNO" value, so the dropdown items are
                                ' expected to use the same pipe-joined format.
                                Dim strCrssConRefDoc As String = dtCrsConDet.Rows(0)("DO_CODE").ToString() & "|" & dtCrsConDet.Rows(0)("CRC_REFVSCSLNO").ToString()
                                cmbcrRefBy.SelectedValue = strCrssConRefDoc
                            End If
                        End If
                        RunScript("$('#cmbcrRefBy').removeAttr('disabled');", True)
                    Else
                        ChkCrsCns.Checked = False
                    End If
                Else
                    ChkCrsCns.Checked = False
                End If

                ' ToString turns a DBNull visit date into an empty string, which sends the flow to
                ' the receipt-date branch below.
                If tbRbilldetail.Rows(0)("VSD_DATE").ToString() <> "" Then
                    txtRegDate.Value = genfun.GetDateString(tbRbilldetail.Rows(0)("VSD_DATE"), "dd/MM/yyyy")

                    If strbackdayseditmode = "D" Then
                        If intBackDays > 0 Then
                            ' A visit is locked once it is at least intBackDays old. For example,
                            ' with 2 days and a visit saved 3 days ago, now minus 2 days is later
                            ' than the visit date, so the warning shows and btnRegistration is
                            ' disabled.
                            If (DateTime.Now.AddDays(-intBackDays) >= tbRbilldetail.Rows(0)("Vsd_Date")) Then
                                If intBackDays = 1 Then
                                    ' The single and plural branches differ only in "day" versus
                                    ' "days" in the message.
                                    genfun.RunScript(Me, "ShowError('Warning','Cannot edit/delete visit saved before " & intBackDays & " day');", True)
                                Else
                                    genfun.RunScript(Me, "ShowError('Warning','Cannot edit/delete visit saved before " & intBackDays & " days');", True)
                                End If
                                btnRegistration.Disabled = True
                            End If
                        End If
                    Else
                        If intBackDays > 0 Then
                            ' Hour mode applies the same test with AddHours. With intBackDays = 6,
                            ' a visit saved 7 hours ago is locked.
                            If (DateTime.Now.AddHours(-intBackDays) >= tbRbilldetail.Rows(0)("Vsd_Date")) Then
                                If intBackDays = 1 Then
                                    genfun.RunScript(Me, "ShowError('Warning','Cannot edit/delete visit saved before " & intBackDays & " hour');", True)
                                Else
                                    genfun.RunScript(Me, "ShowError('Warning','Cannot edit/delete visit saved before " & intBackDays & " hours');", True)
                                End If
                                btnRegistration.Disabled = True
                            End If
                        End If
                    End If
                Else
                    ' When the visit date is empty, the receipt date is shown and checked instead.
                    txtRegDate.Value = genfun.GetDateString(tbRbilldetail.Rows(0)("RPD_DATE"), "dd/MM/yyyy")
                    ' Same lock logic as the visit-date branch, measured against RPD_DATE instead.
                    If strbackdayseditmode = "D" Then
                        If intBackDays > 0 Then
                            If (DateTime.Now.AddDays(-intBackDays) >= tbRbilldetail.Rows(0)("RPD_DATE")) Then
                                If intBackDays = 1 Then
                                    genfun.RunScript(Me, "ShowError('Warning','Cannot edit/delete visit saved before " & intBackDays & " day');", True)
                                Else
                                    genfun.RunScript(Me, "ShowError('Warning','Cannot edit/delete visit saved before " & intBackDays & " days');", True)
                                End If
                                btnRegistration.Disabled = True
                            End If
                        End If
                    Else
                        If intBackDays > 0 Then
                            If (DateTime.Now.AddHours(-intBackDays) >= tbRbilldetail.Rows(0)("RPD_DATE")) Then
                                If intBackDays = 1 Then
                                    genfun.RunScript(Me, "ShowError('Warning','Cannot edit/delete visit saved before " & intBackDays & " hour');", True)
                                Else
                                    genfun.RunScript(Me, "ShowError('Warning','Cannot edit/delete visit saved before " & intBackDays & " hours');", True)
                                End If
                                btnRegistration.Disabled = True
                            End If
                        End If
                    End If
                End If

                If tbRbilldetail.Rows(0)("RPC_CANCEL").ToString() = "C" Then
                End If
                ' The final TriState.False turns off digit grouping, so the payable total is shown
                ' without thousands separators, with decimalCount decimals.
                lblTotPayable.InnerText = FormatNumber(tbRbilldetail.Rows(0)("totnetamount").ToString(), Convert.ToInt32(decimalCount), TriState.UseDefault, TriState.UseDefault, TriState.False)

                Dim AdvFeeDicPer As Decimal = 0
                Dim SpecFeeDicPer As Decimal = 0
                Dim ConDisper As Decimal = 0

                ' One row object is created before the loop and reused. Each iteration overwrites
                ' its descriptive columns, so the row that is finally added carries department,
                ' doctor and codes from the last detail row, while the fee columns hold the totals
                ' built up across all rows.
                _Dtprow = _DtProList.NewRow()
                For intC As Integer = 0 To tbRbilldetail.Rows.Count - 1
                    _Dtprow("Department") = tbRbilldetail.Rows(intC)("DPC_DESC").ToString()
                    _Dtprow("Dpcode") = tbRbilldetail.Rows(intC)("DP_CODE").ToString()
                    _Dtprow("deduct") = tbRbilldetail.Rows(intC)("RPN_DEDUCT").ToString()
                    _Dtprow("copayper") = tbRbilldetail.Rows(intC)("RPN_COPAYMENTPER").ToString()
                    _Dtprow("copay") = tbRbilldetail.Rows(intC)("RPN_COPAYMENT").ToString()

                    _Dtprow("Doctor") = tbRbilldetail.Rows(intC)("DOC_NAME").ToString()
                    _Dtprow("DoCode") = tbRbilldetail.Rows(intC)("DO_CODE").ToString()
                    _Dtprow("Session") = tbRbilldetail.Rows(intC)("CSC_DESC").ToString()
                    _Dtprow("SessionCode") = tbRbilldetail.Rows(intC)("CS_CODE").ToString()
                    _Dtprow("ConsultingRoom") = tbRbilldetail.Rows(intC)("CRC_DESC").ToString()
                    _Dtprow("ConRoomCode") = tbRbilldetail.Rows(intC)("VSC_ROOMCODE").ToString()
                    ' The token-or-time setting is queried on every iteration. "T" shows the
                    ' appointment time of day, or "00:00:00" when none is stored; any other value
                    ' shows the token number.
                    Dim strToken As String = registerBLL.CheckTokenorTime("")
                    If strToken = "T" Then
                        If tbRbilldetail.Rows(intC)("VSD_APPTIME").ToString() <> "" Then
                            _Dtprow("TimeOrToken") = Convert.ToDateTime(tbRbilldetail.Rows(intC)("VSD_APPTIME").ToString()).TimeOfDay
                        Else
                            _Dtprow("TimeOrToken") = "00:00:00"
                        End If
                    Else
                        _Dtprow("TimeOrToken") = tbRbilldetail.Rows(intC)("VSN_TOKEN").ToString()
                    End If
                    _Dtprow("Token") = tbRbilldetail.Rows(intC)("VSN_TOKEN").ToString()
                    _Dtprow("DisPerc") = Convert.ToDecimal(tbRbilldetail.Rows(intC)("RPN_DISPER").ToString())
                    _Dtprow("DisAmount") = Convert.ToDecimal(tbRbilldetail.Rows(intC)("RPN_DISAMT").ToString())
                    _Dtprow("Pd_Code") = tbRbilldetail.Rows(intC)("PD_CODE").ToString()

                    ' Each receipt code's PD_CODE is kept in its own hidden field so the separate
                    ' fee lines can be identified when the receipt is saved again.
                    If tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "RG" Then
                        hfregpdcode.Value = tbRbilldetail.Rows(intC)("PD_CODE").ToString()
                    End If
                    If tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "ML" Then
                        hfmlcpdcode.Value = tbRbilldetail.Rows(intC)("PD_CODE").ToString()

                    End If
                    If tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "CN" Then
                        hfconpdcode.Value = tbRbilldetail.Rows(intC)("PD_CODE").ToString()

                    End If
                    If tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "SP" Then
                        hfsplpdcode.Value = tbRbilldetail.Rows(intC)("PD_CODE").ToString()

                    End If
                    If tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "AD" Then
                        hfadvpdcode.Value = tbRbilldetail.Rows(intC)("PD_CODE").ToString()

                    End If
                    ' Registration (RG) and renewal (RN) share one amount box. Grouping follows
                    ' the default here, unlike the payable total above.
                    If tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "RG" Or tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "RN" Then
                        txtRegRenewalAmt.Value = FormatNumber(tbRbilldetail.Rows(intC)("RPN_GROAMT").ToString(), Convert.ToInt32(decimalCount), TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                    ElseIf tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "ML" Then
                        ' The MLC-for-patient box follows the current text of txtMLCAmount rather
                        ' than this row's amount, so it is checked whenever that text is anything
                        ' other than "0.00".
                        If Not txtMLCAmount.Value = "0.00" Then
                            chkMLCForPatient.Checked = True
                        Else
                            chkMLCForPatient.Checked = False
                        End If
                    ElseIf tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "CN" Then
                        ' CN, AD and SP each assign, not add, their own total. With CN 200, AD 100
                        ' and SP 50 in the rows, totfee becomes 350 once all three have been read.
                        totconfee = CDec(tbRbilldetail.Rows(intC)("RPN_GROAMT").ToString())
                    ElseIf tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "AD" Then
                        totadvfee = CDec(tbRbilldetail.Rows(intC)("RPN_GROAMT").ToString())
                    ElseIf tbRbilldetail.Rows(intC)("RPC_CODE").ToString() = "SP" Then
                        totSPfee = CDec(tbRbilldetail.Rows(intC)("RPN_GROAMT").ToString())
                    End If

                    _Dtprow("dacode") = tbRbilldetail.Rows(intC)("DA_CODE").ToString()
                    _Dtprow("dccode") = tbRbilldetail.Rows(intC)("DC_CODE").ToString()

                    ' Recomputed on every pass so the shared row always holds the running sum. The
                    ' discount percentage columns are always written as 0 here.
                    totfee = totconfee + totadvfee + totSPfee
                    _Dtprow("ConsultFee") = totconfee
                    _Dtprow("ConDisPerc") = ConDisper

                    _Dtprow("AdvFee") = totadvfee
                    _Dtprow("AdvDisPerc") = AdvFeeDicPer

                    _Dtprow("SpecialFee") = totSPfee
                    _Dtprow("SplDisPerc") = SpecFeeDicPer

                    _Dtprow("Amount") = totfee
                    _Dtprow("VstFees") = tbRbilldetail.Rows(intC)("vsc_fees").ToString()
                    _Dtprow("VSC_CONFEE_RENEWED") = tbRbilldetail.Rows(intC)("VSC_CONFEE_RENEWED").ToString()
                    ' The row is added only on the last iteration, so a receipt produces at most
                    ' one repeater row however many detail rows it has.
                    If intC = tbRbilldetail.Rows.Count - 1 Then
                        ' A row is added when any CN, AD or SP line exists. Failing that, it is
                        ' added only when the last row names a doctor, so a receipt with just
                        ' registration or MLC lines and no doctor adds nothing.
                        If tbRbilldetail.Select("[RPC_CODE]='CN'").Count > 0 Or tbRbilldetail.Select("[RPC_CODE]='AD'").Count > 0 Or tbRbilldetail.Select("[RPC_CODE]='SP'").Count > 0 Then
                            reg = False
                            If Not reg Then

                                ' The table was just reset, so this gives Slno 1 and ItemSlno 2.
                                _Dtprow("Slno") = _DtProList.Rows.Count + 1
                                _Dtprow("ItemSlno") = _DtProList.Rows.Count + 2
                                _DtProList.Rows.Add(_Dtprow)
                            End If

                        Else
                            If tbRbilldetail.Rows(intC)("DO_CODE").ToString() <> "" Then
                                reg = False
                                If Not reg Then

                                    _Dtprow("Slno") = _DtProList.Rows.Count + 1
                                    _Dtprow("ItemSlno") = _DtProList.Rows.Count + 2
                                    _DtProList.Rows.Add(_Dtprow)
                                End If
                            End If
                        End If
                    End If
                Next


                ' AcceptChanges marks the loaded row as unchanged, so later edits can be told
                ' apart from the freshly loaded data.
                _DtProList.AcceptChanges()

                If Not reg Then
                    RptRegistration.DataSource = _DtProList
                    RptRegistration.DataBind()

                    ' Focus goes to txtDoctor in the first child of the repeater's last control,
                    ' which assumes at least one item was bound.
                    RptRegistration.Controls(RptRegistration.Controls.Count - 1).Controls(0).FindControl("txtDoctor").Focus()
                Else
                    ' An empty table is bound so no stale items stay in the repeater, and the user
                    ' is warned instead.
                    Dim tblEMPTY As New DataTable
                    RptRegistration.DataSource = tblEMPTY
                    RptRegistration.DataBind()
                    genfun.RunScript(Me, "ShowError('Warning','Doctor has no Consulting days');", True)

                End If
            End If

            ' "E" marks the page as editing an existing receipt. GetAmount runs afterwards so its
            ' totals reflect the values loaded above.
            hdnedit.Value = "E"
            GetAmount()



            Dim registrationBLL As InsuranceBLL
            registrationBLL = New InsuranceBLL()
        Catch ex As Exception
            ' Any failure is logged with the method name, the message and the request URL, then
            ' swallowed. The page keeps whatever was filled in before the error.
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


End Class
