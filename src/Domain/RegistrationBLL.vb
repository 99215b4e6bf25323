Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Each query written in this class opens its own connection through DataHelper.
    ''' GetPatientRegistrationDetails and CheckTokenorTime hand their work to CANewRegistrationBLL.
    ''' </summary>
    Public Class RegistrationBLL

        ''' <summary>The next patient number: one more than the highest one held.</summary>
        Public Function GeneratePatientNo(ByVal counterCode As String, ByVal transaction As Object) As String
            ' pt_no is cast to bigint, so the maximum is numeric: with "0000000009" and
            ' "0000000010" held, the result is "11", not one more than the text maximum. An empty
            ' patient table gives "1". A pt_no that is not all digits makes the cast, and so the
            ' call, fail. The result is not padded; PatientBLL.PatientNumberConvert pads a number
            ' to 10 characters.
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT COALESCE(max(pt_no::bigint), 0) + 1 FROM patient"))
        End Function

        Public Function GetPatientRegistrationDetails() As DataTable
            ' This method runs no query of its own.
            Return New CANewRegistrationBLL().GetPatientRegistrationDetails()
        End Function

        ''' <summary>How many patients have this number: "0" for an unknown one.</summary>
        Public Function CheckValidOpNumber(ByVal ptNo As String) As String
            ' pt_no is matched exactly as passed, with no padding here. The count comes back as
            ' text, for example "1" for a known number.
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT count(*) FROM patient WHERE pt_no = @p0", ptNo))
        End Function

        ''' <summary>"0" unless the patient is in the death register.</summary>
        Public Function CheckDeathOfPatient(ByVal ptNo As String, ByVal ipNo As Integer) As String
            ' Every death-register row for the patient is counted, so the result can be above "1".
            ' Test it against "0".
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT count(*) FROM death_register WHERE pt_no = @p0", ptNo))
        End Function

        ''' <summary>PTC_STOP (Y for a blocked patient) and the reason, PtMsg.</summary>
        Public Function CheckBlockPatient(ByVal ptNo As String) As DataTable
            ' An unknown patient gives a table with no rows, so check Rows.Count before reading
            ' ptc_stop.
            Return DataHelper.GetDataTable("SELECT ptc_stopmsg AS ptmsg, ptc_stop FROM patient WHERE pt_no = @p0", ptNo)
        End Function

        ''' <summary>The receipt master with its visit and the visit's first doctor.</summary>
        Public Function OPReceiptMastDetail(ByVal rpcSlNo As String, ByVal vscSlNo As String) As DataTable
            ' NULLIF turns an empty receipt serial into null, so it matches no row instead of
            ' failing the int cast. An empty vscSlNo drops the visit filter. The left joins keep
            ' the receipt when it has no visit or no doctor with vsn_order 1; those columns are
            ' then null. rp_no and vsc_slno each appear under two aliases.
            Return DataHelper.GetDataTable("SELECT r.rp_no, r.rp_no AS rpc_no, r.rpc_slno, r.rpc_cacr, r.rpd_date, r.cn_code, r.pt_no AS patientno, r.ptc_name, r.cu_code, r.us_code AS uscode, r.bl_code, " &
                "r.rpc_patient, r.rpc_finyear, r.rpc_type, r.rpc_collprint, r.rpc_cashtype, r.rpc_name, r.rpc_accno, r.rpd_chqdate, r.rpd_expdate, r.sa_code, r.ins_slno, r.rpn_credit, r.rpn_cash, " &
                "r.rpn_cheque, r.rpn_card, r.rpc_empcode, r.cmt_code, r.rpc_cardno, r.rpc_cardname, r.rpc_ent, r.mh_code, r.rpc_machine, r.rpc_osuser, r.rpc_inhouse, r.rpc_opdcode, " &
                "r.rpc_cardappcode, r.rpc_ccauthcode, r.rpn_colledcash, r.rpn_balancecashreturn, r.rpc_canremarks, r.sc_code, v.vsc_slno AS vsc_slnouniq, v.vsc_slno AS visitmastslno, " &
                "v.vs_no, v.vsd_date, v.vsc_type, v.vsc_ind, v.vsc_advbkfee, v.vsc_entry, v.vsc_first, v.priority, v.vsc_patient, v.bk_slno, d.do_code, d.vsn_order, d.vsc_roomcode, " &
                "d.vsc_confee_renewed, doc.doc_contype FROM receipt_master r LEFT JOIN visit_master v ON v.vsc_slno = r.vsc_slno " &
                "LEFT JOIN visit_doctor d ON d.vsc_slno = v.vsc_slno AND d.vsn_order = 1 LEFT JOIN doctor doc ON doc.do_code = d.do_code " &
                "WHERE r.rpc_slno = NULLIF(@p0, '')::int AND (@p1 = '' OR r.vsc_slno = NULLIF(@p1, '')::int)", rpcSlNo, vscSlNo)
        End Function

        ''' <summary>
        ''' The receipt's lines, each with the receipt master, the visit and the line's doctor,
        ''' session and room. Bp_Code is "type,code" and Sw_code "bank,machine", "," when unset.
        ''' </summary>
        Public Function OPReceiptDetail(ByVal rpcSlNo As String, ByVal ptNo As String, ByVal vscSlNo As String) As DataTable
            ' The inner join keeps only lines whose receipt belongs to ptNo. visit_doctor is
            ' joined on both the visit and the line's doctor, so each line gets its own doctor's
            ' room and fees. For example, type "B" and code "BP01" give "B,BP01", the same form
            ' that OPAdvanceBLL.GetBankPaymentDetails gives.
            Return DataHelper.GetDataTable("SELECT r.rpc_cacr AS paymenttype, v.vsc_type, v.vsc_whobrought, v.vsc_triage, v.vsc_mlc, v.vsc_ent, v.vsc_slno AS visitmastslno, r.pt_no, v.vsd_date, " &
                "r.rpd_date, r.rpc_cancel, r.rpn_netamt AS totnetamount, dp.dpc_desc, dp.dp_code, l.rpn_deduct, l.rpn_copaymentper, l.rpn_copayment, doc.doc_name, l.do_code, cs.csc_desc, " &
                "l.cs_code, cr.crc_desc, vd.vsc_roomcode, vd.vsd_apptime, l.vsn_token, l.rpn_disper, l.rpn_disamt, l.pd_code, l.rpc_code, l.rpn_groamt, l.da_code, l.dc_code, vd.vsc_fees, " &
                "vd.vsc_confee_renewed, r.rpn_cash, r.rpn_cheque, r.rpn_card, COALESCE(r.rpc_banktranstype, '') || ',' || COALESCE(r.bp_code, '') AS bp_code, r.rp_no AS rpc_no, " &
                "r.rpd_chqdate, r.rpc_accno, r.rpc_name, r.bkc_code, r.rpc_cardno, r.rpc_cardname, r.rpd_expdate, r.rpc_banktranstype, r.rpc_ccauthcode, " &
                "COALESCE(sw.bkc_code, '') || ',' || COALESCE(r.sw_code, '') AS sw_code " &
                "FROM receipt_detail l JOIN receipt_master r ON r.rpc_slno = l.rpc_slno LEFT JOIN visit_master v ON v.vsc_slno = r.vsc_slno " &
                "LEFT JOIN visit_doctor vd ON vd.vsc_slno = v.vsc_slno AND vd.do_code = l.do_code LEFT JOIN doctor doc ON doc.do_code = l.do_code " &
                "LEFT JOIN department dp ON dp.dp_code = doc.dp_code LEFT JOIN con_session cs ON cs.cs_code = l.cs_code " &
                "LEFT JOIN consulting_room cr ON cr.crc_code = vd.vsc_roomcode LEFT JOIN swipe_machine sw ON sw.sw_code = r.sw_code " &
                "WHERE r.rpc_slno = NULLIF(@p0, '')::int AND r.pt_no = @p1 AND (@p2 = '' OR r.vsc_slno = NULLIF(@p2, '')::int) ORDER BY l.rpn_slno", rpcSlNo, ptNo, vscSlNo)
        End Function

        ''' <summary>How far back a saved visit may be edited: OPN_BACKDAYS in days (D) or hours.</summary>
        Public Function GetBackdayEditing() As DataTable
            ' Every op_settings row comes back unfiltered. SettingsBLL.GetHospitalSettings reads
            ' the same table and uses only the first row.
            Return DataHelper.GetDataTable("SELECT opn_backdays, opc_backdayseditmode FROM op_settings")
        End Function

        ''' <summary>T when visits get a time, otherwise they get a token.</summary>
        Public Function CheckTokenorTime(ByVal mhCode As String) As String
            ' The answer comes straight from CANewRegistrationBLL.
            Return New CANewRegistrationBLL().CheckTokenorTime()
        End Function

        ''' <summary>The receipt and visit serial numbers of the patient's visit with this visit number.</summary>
        Public Function GetReceiptSerialNoForRenewalUpdate(ByVal ptNo As String, ByVal mhCode As String, ByVal counterCode As String, ByVal visitNo As String) As DataTable
            ' vs_no is compared as text, so the visit number string needs no cast. When the visit
            ' has several receipts, the descending order with LIMIT 1 returns the highest
            ' rpc_slno. No match gives an empty table.
            Return DataHelper.GetDataTable("SELECT r.rpc_slno, v.vsc_slno, v.vsc_slno AS vsc_slnouniq FROM visit_master v JOIN receipt_master r ON r.vsc_slno = v.vsc_slno " &
                "WHERE v.pt_no = @p0 AND v.mh_code = @p1 AND v.vs_no::text = @p2 ORDER BY r.rpc_slno DESC LIMIT 1", ptNo, mhCode, visitNo)
        End Function

        Public Function GetVisitDoctors(ByVal vscSlNo As String, ByVal mhCode As String) As DataTable
            ' Rows come in vsn_order, so the first doctor (order 1, the one OPReceiptMastDetail
            ' joins) comes first. The inner join to doctor drops visit doctors with no doctor row.
            ' An empty vscSlNo becomes null and returns no rows.
            Return DataHelper.GetDataTable("SELECT d.*, doc.doc_name FROM visit_doctor d JOIN visit_master v ON v.vsc_slno = d.vsc_slno JOIN doctor doc ON doc.do_code = d.do_code " &
                "WHERE v.vsc_slno = NULLIF(@p0, '')::int AND v.mh_code = @p1 ORDER BY d.vsn_order", vscSlNo, mhCode)
        End Function

    End Class

End Namespace
