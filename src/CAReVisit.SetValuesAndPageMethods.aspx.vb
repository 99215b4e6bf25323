Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Linq
Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Copies the first receipt row for the current visit into the visit and receipt DTOs the
    ''' caller passes in, and pushes a few values back into hidden fields. If no receipt row is
    ''' found, both DTOs are left as they were.
    ''' </summary>
    Private Sub SetValues(ByVal _visitDto As CANewRegVisitDto, ByVal _receiptDTO As CANewRegReceiptDto)
        Try
            Dim dtReciept As New DataTable

            Dim dtVisitDetails As New DataTable
            Dim _bll As New RegistrationBLL
            Dim dtVisitDoctor As New DataTable

            Dim VscSlNoUniq As String = ""
            vsc_sl_no = txtVisitNo.Value.Trim
            ' Looks up the receipt and visit serials from the patient ID, the hospital and unit
            ' codes held in hidden fields, and the visit number typed on the page. Only the first
            ' row returned is used.
            dtVisitDetails = _bll.GetReceiptSerialNoForRenewalUpdate(txtPatientID.Value, hfmhcode.Value, hfoucode.Value, vsc_sl_no)
            If dtVisitDetails.Rows.Count > 0 Then
                rpc_sl_no = dtVisitDetails.Rows(0).Item("RPC_SLNO").ToString
                vsc_sl_no = dtVisitDetails.Rows(0).Item("VSC_SLNO").ToString

                ' Kept for the visit-doctor lookup further down. When the fallback branch is taken
                ' instead, this stays empty.
                VscSlNoUniq = dtVisitDetails.Rows(0).Item("VSC_SLNOUNIQ").ToString
                dtReciept = _bll.OPReceiptMastDetail(rpc_sl_no, vsc_sl_no)

                If dtReciept.Rows.Count > 0 Then
                    _receiptDTO.rp_no = dtReciept.Rows(0).Item("RP_NO").ToString
                    If dtReciept.Rows(0).Item("RPD_DATE").ToString <> "" Then
                        ' Assigned only when the column is non-empty, because a database null
                        ' would turn into empty text and could not be stored as a date.
                        _receiptDTO.Rpd_Date = dtReciept.Rows(0).Item("RPD_DATE")
                    End If

                End If
            ElseIf vsc_sl_no = "" Then
                If hdnrpcslno.Value <> "" Then
                    rpc_sl_no = hdnrpcslno.Value
                    dtReciept = _bll.OPReceiptMastDetail(rpc_sl_no, "")
                    If dtReciept.Rows.Count > 0 Then
                        _receiptDTO.rp_no = dtReciept.Rows(0).Item("RP_NO").ToString
                        If dtReciept.Rows(0).Item("RPD_DATE").ToString <> "" Then
                            _receiptDTO.Rpd_Date = dtReciept.Rows(0).Item("RPD_DATE")
                        End If

                    End If
                End If
            End If
            ' The doctor lookup runs whichever branch produced the receipt. In the fallback branch
            ' it is called with an empty unique visit serial.
            If dtReciept.Rows.Count > 0 Then
                dtVisitDoctor = _bll.GetVisitDoctors(VscSlNoUniq, hfmhcode.Value)
                ' The chart type is preselected only when a visit serial exists, which after the
                ' lookup above means it came from the first branch.
                If vsc_sl_no <> "" Then
                    cmbChartFor.SelectedValue = dtReciept.Rows(0).Item("vsc_Type").ToString.Trim
                End If
            End If

            ' Every DTO assignment below reads row 0, so all of it depends on the receipt query
            ' having returned at least one row.
            If dtReciept.Rows.Count > 0 Then
                _receiptDTO.Rpc_SlNo = dtReciept.Rows(0)("RPC_SLNO").ToString.Trim
                _visitDto.rpc_sLno = dtReciept.Rows(0)("RPC_SLNO").ToString.Trim

                _visitDto.rpc_sLno = dtReciept.Rows(0)("RPC_SLNO").ToString.Trim
                _receiptDTO.Rpc_Cacr = dtReciept.Rows(0)("RPC_CACR").ToString.Trim
                _receiptDTO.Cn_Code = dtReciept.Rows(0)("CN_CODE").ToString.Trim

                _visitDto.cn_Code = dtReciept.Rows(0)("CN_CODE").ToString.Trim
                _receiptDTO.Pt_No = dtReciept.Rows(0)("patientno").ToString.Trim
                _receiptDTO.firstname = dtReciept.Rows(0)("PTC_NAME").ToString.Trim

                _receiptDTO.Cu_Code = dtReciept.Rows(0)("CU_CODE").ToString.Trim
                _receiptDTO.UserCode = dtReciept.Rows(0)("uscode").ToString.Trim
                ' Exposing the receipt's user code in a hidden field makes it available on the
                ' page after this call.
                hfuserCode.Value = _receiptDTO.UserCode

                _receiptDTO.Bl_Code = dtReciept.Rows(0)("BL_CODE").ToString.Trim
                hfBLCode.Value = _receiptDTO.Bl_Code

                _receiptDTO.Rpc_Patient = dtReciept.Rows(0)("RPC_PATIENT").ToString.Trim

                _receiptDTO.Rpc_FinYear = dtReciept.Rows(0)("RPC_FINYEAR").ToString.Trim
                _receiptDTO.Rpc_Type = dtReciept.Rows(0)("RPC_TYPE").ToString.Trim


                _receiptDTO.Rpc_CollPrint = dtReciept.Rows(0)("RPC_COLLPRINT").ToString.Trim
                _receiptDTO.Rpc_CashType = dtReciept.Rows(0)("RPC_CASHTYPE").ToString.Trim
                _receiptDTO.Rpc_Name = dtReciept.Rows(0)("RPC_NAME").ToString.Trim

                _receiptDTO.Rpc_AccNo = dtReciept.Rows(0)("RPC_ACCNO").ToString.Trim
                If (dtReciept.Rows(0)("Rpd_ChqDate").ToString <> "") Then
                    _receiptDTO.Rpd_ChqDate = dtReciept.Rows(0)("Rpd_ChqDate")
                End If


                _receiptDTO.Rpc_No = dtReciept.Rows(0)("RPC_NO").ToString.Trim
                ' The visit's receipt serial is assigned more than once in this block. The value
                ' that remains is the one set from RPC_SLNO near the end.
                _visitDto.rpc_sLno = dtReciept.Rows(0)("RPC_NO").ToString.Trim
                _receiptDTO.Vsc_SlNo = dtReciept.Rows(0)("VSC_SLNOUNIQ").ToString.Trim
                _visitDto.VisitSlNo = dtReciept.Rows(0)("VisitmastSlNo").ToString.Trim
                _receiptDTO.Sa_Code = dtReciept.Rows(0)("SA_CODE").ToString.Trim

                _receiptDTO.Ins_SlNo = dtReciept.Rows(0)("INS_SLNO").ToString.Trim
                _visitDto.InsuranceNo = dtReciept.Rows(0)("INS_SLNO").ToString.Trim
                ' These columns must hold numeric text. A null becomes empty text,
                ' Convert.ToDecimal cannot parse it, and the resulting exception is logged and
                ' rethrown below.
                _receiptDTO.Rpn_Credit = Convert.ToDecimal(dtReciept.Rows(0)("RPN_CREDIT").ToString)
                _receiptDTO.Rpn_Cash = Convert.ToDecimal(dtReciept.Rows(0)("RPN_CASH").ToString)
                _receiptDTO.Rpn_Cheque = Convert.ToDecimal(dtReciept.Rows(0)("RPN_CHEQUE").ToString)
                _receiptDTO.Rpn_Card = Convert.ToDecimal(dtReciept.Rows(0)("RPN_CARD").ToString)
                _receiptDTO.Rpc_EmpCode = dtReciept.Rows(0)("RPC_EMPCODE").ToString.Trim

                _receiptDTO.Cmt_Code = dtReciept.Rows(0)("CMT_CODE").ToString.Trim
                _receiptDTO.Rpc_CardNo = dtReciept.Rows(0)("RPC_CARDNO").ToString.Trim
                _receiptDTO.Rpc_CardName = dtReciept.Rows(0)("RPC_CARDNAME").ToString.Trim
                _receiptDTO.Rpc_Ent = dtReciept.Rows(0)("RPC_ENT").ToString.Trim

                _receiptDTO.Cmt_Code = dtReciept.Rows(0)("CMT_CODE").ToString.Trim
                If (dtReciept.Rows(0)("RPD_EXPDATE").ToString <> "") Then
                    _receiptDTO.Rpd_ExpiryDate = dtReciept.Rows(0)("RPD_EXPDATE")
                End If
                _receiptDTO.Mh_Code = dtReciept.Rows(0)("MH_CODE").ToString.Trim
                _visitDto.mh_Code = dtReciept.Rows(0)("MH_CODE").ToString.Trim
                ' The hidden hospital code is overwritten with the receipt's code, so later reads
                ' of hfmhcode in this method see the receipt's hospital rather than the value used
                ' for the lookup.
                hfmhcode.Value = dtReciept.Rows(0)("MH_CODE").ToString.Trim

                _receiptDTO.Do_Code = dtReciept.Rows(0)("DO_CODE").ToString.Trim
                _visitDto.Old_Docode = dtReciept.Rows(0)("DO_CODE").ToString.Trim
                _visitDto.HospitalCode = dtReciept.Rows(0)("MH_CODE").ToString.Trim
                _visitDto.mh_Code = dtReciept.Rows(0)("MH_CODE").ToString.Trim
                hfmhcode.Value = _receiptDTO.Mh_Code

                _receiptDTO.Rpc_Machine = dtReciept.Rows(0)("RPC_MACHINE").ToString.Trim
                _receiptDTO.Rpc_OsUser = dtReciept.Rows(0)("RPC_OSUSER").ToString.Trim
                _receiptDTO.Rpc_InHouse = dtReciept.Rows(0)("RPC_INHOUSE").ToString.Trim
                _receiptDTO.Rpc_OpdCode = dtReciept.Rows(0)("RPC_OPDCODE").ToString.Trim

                _receiptDTO.Rpc_CardAppCode = dtReciept.Rows(0)("RPC_CARDAPPCODE").ToString.Trim
                _receiptDTO.Rpc_CcAuthCode = dtReciept.Rows(0)("RPC_CCAUTHCODE").ToString.Trim
                _receiptDTO.Rpn_CollectedCash = Convert.ToDecimal(dtReciept.Rows(0)("RPN_COLLEDCASH").ToString)
                _receiptDTO.Rpn_BalanceCashReturn = Convert.ToDecimal(dtReciept.Rows(0)("RPN_BALANCECASHRETURN").ToString)

                _receiptDTO.Rpc_CanRemark = dtReciept.Rows(0)("RPC_CANREMARKS").ToString.Trim

                _receiptDTO.Sc_Code = dtReciept.Rows(0)("SC_CODE").ToString.Trim

                _visitDto.VisitNo = dtReciept.Rows(0)("VS_NO").ToString.Trim
                ' Unlike the other dates, this one has no empty check, so a null visit date makes
                ' the assignment fail.
                _visitDto.VisitDate = dtReciept.Rows(0)("VSD_DATE")
                _visitDto.VisitSlNoUnique = dtReciept.Rows(0)("VSC_SLNOUNIQ").ToString.Trim
                _visitDto.vsc_Type = dtReciept.Rows(0)("VSC_TYPE").ToString.Trim
                _visitDto.MLC = chkMLCForPatient.Checked
                _visitDto.PatientNo = txtPatientID.Value
                _visitDto.doc_ConType = dtReciept.Rows(0)("DOC_CONTYPE").ToString.Trim
                _visitDto.vsc_Ind = dtReciept.Rows(0)("VSC_IND").ToString.Trim
                ' CInt needs numeric text here. An empty order value raises an exception, which
                ' goes to the Catch block.
                _visitDto.vsn_Order = CInt(dtReciept.Rows(0)("VSN_ORDER").ToString.Trim)
                _visitDto.vsc_AdvbkFee = dtReciept.Rows(0)("VSC_ADVBKFEE").ToString.Trim
                _visitDto.vsc_Entry = dtReciept.Rows(0)("VSC_ENTRY").ToString.Trim
                _visitDto.vsc_First = dtReciept.Rows(0)("VSC_FIRST").ToString.Trim
                _visitDto.priority = dtReciept.Rows(0)("PRIORITY").ToString.Trim
                _visitDto.rpc_sLno = dtReciept.Rows(0)("RPC_SLNO").ToString.Trim
                _visitDto.vsc_FinYear = dtReciept.Rows(0)("RPC_FINYEAR").ToString.Trim
                _visitDto.vsc_Patient = dtReciept.Rows(0)("VSC_PATIENT").ToString.Trim
                _visitDto.vsc_confeeRenewd = dtReciept.Rows(0)("VSC_CONFEE_RENEWED").ToString.Trim

                ' The appointment is looked up only when the receipt carries a booking serial. The
                ' serial must be numeric text for CLng to succeed.
                If dtReciept.Rows(0)("BK_SLNO").ToString <> "" Then

                    _visitDto.App_BkSlno = CLng(dtReciept.Rows(0)("BK_SLNO").ToString.Trim)
                    Dim _apcri As Criteria = New Criteria
                    _apcri.Clear()
                    ' The "And" joins this condition to the next one. The last condition passes an
                    ' empty connector because nothing follows it.
                    _apcri.Add("ApBk_SLNO", "=", dtReciept.Rows(0)("BK_SLNO").ToString.Trim, "And")
                    ' The appointment is matched against the hospital code stored in session, not
                    ' against the receipt's MH_CODE.
                    _apcri.Add("ApBk_LocalHospitalCode", "=", Session("HoCode"), "")
                    Dim _appointmentbll As New AppointmentBLL
                    Dim _dtAppointment As DataTable
                    _dtAppointment = _appointmentbll.RetrieveAsDt(_apcri)
                    If _dtAppointment.Rows.Count > 0 Then
                    End If
                End If
                _visitDto.vsc_RoomCode = dtReciept.Rows(0)("VSC_ROOMCODE").ToString.Trim
                If dtReciept.Rows(0)("RPN_CARD").ToString <> "" Then
                    ' FormatNumber rounds to two decimals as text and CDec reads it back, so
                    ' "150.456" becomes 150.46.
                    _receiptDTO.CardAmt = CDec(FormatNumber(dtReciept.Rows(0)("RPN_CARD").ToString, 2))
                End If

                ' The current screen selections replace the chart type and payment type that were
                ' read from the receipt above.
                _visitDto.vsc_Type = cmbChartFor.SelectedValue
                _receiptDTO.Rpc_Cacr = cmbPaymentType.SelectedValue
                _visitDto.mh_Code = _receiptDTO.Mh_Code

                'Patient data update
                _patientDto.PtNo = txtPatientID.Value
                ' The receipt's patient number replaces the value taken from the patient ID box a
                ' few lines earlier.
                _visitDto.PatientNo = _receiptDTO.Pt_No
                'Registration Charge
                _patientDto.ptnRegFee = CDec(txtRegRenewalAmt.Value)

                _patientDto.ptnTotal = _receiptDTO.Rpn_Collected

                ' hfmhcode already holds the receipt's MH_CODE, set above, so all three fields end
                ' up with the receipt's hospital code.
                _visitDto.HospitalCode = hfmhcode.Value
                _visitDto.mh_Code = hfmhcode.Value
                _receiptDTO.Mh_Code = hfmhcode.Value

            End If

        Catch exp As Exception
            ' The failure is logged with the method name and the request URL, then rethrown so the
            ' caller still sees the exception.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & exp.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, exp, "", "")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The event fires once for each bound item, footer included. In "update" mode it hides the
    ''' footer row and each row's edit and delete buttons.
    ''' </summary>
    Protected Sub RptRegistration_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles RptRegistration.ItemDataBound
        If e.Item.ItemType = ListItemType.Footer AndAlso hidNewIns.Value = "update" Then
            ' The footer is taken as the repeater's last child control instead of e.Item. If the
            ' template has no trFooter row, FindControl returns Nothing and setting Visible fails.
            Dim trFooter As HtmlTableRow = DirectCast(RptRegistration.Controls(RptRegistration.Controls.Count - 1).FindControl("trFooter"), HtmlTableRow)
            trFooter.Visible = False
        End If
        If hidNewIns.Value = "update" Then
            Dim cnt As Integer
            With RptRegistration
                ' Walks every item bound so far on each event, so buttons already hidden are
                ' simply set hidden again. Each item template must contain ImageButton1 and
                ' imgDelete.
                For cnt = 0 To RptRegistration.Items.Count - 1
                    Dim img As ImageButton = CType(RptRegistration.Items(cnt).FindControl("ImageButton1"), ImageButton)
                    Dim imgDel As ImageButton = CType(RptRegistration.Items(cnt).FindControl("imgDelete"), ImageButton)
                    img.Visible = False
                    imgDel.Visible = False

                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Page method called from client script. It reads the first collection row for a receipt,
    ''' patient and visit, and returns its fields as text keyed by name, with "Success" set to "Y"
    ''' or "N".
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetCollectionDetail(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim _rgstbll As New RegistrationBLL
        Dim RetunVal As New Dictionary(Of String, String)
        Dim Gn As New GenFunction
        Try
            Dim dtCollectionDetail As New DataTable
            ' paramData must contain the keys Rpc_Slno, Pt_No and Vsc_Slno. A missing key throws,
            ' and the Catch block then returns Nothing instead of a dictionary.
            dtCollectionDetail = _rgstbll.OPReceiptDetail(paramData("Rpc_Slno"), paramData("Pt_No"), paramData("Vsc_Slno"))
            If dtCollectionDetail.Rows.Count > 0 Then
                RetunVal.Add("Success", "Y")
                ' A null cash, cheque or card amount is returned as 0, so the client always gets a
                ' numeric value for the three payment amounts.
                RetunVal.Add("Cash", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpn_Cash")), 0, dtCollectionDetail.Rows(0).Item("Rpn_Cash")))
                RetunVal.Add("Cheque", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpn_Cheque")), 0, dtCollectionDetail.Rows(0).Item("Rpn_Cheque")))
                RetunVal.Add("Card", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpn_Card")), 0, dtCollectionDetail.Rows(0).Item("Rpn_Card")))
                ' A stored value of exactly "," is returned as "0"; any other value is passed
                ' through as text.
                RetunVal.Add("Bp_Code", IIf(dtCollectionDetail.Rows(0).Item("Bp_Code").ToString = ",", "0", dtCollectionDetail.Rows(0).Item("Bp_Code").ToString))

                RetunVal.Add("Rpn_No", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpc_No").ToString), "", dtCollectionDetail.Rows(0).Item("Rpc_No").ToString))
                If (dtCollectionDetail.Rows(0).Item("Rpd_ChqDate").ToString <> "") Then
                    ' Dates are sent as dd/MM/yyyy text using the invariant culture. An empty
                    ' column is sent as empty text, so the key is always present.
                    RetunVal.Add("Rpd_ChqDate", Gn.GetDateString(dtCollectionDetail.Rows(0).Item("Rpd_ChqDate"), "dd/MM/yyyy"))
                Else
                    RetunVal.Add("Rpd_ChqDate", "")
                End If
                RetunVal.Add("Rpc_AccNo", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpc_AccNo").ToString), "", dtCollectionDetail.Rows(0).Item("Rpc_AccNo").ToString))
                RetunVal.Add("Rpc_Name", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpc_Name").ToString), "", dtCollectionDetail.Rows(0).Item("Rpc_Name").ToString))
                RetunVal.Add("Bkc_Code", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Bkc_Code").ToString), "", dtCollectionDetail.Rows(0).Item("Bkc_Code").ToString))

                RetunVal.Add("Rpc_CardNo", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpc_CardNo").ToString), "", dtCollectionDetail.Rows(0).Item("Rpc_CardNo").ToString))
                RetunVal.Add("Rpc_CardName", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpc_CardName").ToString), "", dtCollectionDetail.Rows(0).Item("Rpc_CardName").ToString))
                If (dtCollectionDetail.Rows(0).Item("Rpd_Expdate").ToString <> "") Then
                    RetunVal.Add("Rpd_Expdate", Gn.GetDateString(dtCollectionDetail.Rows(0).Item("Rpd_Expdate"), "dd/MM/yyyy"))
                Else
                    RetunVal.Add("Rpd_Expdate", "")
                End If

                RetunVal.Add("Rpc_Banktranstype", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpc_Banktranstype").ToString), "", dtCollectionDetail.Rows(0).Item("Rpc_Banktranstype").ToString))

                RetunVal.Add("Rpc_CcAuthCode", IIf(IsDBNull(dtCollectionDetail.Rows(0).Item("Rpc_CcAuthCode").ToString), "", dtCollectionDetail.Rows(0).Item("Rpc_CcAuthCode").ToString))

                ' Unlike Bp_Code, a swipe-machine code of exactly "," is returned as empty text
                ' rather than "0".
                RetunVal.Add("Sw_code", IIf(dtCollectionDetail.Rows(0).Item("Sw_code").ToString = ",", "", dtCollectionDetail.Rows(0).Item("Sw_code").ToString))

            Else
                RetunVal.Add("Success", "N")

            End If
            Return RetunVal
        Catch exp As Exception
            Gn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & exp.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, exp, "", "")


            ' Client script receives null instead of a dictionary whenever anything in the lookup
            ' throws. The error itself is only recorded in the log file.
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Page method that takes a swipe-machine code from paramData("SwCode") and returns the default
    ''' code that OPAdvanceBLL gives back, under the key Bkc_Code.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function GetSwipeMachine(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)


        Dim RetunVal As New Dictionary(Of String, String)

        Dim _oPAdvancebll As New OPAdvanceBLL

        Dim Gn As New GenFunction

        Dim Bkc_Code As String = ""
        Try

            Dim SwCode As String = paramData("SwCode")

            Bkc_Code = _oPAdvancebll.GetDefaultSwipemachine(SwCode)
            RetunVal.Add("Bkc_Code", Bkc_Code)


            Return RetunVal

        Catch exp As Exception

            Gn.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & exp.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, exp, "", "")
            ' If the key is missing or the lookup throws, the error is logged and the client
            ' receives null.
            Return Nothing


        End Try

    End Function
End Class
