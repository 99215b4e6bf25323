Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain


Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds every receipt line and the receipt header from the page, then saves through SaveVisit
    ''' in menu mode "R" or SaveRevisit otherwise. collection holds the fee lines: registration or
    ''' renewal, MLC, and for each doctor row the consultation, advance and special fees.
    ''' collection2 holds one "RG" line per doctor row, carrying the room and appointment time. It
    ''' returns True after clearing the form and refreshing the visit number. It returns False on
    ''' validation, save or runtime failure.
    ''' </summary>
    Private Function SaveVisit() As Boolean
        Dim _newRegBLL As New CANewRegistrationBLL
        Dim _settingsBll As SettingsBLL
        Dim _CANewRegVisitDto As CANewRegVisitDto
        Dim insurance As String = ""
        Dim scheme As String = ""
        Dim _editedRows As New ArrayList
        Dim _removedRows As New ArrayList
        Dim _savedRows As New ArrayList
        _settingsBll = New SettingsBLL
        _CANewRegVisitDto = New CANewRegVisitDto
        Dim _CANewRegReceiptDto As New CANewRegReceiptDto
        Dim chkin As String
        Dim fixAppDate As Date
        Dim chequedate As Date
        Dim expirydate As Date

        Try

            hfPatientID.Value = txtPatientID.Value
            ' When no gender is chosen, index 1 is selected, so the gender check in GetPatientDto
            ' passes for this save.
            If cmbGender.SelectedIndex = 0 Then
                cmbGender.SelectedIndex = 1

            End If
            ' An empty doctor list stops the save here. Later steps read Items(0) and Items(Count
            ' - 1) and would otherwise fail.
            If RptRegistration.Items.Count = 0 Then
                Me.RunScript("ShowError('Warning','Please select doctor.');", False)
                RptRegistration.Focus()
                Return False
            End If
            ' For a new insert ("Y"), the six department codes are read once from the first row of
            ' the registration settings into page fields. Other saves call SetValues to prefill
            ' both DTOs instead. In that case each line below fetches its own code into a hidden
            ' field (hfregpdcode and the others) only while that field is empty, and reuses it
            ' after that.
            If hidNewIns.Value = "Y" Then
                Dim dtPatReg As DataTable
                dtPatReg = _newRegBLL.GetPatientRegistrationDetails()
                If dtPatReg.Rows.Count > 0 Then
                    reg_pd_code = dtPatReg.Rows(0).Item("REG_PD_CODE").ToString()
                    con_pd_code = dtPatReg.Rows(0).Item("CON_PD_CODE").ToString()
                    ren_pd_code = dtPatReg.Rows(0).Item("REN_PD_CODE").ToString()
                    adv_pd_code = dtPatReg.Rows(0).Item("ADV_PD_CODE").ToString()
                    mlc_pd_code = dtPatReg.Rows(0).Item("MLC_PD_CODE").ToString()
                    spl_pd_code = dtPatReg.Rows(0).Item("SPL_PD_CODE").ToString()
                End If
            Else
                SetValues(_CANewRegVisitDto, _CANewRegReceiptDto)
            End If
            Dim collection As New List(Of CANewRegReceiptDto)
            Dim collection2 As New List(Of CANewRegReceiptDto)
            Dim totalAmt As Decimal = 0
            Dim totalamt2 As Decimal = 0
            Dim amount As Decimal = 0
            ' serialNo starts at 1 and goes up by one after each line added to either list. Most
            ' lines take slno = serialNo + 1 and Rpc_Cnt = serialNo; the menu "R" registration
            ' line uses serialNo for both. For example, that registration line gets slno 1 and
            ' count 1, and the first consultation line then gets slno 3 and count 2.
            Dim serialNo As Integer = 1
            ' In menu mode "R", the patient number is generated before any line is built.
            If hfmenu.Value = "R" Then
                GeneratePatientNo()
            End If
            ' chkin starts as "N" and is handed to SaveRevisit. After a failed save it is tested
            ' for "Y" to choose between the duplicate warning and the general error.
            chkin = "N"
            collection.Clear()
            If RptRegistration.Items.Count > 0 Then
                Dim receptDtoReg As New CANewRegReceiptDto
                With RptRegistration
                    'to Save Registration Renewal Receipt Details


                    If hfmenu.Value = "R" Then

                        ' The registration line is added only when the amount is not zero; a blank
                        ' amount is read as "0". Non-numeric text makes CDbl throw, which ends in
                        ' the catch block.
                        If CDbl(IIf(txtRegRenewalAmt.Value <> "", txtRegRenewalAmt.Value, "0")) <> 0 Then
                            receptDtoReg.slno = serialNo
                            _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                            ' Every line's date is the registration date with the current time of
                            ' day attached.
                            receptDtoReg.Rpd_Date = CDate(billDate + " " + TimeOfDay.ToString("h:mm:ss tt"))
                            receptDtoReg.Rpc_Cnt = serialNo
                            receptDtoReg.Rpc_Cacr = cmbPaymentType.SelectedValue
                            receptDtoReg.Rpc_Code = "RG"
                            receptDtoReg.Do_Code = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                            receptDtoReg.sessioncode = CType(.Items(0).FindControl("hidSessionCode"), HtmlInputHidden).Value
                            receptDtoReg.tokenno = CType(.Items(0).FindControl("hidToken"), HtmlInputHidden).Value
                            If hidNewIns.Value = "Y" Then
                                receptDtoReg.Pd_Code = reg_pd_code
                            Else
                                If hfregpdcode.Value = "" Then
                                    Dim dtPatReg1 As DataTable
                                    dtPatReg1 = _newRegBLL.GetPatientRegistrationDetails()
                                    If dtPatReg1.Rows.Count > 0 Then
                                        hfregpdcode.Value = dtPatReg1.Rows(0).Item("REG_PD_CODE").ToString()
                                    End If
                                End If
                                receptDtoReg.Pd_Code = hfregpdcode.Value
                            End If

                            ' This line's gross amount is the registration amount. Its net amount
                            ' is instead the first doctor row's hidAmount plus hidDisAmt, rounded
                            ' to 2 decimals; hidAmount 100 with hidDisAmt 10 gives 110.00. Its
                            ' discount fields are zero.
                            receptDtoReg.Rpn_GroAmt = CType(txtRegRenewalAmt.Value, Decimal)
                            amount = receptDtoReg.Rpn_GroAmt
                            receptDtoReg.Rpn_DisPerc = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                            receptDtoReg.Rpn_DisAmt = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                            totalAmt = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                            receptDtoReg.Rpn_NetAmt = CType(FormatNumber(CType(CType(.Items(0).FindControl("hidAmount"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal), 2), Decimal)
                            receptDtoReg.Rpn_Refund = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                            receptDtoReg.Rpc_Cancel = "N"
                            receptDtoReg.UserCode = hfuserCode.Value
                            receptDtoReg.Bl_Code = hfBLCode.Value
                            receptDtoReg.Rpc_Patient = "N"
                            receptDtoReg.Pt_No = txtPatientID.Value.Trim
                            receptDtoReg.Da_Code = ""
                            receptDtoReg.Rpn_Deduct = FormatNumber("0", CInt(decimalCount))
                            receptDtoReg.Rpn_Copayment = FormatNumber("0", CInt(decimalCount))
                            receptDtoReg.Rpn_CopaymentPer = FormatNumber("0", CInt(decimalCount))
                            ' Rpc_Scheme is copied from the header, which SetValues may have
                            ' filled; on a new insert the header's value is used as it stands.
                            receptDtoReg.Rpc_Scheme = _CANewRegReceiptDto.Rpc_Scheme
                            receptDtoReg.Mh_Code = hfmhcode.Value
                            receptDtoReg.Dc_Code = ""
                            _CANewRegVisitDto.DoctorCode = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                            _CANewRegReceiptDto.Do_Code = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                            ' When hidNewIns is "update", the line is flagged as already saved.
                            ' Any other mode leaves all three flags False.
                            If hidNewIns.Value = "update" Then
                                receptDtoReg.IsEdited = False
                                receptDtoReg.IsRemoved = False
                                receptDtoReg.IsSaved = True
                            Else
                                receptDtoReg.IsEdited = False
                                receptDtoReg.IsRemoved = False
                                receptDtoReg.IsSaved = False
                            End If
                            collection.Add(receptDtoReg)
                            serialNo += 1
                        End If


                    Else
                        'to save registration fee for new patients
                        If CDbl(IIf(txtRegRenewalAmt.Value <> "", txtRegRenewalAmt.Value, "0")) <> 0 Then
                            ' Outside menu mode "R", a line coded "RN" is written for a non-zero
                            ' amount. It takes its department code from the renewal code, and its
                            ' discount comes from the first doctor row.
                            Dim receptDtoReg2 As New CANewRegReceiptDto
                            receptDtoReg2.slno = serialNo + 1
                            _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                            receptDtoReg2.Rpd_Date = CDate(billDate + " " + TimeOfDay.ToString("h:mm:ss tt"))
                            receptDtoReg2.Rpc_Cnt = serialNo
                            receptDtoReg2.Rpc_Cacr = cmbPaymentType.SelectedValue
                            receptDtoReg2.Rpc_Code = "RN"
                            receptDtoReg2.Do_Code = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                            receptDtoReg2.sessioncode = CType(.Items(0).FindControl("hidSessionCode"), HtmlInputHidden).Value
                            receptDtoReg2.tokenno = CType(.Items(0).FindControl("hidToken"), HtmlInputHidden).Value
                            If hidNewIns.Value = "Y" Then
                                receptDtoReg2.Pd_Code = ren_pd_code
                            Else
                                If hfrenpdcode.Value = "" Then
                                    Dim dtPatReg2 As DataTable
                                    dtPatReg2 = _newRegBLL.GetPatientRegistrationDetails()
                                    If dtPatReg2.Rows.Count > 0 Then
                                        hfrenpdcode.Value = dtPatReg2.Rows(0).Item("REN_PD_CODE").ToString()
                                    End If
                                End If
                                receptDtoReg2.Pd_Code = hfrenpdcode.Value
                            End If
                            receptDtoReg2.Rpn_GroAmt = CType(IIf(txtRegRenewalAmt.Value = "", "0", txtRegRenewalAmt.Value), Decimal)
                            ' Unlike the registration branch, amount here is increased by the
                            ' first row's hidAmount rather than set to the line's gross amount; a
                            ' blank hidAmount counts as 0.
                            amount = amount + CType(IIf(CType(.Items(0).FindControl("hidAmount"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidAmount"), HtmlInputHidden).Value), Decimal)
                            receptDtoReg2.Rpn_DisPerc = CType(IIf(CType(.Items(0).FindControl("hidDisPerc"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisPerc"), HtmlInputHidden).Value), Decimal)
                            receptDtoReg2.Rpn_DisAmt = CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                            ' totalAmt gathers the discount amounts of the lines, and it later
                            ' becomes the header's Rpn_DisAmt.
                            totalAmt = totalAmt + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                            receptDtoReg2.Rpn_NetAmt = FormatNumber(CType(CType(.Items(0).FindControl("hidAmount"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal), 2)
                            ' totalamt2 accumulates the rounded net amount of this line.
                            totalamt2 = FormatNumber(totalamt2 + (CType(CType(.Items(0).FindControl("hidAmount"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)), 2)
                            receptDtoReg2.Rpn_Refund = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                            receptDtoReg2.Rpc_Cancel = "N"
                            receptDtoReg2.UserCode = hfuserCode.Value
                            receptDtoReg2.Bl_Code = hfBLCode.Value
                            receptDtoReg2.Rpc_Patient = "N"
                            receptDtoReg2.Pt_No = txtPatientID.Value.Trim
                            receptDtoReg2.Da_Code = ""
                            receptDtoReg2.Rpn_Deduct = FormatNumber("0", CInt(decimalCount))
                            receptDtoReg2.Rpn_Copayment = FormatNumber("0", CInt(decimalCount))
                            receptDtoReg2.Rpn_CopaymentPer = FormatNumber("0", CInt(decimalCount))
                            receptDtoReg2.Mh_Code = hfmhcode.Value
                            receptDtoReg2.Dc_Code = ""
                            collection.Add(receptDtoReg2)
                            serialNo += 1
                        End If
                    End If

                    'to save mlc for patient receipt details
                    If chkMLCForPatient.Checked = True Then
                        ' The MLC line is added only when the patient MLC box is ticked. It uses
                        ' the MLC department code, and like the registration line it is flagged
                        ' through hidNewIns.
                        Dim receptDtoReg3 As New CANewRegReceiptDto
                        receptDtoReg3.slno = serialNo + 1
                        _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                        receptDtoReg3.Rpd_Date = CDate(billDate + " " + TimeOfDay.ToString("h:mm:ss tt"))
                        receptDtoReg3.Rpc_Cnt = serialNo
                        receptDtoReg3.Rpc_Cacr = cmbPaymentType.SelectedValue
                        receptDtoReg3.Rpc_Code = "ML"
                        receptDtoReg3.Do_Code = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                        receptDtoReg3.sessioncode = CType(.Items(0).FindControl("hidSessionCode"), HtmlInputHidden).Value
                        receptDtoReg3.tokenno = CType(.Items(0).FindControl("hidToken"), HtmlInputHidden).Value
                        _CANewRegVisitDto.DoctorCode = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                        _CANewRegReceiptDto.Do_Code = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                        If hidNewIns.Value = "Y" Then
                            receptDtoReg3.Pd_Code = mlc_pd_code
                        Else
                            If hfmlcpdcode.Value = "" Then
                                Dim dtPatReg3 As DataTable
                                dtPatReg3 = _newRegBLL.GetPatientRegistrationDetails()
                                If dtPatReg3.Rows.Count > 0 Then
                                    hfmlcpdcode.Value = dtPatReg3.Rows(0).Item("MLC_PD_CODE").ToString()
                                End If
                            End If
                            receptDtoReg3.Pd_Code = hfmlcpdcode.Value
                        End If
                        ' A blank MLC amount is written back into the field as "0" before parsing,
                        ' so the field shows 0 afterwards.
                        If txtMLCAmount.Value = "" Then
                            txtMLCAmount.Value = "0"
                        End If
                        receptDtoReg3.Rpn_GroAmt = CType(txtMLCAmount.Value, Decimal)
                        ' amount is set to the MLC gross here, replacing whatever the earlier
                        ' lines added.
                        amount = receptDtoReg3.Rpn_GroAmt
                        receptDtoReg3.Rpn_DisPerc = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                        receptDtoReg3.Rpn_DisAmt = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                        totalAmt = totalAmt + CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                        ' The MLC line's net amount is built from the first doctor row's hidAmount
                        ' and hidDisAmt, not from the MLC amount itself.
                        receptDtoReg3.Rpn_NetAmt = CType(FormatNumber(CType(CType(.Items(0).FindControl("hidAmount"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal), 2), Decimal)
                        receptDtoReg3.Rpn_Refund = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                        receptDtoReg3.Rpc_Cancel = "N"
                        receptDtoReg3.UserCode = hfuserCode.Value
                        receptDtoReg3.Bl_Code = hfBLCode.Value
                        receptDtoReg3.Rpc_Patient = "N"
                        receptDtoReg3.Pt_No = txtPatientID.Value.Trim
                        receptDtoReg3.Da_Code = ""
                        receptDtoReg3.Rpn_Deduct = FormatNumber("0", CInt(decimalCount))
                        receptDtoReg3.Rpn_Copayment = FormatNumber("0", CInt(decimalCount))
                        receptDtoReg3.Rpn_CopaymentPer = FormatNumber("0", CInt(decimalCount))
                        receptDtoReg3.Rpc_Scheme = _CANewRegReceiptDto.Rpc_Scheme
                        receptDtoReg3.Mh_Code = hfmhcode.Value
                        receptDtoReg3.Dc_Code = ""
                        If hidNewIns.Value = "update" Then
                            receptDtoReg3.IsEdited = False
                            receptDtoReg3.IsRemoved = False
                            receptDtoReg3.IsSaved = True
                        Else
                            receptDtoReg3.IsEdited = False
                            receptDtoReg3.IsRemoved = False
                            receptDtoReg3.IsSaved = False
                        End If
                        collection.Add(receptDtoReg3)
                        serialNo += 1
                    End If

                    ' Each doctor row produces a consultation line coded "CN". It may also produce
                    ' an advance line "AD" and a special fee line "SP", each only when its hidden
                    ' fee is above zero. All of them carry that row's doctor, session and token.
                    For i As Integer = 0 To RptRegistration.Items.Count - 1
                        Dim receptGridDto As New CANewRegReceiptDto
                        receptGridDto.slno = serialNo + 1
                        _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                        receptGridDto.Rpd_Date = CDate(billDate + " " + TimeOfDay.ToString("h:mm:ss tt"))
                        receptGridDto.Rpc_Cnt = serialNo
                        receptGridDto.Rpc_Cacr = cmbPaymentType.SelectedValue
                        receptGridDto.Rpc_Code = "CN"

                        receptGridDto.Do_Code = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                        receptGridDto.sessioncode = CType(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                        receptGridDto.tokenno = CType(.Items(i).FindControl("hidToken"), HtmlInputHidden).Value
                        ' The visit and header doctor codes are set to the first row's doctor on
                        ' every pass. The last repeater row's doctor replaces them after the
                        ' loops.
                        _CANewRegVisitDto.DoctorCode = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                        _CANewRegReceiptDto.Do_Code = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                        If hidNewIns.Value = "Y" Then
                            receptGridDto.Pd_Code = con_pd_code
                        Else
                            If hfconpdcode.Value = "" Then
                                Dim dtPatReg4 As DataTable
                                dtPatReg4 = _newRegBLL.GetPatientRegistrationDetails()
                                If dtPatReg4.Rows.Count > 0 Then
                                    hfconpdcode.Value = dtPatReg4.Rows(0).Item("CON_PD_CODE").ToString()
                                End If
                            End If
                            receptGridDto.Pd_Code = hfconpdcode.Value
                        End If

                        ' A blank consultation fee is written back to the row as "0.00", so the
                        ' gross and net lines below can parse it.
                        If CType(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value = "" Then
                            CType(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value = "0.00"
                        End If
                        receptGridDto.Rpn_GroAmt = CType(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value
                        amount = amount + CType(CType(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value, Decimal)

                        ' The consultation line takes its discount percent and amount from the
                        ' first row, whatever row i is.
                        receptGridDto.Rpn_DisPerc = CDec(IIf(CType(.Items(0).FindControl("hidDisPerc"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisPerc"), HtmlInputHidden).Value))
                        receptGridDto.Rpn_DisAmt = CDec(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value))
                        totalAmt = totalAmt + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                        ' The net amount is the row's consultation fee plus the first row's
                        ' discount amount. For example, a fee of 200 with a discount of 0 gives
                        ' 200.
                        receptGridDto.Rpn_NetAmt = CType(CType(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                        ' totalamt2 is assigned here rather than added to, so after the loop it
                        ' reflects the last row's consultation line and any later additions.
                        totalamt2 = CType(CType(.Items(i).FindControl("hidConsultFee"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                        receptGridDto.Rpn_Refund = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                        receptGridDto.Rpc_Cancel = "N"
                        receptGridDto.UserCode = hfuserCode.Value
                        receptGridDto.Bl_Code = hfBLCode.Value
                        receptGridDto.Rpc_Patient = "N"
                        receptGridDto.Pt_No = txtPatientID.Value.Trim
                        receptGridDto.Da_Code = ""
                        receptGridDto.Rpn_Deduct = FormatNumber("0", CInt(decimalCount))
                        receptGridDto.Rpn_Copayment = FormatNumber("0", CInt(decimalCount))
                        receptGridDto.Rpn_CopaymentPer = FormatNumber("0", CInt(decimalCount))
                        receptGridDto.Rpc_Scheme = _CANewRegReceiptDto.Rpc_Scheme
                        receptGridDto.Mh_Code = hfmhcode.Value
                        receptGridDto.Dc_Code = ""
                        ' In menu mode "R", the flags come from the row's hidden fields: hidEditd
                        ' and hidRemovd equal to 1 mean edited or removed, and any hidSavd other
                        ' than 0 means saved. CDbl on a blank field throws, which ends in the
                        ' catch block.
                        If hfmenu.Value = "R" Then
                            receptGridDto.IsEdited = IIf(CDbl(CType(.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value) = 1, True, False)
                            receptGridDto.IsRemoved = IIf(CDbl(CType(.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value) = 1, True, False)
                            receptGridDto.IsSaved = IIf(CDbl(CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value) = 0, False, True)
                        Else
                            If hidNewIns.Value = "update" Then
                                receptGridDto.IsEdited = False
                                receptGridDto.IsRemoved = False
                                receptGridDto.IsSaved = True
                            Else
                                receptGridDto.IsEdited = False
                                receptGridDto.IsRemoved = False
                                receptGridDto.IsSaved = False
                            End If

                        End If

                        ' These ArrayLists act only as counters; their counts later decide the
                        ' header's IsEdited, IsRemoved and IsSaved flags.
                        If receptGridDto.IsEdited = True Then _editedRows.Add(1)
                        If receptGridDto.IsRemoved = True Then _removedRows.Add(1)
                        If receptGridDto.IsSaved = True Then _savedRows.Add(1)
                        collection.Add(receptGridDto)
                        serialNo += 1

                        ' An advance line "AD" is added only when the row's hidAdvFee is above
                        ' zero, with a blank value read as zero. It uses the advance department
                        ' code.
                        If CDec(IIf(CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value)) > 0 Then
                            Dim receptGridDto2 As New CANewRegReceiptDto
                            receptGridDto2.slno = serialNo + 1
                            _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                            receptGridDto2.Rpd_Date = CDate(billDate + " " + TimeOfDay.ToString("h:mm:ss tt"))
                            receptGridDto2.Rpc_Cnt = serialNo
                            receptGridDto2.Rpc_Cacr = cmbPaymentType.SelectedValue
                            receptGridDto2.Rpc_Code = "AD"
                            receptGridDto2.Do_Code = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                            receptGridDto2.sessioncode = CType(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                            receptGridDto2.tokenno = CType(.Items(i).FindControl("hidToken"), HtmlInputHidden).Value
                            _CANewRegVisitDto.DoctorCode = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                            _CANewRegReceiptDto.Do_Code = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                            If hidNewIns.Value = "Y" Then
                                receptGridDto2.Pd_Code = adv_pd_code
                            Else
                                If hfadvpdcode.Value = "" Then
                                    Dim dtPatReg5 As DataTable
                                    dtPatReg5 = _newRegBLL.GetPatientRegistrationDetails()
                                    If dtPatReg5.Rows.Count > 0 Then
                                        hfadvpdcode.Value = dtPatReg5.Rows(0).Item("ADV_PD_CODE").ToString()
                                    End If
                                End If
                                receptGridDto2.Pd_Code = hfadvpdcode.Value
                            End If
                            ' This blank check cannot succeed inside this branch, because the
                            ' branch needs a fee above zero; the value is simply parsed as it
                            ' stands.
                            If CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value = "" Then
                                CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value = "0.00"
                            End If
                            receptGridDto2.Rpn_GroAmt = CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value
                            amount = amount + CType(CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value, Decimal)

                            receptGridDto2.Rpn_DisPerc = CDec(IIf(CType(.Items(0).FindControl("hidDisPerc"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisPerc"), HtmlInputHidden).Value))
                            receptGridDto2.Rpn_DisAmt = CDec(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value))
                            totalAmt = totalAmt + CDec(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value))
                            ' The advance net amount is the row's advance fee plus the first row's
                            ' discount amount; the same sum is added to totalamt2.
                            receptGridDto2.Rpn_NetAmt = CType(CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                            totalamt2 = totalamt2 + (CType(CType(.Items(i).FindControl("hidAdvFee"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal))
                            receptGridDto2.Rpn_Refund = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                            receptGridDto2.Rpc_Cancel = "N"
                            receptGridDto2.UserCode = hfuserCode.Value
                            receptGridDto2.Bl_Code = hfBLCode.Value
                            receptGridDto2.Rpc_Patient = "N"
                            receptGridDto2.Pt_No = txtPatientID.Value.Trim
                            receptGridDto2.Da_Code = ""
                            receptGridDto2.Rpn_Deduct = FormatNumber("0", CInt(decimalCount))
                            receptGridDto2.Rpn_Copayment = FormatNumber("0", CInt(decimalCount))
                            receptGridDto2.Rpn_CopaymentPer = FormatNumber("0", CInt(decimalCount))
                            receptGridDto2.Rpc_Scheme = _CANewRegReceiptDto.Rpc_Scheme
                            receptGridDto2.Mh_Code = hfmhcode.Value
                            receptGridDto2.Dc_Code = ""

                            If hfmenu.Value = "R" Then
                                receptGridDto2.IsEdited = IIf(CDbl(CType(.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value) = 1, True, False)
                                receptGridDto2.IsRemoved = IIf(CDbl(CType(.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value) = 1, True, False)
                                receptGridDto2.IsSaved = IIf(CDbl(CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value) = 0, False, True)
                            Else
                                If hidNewIns.Value = "update" Then
                                    receptGridDto2.IsEdited = False
                                    receptGridDto2.IsRemoved = False
                                    receptGridDto2.IsSaved = True
                                Else
                                    receptGridDto2.IsEdited = False
                                    receptGridDto2.IsRemoved = False
                                    receptGridDto2.IsSaved = False
                                End If

                            End If

                            If receptGridDto2.IsEdited = True Then _editedRows.Add(1)
                            If receptGridDto2.IsRemoved = True Then _removedRows.Add(1)
                            If receptGridDto2.IsSaved = True Then _savedRows.Add(1)
                            collection.Add(receptGridDto2)
                            serialNo += 1
                        End If
                        'to Save Special Fee receipt details
                        If CDec(IIf(CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value)) > 0 Then
                            Dim receptGridDto3 As New CANewRegReceiptDto
                            ' The special fee line "SP" uses row i's discount amount but the first
                            ' row's discount percent. It also moves the visit and header doctor
                            ' codes to row i's doctor for the time being.
                            receptGridDto3.slno = serialNo + 1
                            _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                            receptGridDto3.Rpd_Date = CDate(billDate + " " + TimeOfDay.ToString("h:mm:ss tt"))
                            receptGridDto3.Rpc_Cnt = serialNo
                            receptGridDto3.Rpc_Cacr = cmbPaymentType.SelectedValue
                            receptGridDto3.Rpc_Code = "SP"
                            receptGridDto3.Do_Code = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                            receptGridDto3.sessioncode = CType(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                            receptGridDto3.tokenno = CType(.Items(i).FindControl("hidToken"), HtmlInputHidden).Value
                            _CANewRegVisitDto.DoctorCode = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                            _CANewRegReceiptDto.Do_Code = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                            If hidNewIns.Value = "Y" Then
                                receptGridDto3.Pd_Code = spl_pd_code
                            Else
                                If hfsplpdcode.Value = "" Then
                                    Dim dtPatReg6 As DataTable
                                    dtPatReg6 = _newRegBLL.GetPatientRegistrationDetails()
                                    If dtPatReg6.Rows.Count > 0 Then
                                        hfsplpdcode.Value = dtPatReg6.Rows(0).Item("SPL_PD_CODE").ToString()
                                    End If
                                End If
                                receptGridDto3.Pd_Code = hfsplpdcode.Value
                            End If
                            If CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value = "" Then
                                CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value = "0.00"
                            End If
                            receptGridDto3.Rpn_GroAmt = CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value
                            amount = amount + CType(CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value, Decimal)

                            receptGridDto3.Rpn_DisPerc = CDec(IIf(CType(.Items(0).FindControl("hidDisPerc"), HtmlInputHidden).Value = "", "0", CType(.Items(0).FindControl("hidDisPerc"), HtmlInputHidden).Value))
                            receptGridDto3.Rpn_DisAmt = CDec(IIf(CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value))
                            totalAmt = totalAmt + CType(IIf(CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                            receptGridDto3.Rpn_NetAmt = CType(CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                            totalamt2 = totalamt2 + (CType(CType(.Items(i).FindControl("hidSpecialFee"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal))
                            receptGridDto3.Rpn_Refund = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                            receptGridDto3.Rpc_Cancel = "N"
                            receptGridDto3.UserCode = hfuserCode.Value
                            receptGridDto3.Bl_Code = hfBLCode.Value
                            receptGridDto3.Rpc_Patient = "N"
                            receptGridDto3.Pt_No = txtPatientID.Value.Trim
                            receptGridDto3.Da_Code = ""
                            receptGridDto3.Rpn_Deduct = FormatNumber("0", CInt(decimalCount))
                            receptGridDto3.Rpn_Copayment = FormatNumber("0", CInt(decimalCount))
                            receptGridDto3.Rpn_CopaymentPer = FormatNumber("0", CInt(decimalCount))
                            receptGridDto3.Rpc_Scheme = _CANewRegReceiptDto.Rpc_Scheme
                            receptGridDto3.Mh_Code = hfmhcode.Value
                            receptGridDto3.Dc_Code = ""
                            If hfmenu.Value = "R" Then
                                receptGridDto3.IsEdited = IIf(CDbl(CType(.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value) = 1, True, False)
                                receptGridDto3.IsRemoved = IIf(CDbl(CType(.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value) = 1, True, False)
                                receptGridDto3.IsSaved = IIf(CDbl(CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value) = 0, False, True)
                            Else
                                If hidNewIns.Value = "update" Then
                                    receptGridDto3.IsEdited = False
                                    receptGridDto3.IsRemoved = False
                                    receptGridDto3.IsSaved = True
                                Else
                                    receptGridDto3.IsEdited = False
                                    receptGridDto3.IsRemoved = False
                                    receptGridDto3.IsSaved = False
                                End If

                            End If

                            If receptGridDto3.IsEdited = True Then _editedRows.Add(1)
                            If receptGridDto3.IsRemoved = True Then _removedRows.Add(1)
                            If receptGridDto3.IsSaved = True Then _savedRows.Add(1)
                            collection.Add(receptGridDto3)
                            serialNo += 1
                        End If


                    Next
                End With
                With RptRegistration
                    ' amount is reset because this second pass adds up hidAmount again. Its lines
                    ' go into collection2, one "RG" line per doctor row.
                    amount = 0
                    For i As Integer = 0 To RptRegistration.Items.Count - 1
                        Dim receptGridDto6 As New CANewRegReceiptDto

                        receptGridDto6.slno = serialNo + 1
                        _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                        receptGridDto6.Rpd_Date = CDate(billDate + " " + TimeOfDay.ToString("h:mm:ss tt"))
                        receptGridDto6.Rpc_Cnt = serialNo
                        receptGridDto6.Rpc_Cacr = cmbPaymentType.SelectedValue
                        receptGridDto6.Rpc_Code = "RG"

                        receptGridDto6.Do_Code = CType(.Items(i).FindControl("hidDoCode"), HtmlInputHidden).Value
                        receptGridDto6.sessioncode = CType(.Items(i).FindControl("hidSessionCode"), HtmlInputHidden).Value
                        receptGridDto6.tokenno = CType(.Items(i).FindControl("hidToken"), HtmlInputHidden).Value
                        ' Only the collection2 lines carry the consultation room code and the
                        ' appointment times.
                        receptGridDto6.roomcode = CType(.Items(i).FindControl("hidConRoomCode"), HtmlInputHidden).Value
                        _CANewRegVisitDto.DoctorCode = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                        _CANewRegReceiptDto.Do_Code = CType(.Items(0).FindControl("hidDoCode"), HtmlInputHidden).Value
                        If hidNewIns.Value = "Y" Then
                            receptGridDto6.Pd_Code = reg_pd_code
                        Else
                            If hfregpdcode.Value = "" Then
                                Dim dtPatReg6 As DataTable
                                dtPatReg6 = _newRegBLL.GetPatientRegistrationDetails()
                                If dtPatReg6.Rows.Count > 0 Then
                                    hfregpdcode.Value = dtPatReg6.Rows(0).Item("REG_PD_CODE").ToString()
                                End If
                            End If
                            receptGridDto6.Pd_Code = hfregpdcode.Value
                        End If

                        ' The same registration amount becomes the gross amount of every
                        ' collection2 line, and a blank field is written back as "0" first.
                        If txtRegRenewalAmt.Value = "" Then
                            txtRegRenewalAmt.Value = "0"
                        End If

                        receptGridDto6.Rpn_GroAmt = CType(txtRegRenewalAmt.Value, Decimal)
                        ' Here hidAmount is parsed with no blank check, so a blank hidAmount on
                        ' any row throws.
                        amount = amount + CType(CType(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value, Decimal)
                        receptGridDto6.Rpn_DisPerc = CType(IIf(CType(.Items(i).FindControl("hidDisPerc"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisPerc"), HtmlInputHidden).Value), Decimal)
                        receptGridDto6.Rpn_DisAmt = CType(IIf(CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                        totalAmt = totalAmt + CType(IIf(CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)

                        receptGridDto6.Rpn_NetAmt = CType(CType(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)

                        ' totalamt2 is replaced on every pass and ends as the last row's hidAmount
                        ' plus its discount.
                        totalamt2 = CType(CType(.Items(i).FindControl("hidAmount"), HtmlInputHidden).Value, Decimal) + CType(IIf(CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value = "", "0", CType(.Items(i).FindControl("hidDisAmt"), HtmlInputHidden).Value), Decimal)
                        receptGridDto6.Rpn_Refund = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                        receptGridDto6.Rpc_Cancel = "N"
                        receptGridDto6.UserCode = hfuserCode.Value
                        receptGridDto6.Bl_Code = hfBLCode.Value
                        receptGridDto6.Rpc_Patient = "N"
                        receptGridDto6.Pt_No = txtPatientID.Value.Trim
                        receptGridDto6.Da_Code = ""
                        receptGridDto6.Rpn_Deduct = FormatNumber("0", CInt(decimalCount))
                        receptGridDto6.Rpn_Copayment = FormatNumber("0", CInt(decimalCount))
                        receptGridDto6.Rpn_CopaymentPer = FormatNumber("0", CInt(decimalCount))
                        receptGridDto6.Rpc_Scheme = _CANewRegReceiptDto.Rpc_Scheme
                        receptGridDto6.Mh_Code = hfmhcode.Value
                        receptGridDto6.Dc_Code = ""
                        ' The appointment time is parsed as dd/MM/yyyy hh:mm:ss tt only when
                        ' hdnapptime has a value. Otherwise fixAppDate keeps the default Date
                        ' value. Both VSD_APPTIME and VSD_TOAPPTIME get the same time.
                        If hdnapptime.Value <> "" Then
                            _genfun.ConvertToDate(hdnapptime.Value, fixAppDate, "dd/MM/yyyy hh:mm:ss tt")
                        End If
                        receptGridDto6.VSD_APPTIME = fixAppDate
                        receptGridDto6.VSD_TOAPPTIME = fixAppDate

                        If hfmenu.Value = "R" Then
                            receptGridDto6.IsEdited = IIf(CDbl(CType(.Items(i).FindControl("hidEditd"), HtmlInputHidden).Value) = 1, True, False)
                            receptGridDto6.IsRemoved = IIf(CDbl(CType(.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value) = 1, True, False)
                            receptGridDto6.IsSaved = IIf(CDbl(CType(.Items(i).FindControl("hidSavd"), HtmlInputHidden).Value) = 0, False, True)
                        Else
                            If hidNewIns.Value = "update" Then
                                receptGridDto6.IsEdited = False
                                receptGridDto6.IsRemoved = False
                                receptGridDto6.IsSaved = True
                            Else
                                receptGridDto6.IsEdited = False
                                receptGridDto6.IsRemoved = False
                                receptGridDto6.IsSaved = False
                            End If

                        End If

                        If receptGridDto6.IsEdited = True Then _editedRows.Add(1)
                        If receptGridDto6.IsRemoved = True Then _removedRows.Add(1)
                        If receptGridDto6.IsSaved = True Then _savedRows.Add(1)
                        collection2.Add(receptGridDto6)
                        serialNo += 1
                    Next
                End With
                ' The header amounts come from lblTotPayable: gross, collected, patient payable,
                ' cash and collected cash all equal the total, and net is rounded to 2 decimals.
                ' The discount is the totalAmt gathered above, and the other figures are zero. The
                ' payment-type branch further down then overrides the cash figures.
                _CANewRegReceiptDto.Rpn_GroAmt = CType(FormatNumber(CDec(lblTotPayable.InnerText), CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_DisAmt = CType(FormatNumber(totalAmt, CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_NetAmt = CType(FormatNumber(lblTotPayable.InnerText, 2), Decimal)
                _CANewRegReceiptDto.Rpn_Refund = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_Collected = CType(FormatNumber(CDec(lblTotPayable.InnerText), CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_AdjPaid = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_AdjReceived = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_Balance = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_OutStand = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_TotDeduct = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_TotCoPayment = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_PtPayable = CType(FormatNumber(CDec(lblTotPayable.InnerText), CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_Credit = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_Cash = CType(FormatNumber(CDec(lblTotPayable.InnerText), CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_Cheque = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_Card = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_CollectedCash = CType(FormatNumber(CDec(lblTotPayable.InnerText), CInt(decimalCount)), Decimal)
                _CANewRegReceiptDto.Rpn_BalanceCashReturn = CType(FormatNumber("0", CInt(decimalCount)), Decimal)
                ' The header is marked edited or removed when any line is. IsSaved is set to True
                ' when any line was saved; otherwise it is left as it was.
                If _editedRows.Count > 0 Then
                    _CANewRegReceiptDto.IsEdited = True
                Else
                    _CANewRegReceiptDto.IsEdited = False
                End If
                If _removedRows.Count > 0 Then
                    _CANewRegReceiptDto.IsRemoved = True
                Else
                    _CANewRegReceiptDto.IsRemoved = False
                End If
                If _savedRows.Count > 0 Then
                    _CANewRegReceiptDto.IsSaved = True
                End If
            End If

            ' VisitDate is set to now here. In the SaveRevisit path it is later replaced by the
            ' registration date. PatientNo from the pt_no query value is also replaced later in
            ' every save path.
            With _CANewRegVisitDto
                .VisitDate = DateTime.Now()
                .PatientNo = Request("pt_no")
                .EmergencyVisit = OPtImedte.Checked
                .TriageCat = hdnTriage.Value
                .MLC = chkMLC.Checked
                ' Both MLC checkboxes are written to the same property, so the patient MLC box
                ' decides the final value.
                .MLC = chkMLCForPatient.Checked
                .HospitalCode = CType(Session("HoCode"), String)
                .UserCode = CType(Session("UserCode"), String)
                .cn_Code = CType(Session("CACounterCode"), String)
                .vsc_Type = cmbChartFor.SelectedValue
                _CANewRegVisitDto.vsc_Machine = System.Net.Dns.GetHostName()
                _CANewRegVisitDto.vsc_OsUser = System.Environment.UserName
                _CANewRegVisitDto.vsc_Module = "CA"
                _CANewRegVisitDto.vsc_InHouse = "N"
                _CANewRegVisitDto.VSC_WHOBROUGHT = txtWhoBrought.Value
                _CANewRegVisitDto.CrosVst = ChkCrsCns.Checked
                ' For a cross consultation, the referring value must hold two parts separated by
                ' "|": the doctor code and the visit serial number. A value with no "|" makes
                ' index 1 throw.
                If _CANewRegVisitDto.CrosVst = True Then
                    Dim CVstRefBy() As String = cmbcrRefBy.SelectedValue.Split(CChar("|"))
                    _CANewRegVisitDto.Cvrefdocode = CVstRefBy(0).Trim
                    _CANewRegVisitDto.CvRefVscSlno = CVstRefBy(1).Trim
                End If
                ' insurance and scheme are local variables that are assigned only when declared,
                ' so this always takes the Else branch and stores their initial empty values.
                If insurance.Length > 0 Then
                    .NewInsurance = False
                    .InsuranceNo = insurance
                    .SchemeCode = scheme
                Else
                    .InsuranceNo = ""
                    .SchemeCode = scheme
                End If
                ' A literal "Nothing" gives 0. Any non-empty value is then passed through Val,
                ' which reads leading digits and gives 0 for text with none, so "Nothing" also
                ' ends as 0.
                Dim str As String = Request("bkslno")
                If str = "Nothing" Then
                    .App_BkSlno = 0L
                End If
                If Len(Request("bkslno")) > 0 Then
                    .App_BkSlno = CType(Val(Request("bkslno")), Long)
                End If
                .pt_No = txtPatientID.Value
            End With
            ' Several header fields are assigned more than once below, and the last assignment
            ' wins. Cn_Code ends as hfoucode, MultiHospitalCode as hfmhcode, and Do_Code as the
            ' last repeater row's doctor.
            _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
            _CANewRegReceiptDto.Rpd_Date = CDate(billDate + " " + TimeOfDay.ToString("h:mm:ss tt"))
            _CANewRegReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
            _CANewRegReceiptDto.Rpc_Ent = "N"
            _CANewRegReceiptDto.Cn_Code = hfopdcCode.Value
            _CANewRegReceiptDto.Pt_No = txtPatientID.Value
            _CANewRegReceiptDto.Ptc_Name = txtFirstName.Value
            _CANewRegReceiptDto.MultiHospitalCode = ""
            _CANewRegReceiptDto.Pd_Code = hfopdcCode.Value
            _CANewRegReceiptDto.Us_Code = CType(Session("UserCode"), String)
            _CANewRegReceiptDto.Rpc_Cancel = ""

            _CANewRegReceiptDto.Rpc_Cancel = "N"
            _CANewRegReceiptDto.Bl_Code = hfBLCode.Value
            _CANewRegReceiptDto.Do_Code = "'"
            _CANewRegReceiptDto.Rpc_Patient = "N"
            _CANewRegReceiptDto.Rpc_Code = "RG"
            ' Both the visit and the header take the last repeater row's doctor, replacing the
            ' first-row value set inside the loops.
            _CANewRegVisitDto.DoctorCode = CType(RptRegistration.Items(RptRegistration.Items.Count - 1).FindControl("hidDoCode"), HtmlInputHidden).Value
            _CANewRegReceiptDto.Do_Code = CType(RptRegistration.Items(RptRegistration.Items.Count - 1).FindControl("hidDoCode"), HtmlInputHidden).Value
            ' The financial year is taken from today's date, not from the registration date.
            _CANewRegReceiptDto.Rpc_FinYear = _settingsBll.GetFinancialYear(System.DateTime.Now.Date)
            Dim dtcode As DataTable = _newRegBLL.GetPatientCode(hfopdcCode.Value)
            _CANewRegReceiptDto.Rpc_CollPrint = "Y"
            _CANewRegReceiptDto.Rpc_CashType = "Y"
            _CANewRegReceiptDto.Rpc_Name = ""
            _CANewRegReceiptDto.Rpc_AccNo = ""
            _CANewRegReceiptDto.Sa_Code = cmbtitle.SelectedValue
            _CANewRegReceiptDto.Ins_SlNo = ""
            _CANewRegReceiptDto.Rpc_EmpCode = ""
            _CANewRegReceiptDto.Rpc_CardNo = ""
            _CANewRegReceiptDto.Rpc_CardName = ""
            _CANewRegReceiptDto.Mh_Code = hfmhcode.Value
            _CANewRegReceiptDto.Rpc_Machine = System.Net.Dns.GetHostName()
            _CANewRegReceiptDto.Rpc_OsUser = System.Environment.UserName
            _CANewRegReceiptDto.Rpc_Module = "CA"
            _CANewRegReceiptDto.Rpc_InHouse = "N"
            _CANewRegReceiptDto.Rpc_OpdCode = hfopdcCode.Value
            _CANewRegReceiptDto.Rpc_CardAppCode = ""
            _CANewRegReceiptDto.Rpc_CcAuthCode = ""
            _CANewRegReceiptDto.Rpc_FinYear = _settingsBll.GetFinancialYear(System.DateTime.Now.Date)
            _CANewRegReceiptDto.Da_Code = ""
            _CANewRegReceiptDto.Dc_Code = ""
            _CANewRegReceiptDto.MultiHospitalCode = hfmhcode.Value
            _CANewRegReceiptDto.firstname = txtFirstName.Value
            _CANewRegReceiptDto.UserCode = Session("UserCode").ToString
            _CANewRegReceiptDto.Cn_Code = hfoucode.Value
            _CANewRegReceiptDto.Rpc_Type = "O"
            _CANewRegReceiptDto.Bl_Code = hfBLCode.Value
            _CANewRegReceiptDto.Rpc_OpdCode = hfopdcCode.Value
            _CANewRegReceiptDto.emergency = "N"
            ' The payment type settles the cash figures. "O" zeroes them and sets Rpc_CashType to
            ' "N". "C" records the collection date and user and takes cash, card and cheque
            ' amounts from the popup. "M" and "R" zero them, and "R" also moves the payable total
            ' into Rpn_Credit. Any other value keeps the amounts set from lblTotPayable.
            If cmbPaymentType.SelectedValue = "O" Then
                _CANewRegReceiptDto.Rpc_CashType = "N"
                _CANewRegReceiptDto.Rpn_CollectedCash = CDec(FormatNumber("0", CInt(decimalCount)))
                _CANewRegReceiptDto.Rpn_Cash = CDec(FormatNumber("0", CInt(decimalCount)))
                _CANewRegReceiptDto.Rpn_Collected = CDec(FormatNumber("0", CInt(decimalCount)))

            ElseIf cmbPaymentType.SelectedValue = "C" Then
                _CANewRegReceiptDto.rpd_colldate = CDate(billDate + " " + TimeOfDay.ToString("hh:mm:ss tt"))
                _CANewRegReceiptDto.rpc_colluscode = CStr(Session("UserCode"))
                _CANewRegReceiptDto.Rpc_CashType = ""
                ' Val reads only the leading number, so the popup's cash text is used as typed up
                ' to the first non-numeric character.
                _CANewRegReceiptDto.Rpn_CollectedCash = CDec(Val(txtcashPOP.Value))
                ' The cheque date is parsed only when the cheque amount is positive.
                If Val(txtcheqPOP.Value) > 0 Then
                    _genfun.ConvertToDate(txtchqdatePOP.Value, chequedate, "dd/MM/yyyy")
                    _CANewRegReceiptDto.Rpd_ChqDate = chequedate
                End If
                ' The expiry date is parsed only when Val of its text is positive, meaning it has
                ' a non-zero leading number.
                If Val(txtexpdatePOP.Value) > 0 Then
                    _genfun.ConvertToDate(txtexpdatePOP.Value, expirydate, "dd/MM/yyyy")
                    _CANewRegReceiptDto.Rpd_ExpiryDate = expirydate
                End If
                If Val(txtcashPOP.Value) > 0 Then
                    ' Cash is the settled amount, with commas removed, minus the returned amount.
                    ' For example, "1,200" settled and 50 returned gives 1150.
                    _CANewRegReceiptDto.Rpn_Cash = CDec((Val(txtcashsettle.Value.Replace(",", ""))) - Val(txtreturnamt.Value))
                Else
                    _CANewRegReceiptDto.Rpn_Cash = CDec("0.00")
                End If
                _CANewRegReceiptDto.Rpn_Collected = CDec(FormatNumber("0", CInt(decimalCount)))

                _CANewRegReceiptDto.Rpn_Card = CDec((Val(txtcreditPOP.Value.Replace(",", ""))))
                _CANewRegReceiptDto.Rpn_Cheque = CDec((Val(txtcheqPOP.Value.Replace(",", ""))))
                _CANewRegReceiptDto.Rpc_CcAuthCode = txtauthcodePOP.Value
                ' The bank payment value is "type,code". A type of "B" takes the bank from
                ' ddlBank; any other type takes the typed bank name instead. The second part
                ' becomes Bp_Code, so a value without a comma throws.
                If ddlBankpymt.SelectedValue <> "0" Then
                    Dim strtypevalue As String = ddlBankpymt.SelectedValue
                    Dim typevaluearr() As String = strtypevalue.Split(",")
                    If typevaluearr.Length > 0 Then
                        _CANewRegReceiptDto.Rpc_Banktranstype = typevaluearr(0)
                        If typevaluearr(0) = "B" Then
                            _CANewRegReceiptDto.Bkc_Code = ddlBank.SelectedValue
                        Else
                            _CANewRegReceiptDto.Rpc_Name = txtbanknmPOP.Value
                        End If
                        _CANewRegReceiptDto.Bp_Code = typevaluearr(1)
                    End If
                End If
                ' The swipe value is "bank,swipe". Sw_Code is first set to the whole value and
                ' then replaced by the second part, while the first part becomes Bkc_Code. Blank
                ' parts are stored as "".
                If ddlSwipe.SelectedValue <> "0" Then
                    _CANewRegReceiptDto.Sw_Code = ddlSwipe.SelectedValue
                    Dim strtypeCBvalue As String = ddlSwipe.SelectedValue
                    Dim typevaluearrCB() As String = strtypeCBvalue.Split(",")
                    If typevaluearrCB.Length > 0 Then
                        If typevaluearrCB(0) <> "" Then
                            _CANewRegReceiptDto.Bkc_Code = typevaluearrCB(0)
                        Else
                            _CANewRegReceiptDto.Bkc_Code = ""
                        End If
                        If typevaluearrCB(1) <> "" Then
                            _CANewRegReceiptDto.Sw_Code = typevaluearrCB(1)
                        Else
                            _CANewRegReceiptDto.Sw_Code = ""
                        End If
                    End If
                End If
            ElseIf cmbPaymentType.SelectedValue = "M" Then
                _CANewRegReceiptDto.Rpc_CashType = ""
                _CANewRegReceiptDto.Rpn_CollectedCash = CDec(FormatNumber("0", CInt(decimalCount)))
                _CANewRegReceiptDto.Rpn_Cash = CDec(FormatNumber("0", CInt(decimalCount)))
                _CANewRegReceiptDto.Rpn_Collected = CDec(FormatNumber("0", CInt(decimalCount)))

            ElseIf cmbPaymentType.SelectedValue = "R" Then
                _CANewRegReceiptDto.Rpc_CashType = ""
                _CANewRegReceiptDto.Rpn_CollectedCash = CDec(FormatNumber("0", CInt(decimalCount)))
                _CANewRegReceiptDto.Rpn_Cash = CDec(FormatNumber("0", CInt(decimalCount)))
                _CANewRegReceiptDto.Rpn_Collected = CDec(FormatNumber("0", CInt(decimalCount)))
                _CANewRegReceiptDto.Rpn_Credit = CDec(FormatNumber(lblTotPayable.InnerText, CInt(decimalCount)))
            End If
            Dim rtnv As Boolean = False
            _CANewRegVisitDto.vsc_Type = cmbChartFor.SelectedValue


            _CANewRegReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue
            ' The PUN_SLNO and APBK_BKSLNO values are passed through from hidden fields to the
            ' header unchanged.
            _CANewRegReceiptDto.PUN_SLNO = hdPunslno.Value
            _CANewRegReceiptDto.APBK_BKSLNO = hdnbkslno.Value

            'Portal Registration

            Dim IsPortalRegistration As String = ""
            ' The hospital's portal registration setting is read and passed in the header for the
            ' business layer to use.
            IsPortalRegistration = _newRegBLL.Getportalsettings(Session("HoCode"))
            _CANewRegReceiptDto.IsPortalRegistration = IsPortalRegistration
            ' Menu mode "R" saves through SaveVisit along with the patient DTO. A new insert
            ' builds a fresh DTO from the form, sets NewInsurance and uses the collected cash as
            ' ptnTotal. Otherwise the existing _patientDto is used, and the hospital codes are
            ' taken from the first collection2 line. After either call, the receipt serial is read
            ' back from the header into hdnrpcslno.
            If hfmenu.Value = "R" Then
                _patientDto.Ptc_Patient = "N"
                If Not IsNothing(_patientDto) Then
                    If hidNewIns.Value = "Y" Then
                        _patientDto = GetPatientDto()
                        _CANewRegVisitDto.NewInsurance = True
                        _CANewRegVisitDto.PatientNo = _patientDto.PtNo
                        _patientDto.ptnTotal = _CANewRegReceiptDto.Rpn_CollectedCash
                        rtnv = _newRegBLL.SaveVisit(_CANewRegVisitDto, True, _patientDto, collection, _CANewRegReceiptDto, collection2)
                        hdnrpcslno.Value = _CANewRegReceiptDto.Rpc_SlNo
                    Else

                        _CANewRegVisitDto.HospitalCode = collection2.Item(0).Mh_Code
                        _CANewRegVisitDto.mh_Code = collection2.Item(0).Mh_Code
                        _CANewRegReceiptDto.Mh_Code = collection2.Item(0).Mh_Code

                        rtnv = _newRegBLL.SaveVisit(_CANewRegVisitDto, True, _patientDto, collection, _CANewRegReceiptDto, collection2)
                        hdnrpcslno.Value = _CANewRegReceiptDto.Rpc_SlNo

                    End If

                    ' After a successful save in menu mode "R", a new patient number is generated
                    ' at once and the success script is registered.
                    If rtnv = True Then
                        GeneratePatientNo()
                        _genfun.RunScript(Me, "ShowSuccess().delay(8000);", False)
                        _genfun.RunScript(Me, "SetDateFormat();", False)
                    Else
                        Me.RunScript("ShowError('Error','Cannot Save.');", False)
                        Return False
                    End If
                Else
                    Return False
                End If
            Else

                ' The other modes save through SaveRevisit. VisitDate becomes the registration
                ' date and isseparatebill comes from hdnisseparate. A new insert sets NewInsurance
                ' and uses the collected cash as ptnTotal.
                If hidNewIns.Value = "Y" Then

                    _patientDto = GetPatientDto()
                    _patientDto.PatientType = cmbPatientType.SelectedValue
                    _patientDto.Ptc_Type = cmbPaymentType.SelectedValue

                    _CANewRegVisitDto.vsc_Type = cmbChartFor.SelectedValue
                    _CANewRegReceiptDto.Rpc_Cacr = cmbPaymentType.SelectedValue

                    _CANewRegVisitDto.NewInsurance = True
                    hfPatientID.Value = _patientDto.PtNo
                    _CANewRegVisitDto.PatientNo = _patientDto.PtNo

                    _patientDto.ptnTotal = _CANewRegReceiptDto.Rpn_CollectedCash

                    _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                    _CANewRegVisitDto.VisitDate = billDate
                    _CANewRegVisitDto.isseparatebill = hdnisseparate.Value
                    rtnv = _newRegBLL.SaveRevisit(_CANewRegVisitDto, _patientDto, collection, _CANewRegReceiptDto, collection2, chkin)
                    hdnrpcslno.Value = _CANewRegReceiptDto.Rpc_SlNo
                Else
                    _patientDto = GetPatientDto()
                    ' For an existing patient, ptnTotal is Rpn_Collected, which the "O", "C", "M"
                    ' and "R" branches set to zero.
                    _patientDto.ptnTotal = _CANewRegReceiptDto.Rpn_Collected
                    ' The hospital codes come from the first collection2 line, which exists
                    ' because the doctor list was checked to be non-empty.
                    _CANewRegVisitDto.HospitalCode = collection2.Item(0).Mh_Code
                    _CANewRegVisitDto.mh_Code = collection2.Item(0).Mh_Code
                    _CANewRegReceiptDto.Mh_Code = collection2.Item(0).Mh_Code
                    _CANewRegVisitDto.PatientNo = _patientDto.PtNo
                    _genfun.ConvertToDate(txtRegDate.Value, billDate, "dd/MM/yyyy")
                    _CANewRegVisitDto.VisitDate = billDate
                    _CANewRegVisitDto.isseparatebill = hdnisseparate.Value
                    rtnv = _newRegBLL.SaveRevisit(_CANewRegVisitDto, _patientDto, collection, _CANewRegReceiptDto, collection2, chkin)
                    hdnrpcslno.Value = _CANewRegReceiptDto.Rpc_SlNo

                End If
                ' A successful save clears the patient ID. A failed save with chkin "Y" shows the
                ' duplicate warning and still goes on to clear the form and return True. Any other
                ' failure returns False and leaves the form as it is.
                If rtnv = True Then
                    txtPatientID.Value = ""
                    _genfun.RunScript(Me, "ShowSuccess().delay(8000);", False)
                    _genfun.RunScript(Me, "SetDateFormat();", False)


                ElseIf chkin = "Y" Then
                    Me.RunScript("ShowError('Warning','Duplicate visit Entry.Cannot Save.');", False)
                    _genfun.RunScript(Me, "SetDateFormat();", False)
                Else
                    Me.RunScript("ShowError('Error','Cannot Save.');", False)
                    Return False
                End If

            End If

            ' The form is cleared, the patient ID emptied, a new patient number generated in menu
            ' mode "R", and the next visit number fetched, all before returning True.
            ClearPatientDetails()
            txtPatientID.Value = String.Empty
            If hfmenu.Value = "R" Then
                GeneratePatientNo()

            End If

            GetVisitNo()

            Return True

        Catch ex As Exception

            ' The exception message is encoded for a JavaScript string before being put into the
            ' error script. The form is then cleared so that no partly entered values stay on the
            ' page.
            Me.RunScript("ShowError('Error','" & System.Web.HttpUtility.JavaScriptStringEncode(ex.Message) & "');", False)
            txtPatientID.Value = ""
            ClearPatientDetails()
            Return False
        End Try

    End Function

End Class
