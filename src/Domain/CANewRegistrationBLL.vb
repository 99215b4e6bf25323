Imports System.Globalization
Imports Npgsql
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The rules and data of casualty registration and re-visit.</summary>
    Public Class CANewRegistrationBLL

#Region "Settings and masters"

        ''' <summary>The registration settings: fee-head codes (REG_PD_CODE …), renewal period and type, nationality.</summary>
        Public Function GetPatientRegistrationDetails() As DataTable
            ' Returns every row of op_settings; several readers below take single columns from the
            ' same table.
            Return DataHelper.GetDataTable("SELECT * FROM op_settings")
        End Function

        ''' <summary>The default patient type of the clinic, or "".</summary>
        Public Function GetPtCode(ByVal opdCode As String) As String
            ' Convert.ToString turns a missing row or a null pt_code into an empty string, so
            ' callers test for "" rather than Nothing.
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT pt_code FROM opd WHERE opd_code = @p0", opdCode))
        End Function

        Public Function GetPatientCode(ByVal opdCode As String) As DataTable
            ' Same lookup as GetPtCode, but as a table: it has no row when the clinic code is
            ' unknown.
            Return DataHelper.GetDataTable("SELECT pt_code FROM opd WHERE opd_code = @p0", opdCode)
        End Function

        ''' <summary>Titles with their sex; with a code, only that title.</summary>
        Public Function GetSalutationForRegistration(ByVal saCode As String) As DataTable
            ' An empty code makes @p0 = '' true for every row, so all titles come back ordered by
            ' code; any other code returns only its own title.
            Return DataHelper.GetDataTable("SELECT sa_code AS sacode, sac_alias AS saalias, sac_sex FROM salutation WHERE @p0 = '' OR sa_code = @p0 ORDER BY sa_code", saCode)
        End Function

        ''' <summary>The doctor's fees, renewal period and non-consulting days.</summary>
        Public Function GetDoctorFeeForRenewal(ByVal doCode As String) As DataTable
            ' One row for a known doctor, none otherwise; don_regrenperiod and doc_regrenprdtype
            ' are the columns Getactfeedetailscount also reads inside its query.
            Return DataHelper.GetDataTable("SELECT do_code, doc_name, don_confirst, don_crconsult, don_renfee, don_regrenperiod, doc_regrenprdtype, doc_noncon FROM doctor WHERE do_code = @p0", doCode)
        End Function

        ''' <summary>The hospital's OP fees and whether its renewal fee is doctor-wise.</summary>
        Public Function GetOPFeeDetails(ByVal mhCode As String) As DataTable
            ' The inner join returns no row unless the hospital has both an op_fee row and a
            ' hospital row.
            Return DataHelper.GetDataTable("SELECT f.opn_regfee, f.opn_renfee, f.opn_advfee, f.opn_splfee, h.mhc_docwiseregren FROM op_fee f JOIN hospital h ON h.mh_code = f.mh_code WHERE f.mh_code = @p0", mhCode)
        End Function

        Public Function CheckTokenorTime() As String
            ' An empty string comes back when op_settings has no row or the value is null.
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT opc_tokenortime FROM op_settings"))
        End Function

        Public Function GetRegType() As DataTable
            Return DataHelper.GetDataTable("SELECT opc_regtype AS regtype FROM op_settings")
        End Function

        Public Function Getportalsettings(ByVal mhCode As String) As String
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT mhc_portalreg FROM hospital WHERE mh_code = @p0", mhCode))
        End Function

        Public Function CheckPatientFee(ByVal ptCode As String) As DataTable
            Return DataHelper.GetDataTable("SELECT ptc_feetype, ptc_addregfee FROM patient_type WHERE pt_code = @p0", ptCode)
        End Function

#End Region

#Region "Renewal"

        ''' <summary>
        ''' True when the registration renewed on renewalDate has lapsed by today: the period is in
        ''' days (D), months (M) or years (Y).
        ''' </summary>
        Public Function GettingRenewalDate(ByVal renewalDate As Date, ByVal today As Date, ByVal period As Decimal, ByVal periodType As String) As Boolean
            Dim expiry As Date
            ' Y and M round the period to a whole number first; CInt uses banker's rounding, so
            ' 2.5 becomes 2. Any other type, including lower case or empty, counts days and keeps
            ' the fraction.
            Select Case periodType
                Case "Y"
                    ' AddYears and AddMonths clamp to the last day of a shorter month, so one
                    ' month from the 31st ends on the 30th or earlier.
                    expiry = renewalDate.AddYears(CInt(period))
                Case "M"
                    expiry = renewalDate.AddMonths(CInt(period))
                Case Else
                    ' A fraction adds hours: 1.5 days from midnight ends at noon of the next day,
                    ' and the .Date below drops that, so 1.5 acts as 1.
                    expiry = renewalDate.AddDays(CDbl(period))
            End Select
            ' Only dates are compared and the test is strict, so the expiry day itself is still
            ' valid: renewed with period 10 and type D, the patient lapses on day 11, not on day
            ' 10.
            Return today.Date > expiry.Date
        End Function

        ''' <summary>"1" when the patient's renewal has lapsed, otherwise "0".</summary>
        Public Function CheckRenewalOfPatient(ByVal renewalDate As Date, ByVal today As Date, ByVal period As String, ByVal periodType As String) As String
            ' CDec parses the text in the current culture and throws on empty or non-numeric text,
            ' so period must hold a number.
            Return If(GettingRenewalDate(renewalDate, today, CDec(period), periodType), "1", "0")
        End Function

        ''' <summary>
        ''' How many registration or renewal fees the patient paid for the doctor in the hospital
        ''' that are still within the doctor's renewal period on the entry date.
        ''' </summary>
        Public Function Getactfeedetailscount(ByVal ptNo As String, ByVal doCode As String, ByVal mhCode As String, ByVal entryDate As Date) As Integer
            ' A fee counts while its receipt date plus the doctor's period reaches the entry date,
            ' inclusive, like the valid expiry day of GettingRenewalDate. A null period counts as
            ' 0, so only fees paid on the entry date itself count. Cancelled receipts and lines
            ' with no gross amount are skipped, and each qualifying line adds one: two lines on
            ' one receipt give 2.
            Return CInt(DataHelper.ExecuteScalar("SELECT count(*) FROM receipt_detail l JOIN receipt_master r ON r.rpc_slno = l.rpc_slno JOIN doctor d ON d.do_code = l.do_code " &
                "WHERE r.pt_no = @p0 AND l.do_code = @p1 AND r.mh_code = @p2 AND r.rpc_cancel = 'N' AND l.rpc_code IN ('RG', 'RN') AND l.rpn_groamt > 0 " &
                "AND r.rpd_date::date + CASE d.doc_regrenprdtype WHEN 'Y' THEN make_interval(years => COALESCE(d.don_regrenperiod, 0)::int) " &
                "WHEN 'M' THEN make_interval(months => COALESCE(d.don_regrenperiod, 0)::int) ELSE make_interval(days => COALESCE(d.don_regrenperiod, 0)::int) END >= @p3::date",
                ptNo, doCode, mhCode, entryDate))
        End Function

        ''' <summary>"Y" when the patient has an appointment with the advance paid on that day.</summary>
        Public Function CheckAdvanceBookingOfPatient(ByVal visitTime As Date, ByVal ptNo As String, ByVal mhCode As String) As String
            ' @p0 is the visit time, but only its date is compared with apbk_date; because of the
            ' EXISTS the answer is always Y or N, never empty.
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT CASE WHEN EXISTS (SELECT 1 FROM appointment_booking WHERE pt_no = @p1 AND apbk_localhospitalcode = @p2 AND apbk_date = @p0::date AND apbk_advpaid = 'Y') THEN 'Y' ELSE 'N' END", visitTime, ptNo, mhCode))
        End Function

        ''' <summary>The patient's pharmacy due in the hospital, or "0".</summary>
        Public Function CheckPharmacyDuePatient(ByVal ptNo As String, ByVal mhCode As String) As String
            ' COALESCE makes a patient with no due rows sum to 0 instead of null, so CDec never
            ' receives DBNull.
            Dim due As Decimal = CDec(DataHelper.ExecuteScalar("SELECT COALESCE(sum(phn_due), 0) FROM pharmacy_due WHERE pt_no = @p0 AND mh_code = @p1", ptNo, mhCode))
            ' Invariant culture keeps the dot as decimal separator on any machine; a negative
            ' total is returned as text too, since only exactly 0 maps to "0".
            Return If(due = 0, "0", due.ToString(CultureInfo.InvariantCulture))
        End Function

#End Region

#Region "Doctor, session and token"

        ''' <summary>DocSessionValue N when the doctor holds the session in the hospital, Y when not.</summary>
        Public Function GetDoctorSessionDetails(ByVal doCode As String, ByVal sessionCode As String, ByVal day As Date, ByVal mhCode As String) As DataTable
            ' The answer is inverted: Y means the doctor holds no such session in the hospital.
            ' The query always returns exactly one row.
            Return DataHelper.GetDataTable("SELECT CASE WHEN EXISTS (SELECT 1 FROM doctor_session WHERE do_code = @p0 AND cs_code = @p1 AND mh_code = @p2) THEN 'N' ELSE 'Y' END AS ""DocSessionValue""", doCode, sessionCode, mhCode)
        End Function

        ''' <summary>TokenStatus Y when another patient's visit holds the token in the doctor's session that day.</summary>
        Public Function CheckTokenDuplicate(ByVal day As Date, ByVal doCode As String, ByVal sessionCode As String, ByVal token As Integer, ByVal ptNo As String, ByVal mhCode As String) As DataTable
            ' Visits of the same patient and cancelled visits are ignored, so a patient taking his
            ' own token again is not flagged; the visit timestamp is cut to its date before it is
            ' compared with the day.
            Return DataHelper.GetDataTable("SELECT CASE WHEN EXISTS (SELECT 1 FROM visit_doctor d JOIN visit_master v ON v.vsc_slno = d.vsc_slno WHERE d.do_code = @p1 AND d.cs_code = @p2 " &
                "AND d.vsn_token = @p3 AND v.pt_no <> @p4 AND v.mh_code = @p5 AND v.vsd_date::date = @p0::date AND v.vsc_cancel = 'N') THEN 'Y' ELSE 'N' END AS ""TokenStatus""",
                day, doCode, sessionCode, token, ptNo, mhCode)
        End Function

#End Region

#Region "Visits"

        ''' <summary>Counts the patient's visits to the doctor's session on a day: @p0 patient, @p1 doctor, @p2 session, @p3 day, @p4 hospital.</summary>
        Private Const VisitCountSql As String = "SELECT count(*) FROM visit_doctor d JOIN visit_master v ON v.vsc_slno = d.vsc_slno WHERE v.pt_no = @p0 AND d.do_code = @p1 " &
                "AND d.cs_code = @p2 AND v.vsd_date::date = @p3::date AND v.mh_code = @p4 AND v.vsc_cancel = 'N'"

        ''' <summary>The patient's visits to the doctor's session on that day.</summary>
        Public Function CheckVisit(ByVal ptNo As String, ByVal doCode As String, ByVal sessionCode As String, ByVal day As Date, ByVal mhCode As String) As Integer
            ' Shares its query with the duplicate-visit guard of the save, so both agree on what
            ' counts as a repeat; the arguments must follow the parameter order of VisitCountSql.
            Return CInt(DataHelper.ExecuteScalar(VisitCountSql, ptNo, doCode, sessionCode, day, mhCode))
        End Function

        ''' <summary>"Y" when the patient has visited the doctor before, otherwise "N".</summary>
        Public Function Checkvisitstatus(ByVal doCode As String, ByVal ptNo As String, ByVal mhCode As String) As String
            ' Any uncancelled visit to the doctor in the hospital counts, whatever its date or
            ' session.
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT CASE WHEN EXISTS (SELECT 1 FROM visit_doctor d JOIN visit_master v ON v.vsc_slno = d.vsc_slno " &
                "WHERE d.do_code = @p0 AND v.pt_no = @p1 AND v.mh_code = @p2 AND v.vsc_cancel = 'N') THEN 'Y' ELSE 'N' END", doCode, ptNo, mhCode))
        End Function

        ''' <summary>The patient's visits in the hospital; VSC_FROM is V for a visit of this screen.</summary>
        Public Function Getvisitkeydetails(ByVal ptNo As String, ByVal mhCode As String) As DataTable
            ' Oldest first by serial number; only visits with vsc_cancel N are listed.
            Return DataHelper.GetDataTable("SELECT vsc_slno, vs_no, vsd_date, vsc_from FROM visit_master WHERE pt_no = @p0 AND mh_code = @p1 AND vsc_cancel = 'N' ORDER BY vsc_slno", ptNo, mhCode)
        End Function

        ''' <summary>The number the hospital's next visit gets.</summary>
        Public Function GetVisitNoForRenewal(ByVal mhCode As String) As String
            ' Returns 1 when the hospital has no visits. Nothing is reserved: the save computes
            ' its own number under a table lock, so another save in between can take this one.
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT COALESCE(max(vs_no), 0) + 1 FROM visit_master WHERE mh_code = @p0", mhCode))
        End Function

        ''' <summary>
        ''' The doctors of the patient's visits in the last noOfDays days (the cross-consultation
        ''' setting, handed back): CrsConDtl to show, Prkey as "DO_CODE|visit serial".
        ''' </summary>
        Public Function GetCrsVisitRefDoc(ByVal ptNo As String, ByRef noOfDays As Integer) As DataTable
            ' The caller's value is overwritten by the op_settings value before the query uses it,
            ' and the caller receives it back.
            noOfDays = CInt(DataHelper.ExecuteScalar("SELECT opn_crsdays FROM op_settings"))
            ' current_date minus the day count includes visits on the boundary day; rows are
            ' newest first and, within a visit, in doctor order. The query has no hospital filter,
            ' so visits in every hospital are listed.
            Return DataHelper.GetDataTable("SELECT doc.doc_name || ' - ' || to_char(v.vsd_date, 'DD/MM/YYYY') AS crscondtl, d.do_code || '|' || v.vsc_slno AS prkey " &
                "FROM visit_master v JOIN visit_doctor d ON d.vsc_slno = v.vsc_slno JOIN doctor doc ON doc.do_code = d.do_code " &
                "WHERE v.pt_no = @p0 AND v.vsc_cancel = 'N' AND v.vsd_date >= current_date - @p1 ORDER BY v.vsd_date DESC, d.vsn_order", ptNo, noOfDays)
        End Function

        ''' <summary>The referring doctor (DO_CODE) and visit (CRC_REFVSCSLNO) of a cross consultation.</summary>
        Public Function GetCrossConsultationDetails(ByVal vscSlNo As String, ByVal ptNo As String, ByVal mhCode As String) As DataTable
            ' NULLIF turns an empty serial into null, so the cast does not fail and no row comes
            ' back; vsc_ent C is what the save writes for a cross visit.
            Return DataHelper.GetDataTable("SELECT vsc_crrefdocode AS do_code, vsc_crrefvscslno AS crc_refvscslno FROM visit_master WHERE vsc_slno = NULLIF(@p0, '')::int " &
                "AND pt_no = @p1 AND mh_code = @p2 AND vsc_ent = 'C'", vscSlNo, ptNo, mhCode)
        End Function

        ''' <summary>The visit of the patient's last renewal receipt at the counter.</summary>
        Public Function GetReceiptNoFromMastForRenewal(ByVal ptNo As String, ByVal mhCode As String, ByVal counterCode As String) As DataTable
            ' The highest receipt serial is taken as the latest; an empty table means the patient
            ' has no uncancelled renewal receipt at that counter.
            Return DataHelper.GetDataTable("SELECT r.rpc_slno, r.vsc_slno FROM receipt_master r WHERE r.pt_no = @p0 AND r.mh_code = @p1 AND r.cn_code = @p2 AND r.rpc_cancel = 'N' " &
                "AND EXISTS (SELECT 1 FROM receipt_detail l WHERE l.rpc_slno = r.rpc_slno AND l.rpc_code = 'RN') ORDER BY r.rpc_slno DESC LIMIT 1", ptNo, mhCode, counterCode)
        End Function

        ''' <summary>The visit with its first doctor, session and room.</summary>
        Public Function GetVisitDetailsForRevisit(ByVal vscSlNo As String) As DataTable
            ' vsn_order 1 is the first doctor row the save writes. The left joins keep the visit
            ' when it has no room or no receipt, with sc_code then null; the inner joins drop it
            ' when its doctor or session master row is missing. A visit with several receipts
            ' gives one row per receipt.
            Return DataHelper.GetDataTable("SELECT v.vsc_type, v.vsc_mlc, r.sc_code, d.do_code, d.cs_code, d.vsc_roomcode, doc.doc_name, cs.csc_desc, cr.crc_desc FROM visit_master v " &
                "JOIN visit_doctor d ON d.vsc_slno = v.vsc_slno AND d.vsn_order = 1 JOIN doctor doc ON doc.do_code = d.do_code JOIN con_session cs ON cs.cs_code = d.cs_code " &
                "LEFT JOIN consulting_room cr ON cr.crc_code = d.vsc_roomcode LEFT JOIN receipt_master r ON r.vsc_slno = v.vsc_slno WHERE v.vsc_slno = NULLIF(@p0, '')::int", vscSlNo)
        End Function

#End Region

#Region "Save"

        ''' <summary>
        ''' Registers the patient and saves his visit and receipt, as SaveRevisit does, in one
        ''' transaction.
        ''' </summary>
        Public Function SaveVisit(ByVal visit As CANewRegVisitDto, ByVal isNewPatient As Boolean, ByVal patient As CANewRegPatientDto, ByVal lines As List(Of CANewRegReceiptDto), ByVal receipt As CANewRegReceiptDto, ByVal doctorLines As List(Of CANewRegReceiptDto)) As Boolean
            ' Opening the connection and transaction here lets the patient insert and the visit
            ' save share one commit.
            Using con As NpgsqlConnection = DataHelper.OpenConnection()
                Using tran As NpgsqlTransaction = con.BeginTransaction()
                    ' The patient row is inserted first, so the patient update at the end of the
                    ' save finds it.
                    If isNewPatient Then
                        DataHelper.ExecuteNonQuery(con, tran, "INSERT INTO patient (pt_no, mh_code, sa_code, ptc_ptname, ptc_middlename, ptc_sex, ptd_dob, ptn_yearage, ptn_monthage, ptn_dayage, ptd_date, " &
                            "pt_code, ptc_type, ptc_loadd1, ptc_loadd2, ptc_loadd3, ptc_loadd4, ptc_region, ptc_regioncode, ptc_nationality, ptc_nationalcode, ptc_mobile, ptc_lophone, ptc_foreigner, ptc_mlc) " &
                            "VALUES (@p0, @p1, NULLIF(@p2, ''), @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, NULLIF(@p11, ''), @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23, @p24)",
                            patient.PtNo, patient.HospitalCode, patient.SalutationCode, patient.PtFirstName, patient.PtMiddleName, patient.PtGender, DateOrNull(patient.PtDOB),
                            patient.YearAge, patient.MonthAge, patient.DayAge, patient.PtDate, patient.PatientType, patient.Ptc_Type, patient.PtAddress1, patient.Emirates, patient.PtAddress3,
                            patient.PtAddress4, patient.PtCity, patient.PtRegionCode, patient.PtNationality, patient.PtNationalityCode, patient.PtMobile, patient.PtHomePhone, patient.Foreigner, patient.ptmlc)
                    End If
                    ' The duplicate flag stays local here, so a refused visit reaches the caller
                    ' only as False.
                    Dim chkin As String = "N"
                    ' Returning before Commit disposes the transaction uncommitted, which also
                    ' rolls back the new patient row.
                    If Not SaveVisitAndReceipt(con, tran, visit, patient, lines, receipt, doctorLines, chkin) Then Return False
                    tran.Commit()
                End Using
            End Using
            Return True
        End Function

        ''' <summary>
        ''' Saves the visit (its doctors from the per-doctor lines), the receipt master with all its
        ''' lines and the patient's update in one transaction, and hands back the receipt's serial
        ''' number in receipt.Rpc_SlNo. A receipt that already has a serial number is the saved
        ''' visit being edited: it and its visit are updated. A new visit that repeats the
        ''' patient's doctor and session of that day is not saved: chkin becomes Y.
        ''' </summary>
        Public Function SaveRevisit(ByVal visit As CANewRegVisitDto, ByVal patient As CANewRegPatientDto, ByVal lines As List(Of CANewRegReceiptDto), ByVal receipt As CANewRegReceiptDto, ByVal doctorLines As List(Of CANewRegReceiptDto), ByRef chkin As String) As Boolean
            Using con As NpgsqlConnection = DataHelper.OpenConnection()
                Using tran As NpgsqlTransaction = con.BeginTransaction()
                    ' SaveVisitAndReceipt returns False only for a repeat visit, with chkin set to
                    ' Y; other failures surface as exceptions. Either way nothing is committed.
                    If Not SaveVisitAndReceipt(con, tran, visit, patient, lines, receipt, doctorLines, chkin) Then Return False
                    tran.Commit()
                End Using
            End Using
            Return True
        End Function

        ''' <summary>
        ''' Shared body of both saves; it runs inside the caller's transaction and never commits, so
        ''' the caller decides whether the whole save stays.
        ''' </summary>
        Private Function SaveVisitAndReceipt(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal visit As CANewRegVisitDto, ByVal patient As CANewRegPatientDto, ByVal lines As List(Of CANewRegReceiptDto), ByVal receipt As CANewRegReceiptDto, ByVal doctorLines As List(Of CANewRegReceiptDto), ByRef chkin As String) As Boolean
            Dim vscSlNo As Integer
            Dim rpcSlNo As Integer
            ' The visit date with the current clock time; used as vsd_date, as the day of the
            ' duplicate check and as the patient's renewal date.
            Dim visitTime As Date = visit.VisitDate.Date.Add(DateTime.Now.TimeOfDay)
            ' SHARE ROW EXCLUSIVE conflicts with itself, so concurrent saves wait here until this
            ' transaction ends; that keeps the max + 1 numbering of vs_no and rp_no and the
            ' duplicate check below from racing.
            DataHelper.ExecuteNonQuery(con, tran, "LOCK TABLE visit_master, receipt_master IN SHARE ROW EXCLUSIVE MODE")
            ' An empty serial marks a new visit; otherwise the saved visit and receipt are edited
            ' in place.
            If receipt.Rpc_SlNo = "" Then
                ' Every doctor line is checked before anything is written; an edited visit skips
                ' this check.
                For Each line As CANewRegReceiptDto In doctorLines
                    If CInt(DataHelper.ExecuteScalar(con, tran, VisitCountSql, patient.PtNo, line.Do_Code, line.sessioncode, visitTime, visit.HospitalCode)) > 0 Then
                        chkin = "Y"
                        ' Nothing has been inserted for the visit yet, and the caller leaves the
                        ' transaction uncommitted.
                        Return False
                    End If
                Next
                ' The aggregate SELECT yields one row even when the hospital has no visits, so the
                ' first visit gets number 1. vsc_first is Y only when the patient has no earlier
                ' visit in any hospital; the subquery runs before the insert, so the new row is
                ' not counted.
                vscSlNo = CInt(DataHelper.ExecuteScalar(con, tran, "INSERT INTO visit_master (vs_no, mh_code, pt_no, vsd_date, vsc_type, vsc_triage, vsc_mlc, vsc_whobrought, vsc_ent, " &
                    "vsc_crrefdocode, vsc_crrefvscslno, vsc_module, vsc_inhouse, vsc_machine, vsc_osuser, cn_code, us_code, bk_slno, vsc_first) " &
                    "SELECT COALESCE(max(vs_no), 0) + 1, @p0, @p1, @p2, NULLIF(@p3, ''), @p4, @p5, @p6, @p7, NULLIF(@p8, ''), NULLIF(@p9, '')::int, @p10, @p11, @p12, @p13, @p14, @p15, " &
                    "NULLIF(@p16, 0)::int, CASE WHEN EXISTS (SELECT 1 FROM visit_master p WHERE p.pt_no = @p1) THEN 'N' ELSE 'Y' END FROM visit_master WHERE mh_code = @p0 RETURNING vsc_slno",
                    visit.HospitalCode, patient.PtNo, visitTime, visit.vsc_Type, visit.TriageCat, If(visit.MLC, "Y", "N"), visit.VSC_WHOBROUGHT, If(visit.CrosVst, "C", "N"),
                    visit.Cvrefdocode, visit.CvRefVscSlno, visit.vsc_Module, visit.vsc_InHouse, visit.vsc_Machine, visit.vsc_OsUser, visit.cn_Code, visit.UserCode, visit.App_BkSlno))
                ' Only the keys, date and rpc_cacr are inserted; every other column is filled by
                ' the update shared with the edit path.
                rpcSlNo = CInt(DataHelper.ExecuteScalar(con, tran, "INSERT INTO receipt_master (rp_no, mh_code, vsc_slno, pt_no, rpd_date, rpc_cacr) SELECT COALESCE(max(rp_no), 0) + 1, @p0, @p1, @p2, @p3, @p4 " &
                    "FROM receipt_master WHERE mh_code = @p0 RETURNING rpc_slno", receipt.Mh_Code, vscSlNo, patient.PtNo, receipt.Rpd_Date, receipt.Rpc_Cacr))
            Else
                ' CInt throws on non-numeric text, before anything but the lock has been taken.
                vscSlNo = CInt(visit.VisitSlNo)
                rpcSlNo = CInt(receipt.Rpc_SlNo)
                ' Number, patient, date and the creation-only fields stay as first saved.
                DataHelper.ExecuteNonQuery(con, tran, "UPDATE visit_master SET vsc_type = NULLIF(@p1, ''), vsc_triage = @p2, vsc_mlc = @p3, vsc_whobrought = @p4, vsc_ent = @p5, " &
                    "vsc_crrefdocode = NULLIF(@p6, ''), vsc_crrefvscslno = NULLIF(@p7, '')::int WHERE vsc_slno = @p0", vscSlNo, visit.vsc_Type, visit.TriageCat, If(visit.MLC, "Y", "N"),
                    visit.VSC_WHOBROUGHT, If(visit.CrosVst, "C", "N"), visit.Cvrefdocode, visit.CvRefVscSlno)
                ' Old doctor rows and receipt lines are deleted and rewritten below, so lines
                ' dropped on the screen disappear.
                DataHelper.ExecuteNonQuery(con, tran, "DELETE FROM visit_doctor WHERE vsc_slno = @p0", vscSlNo)
                DataHelper.ExecuteNonQuery(con, tran, "DELETE FROM receipt_detail WHERE rpc_slno = @p0", rpcSlNo)
            End If
            ' Runs on both paths and fills the receipt master; date fields left at Date.MinValue
            ' go through DateOrNull.
            DataHelper.ExecuteNonQuery(con, tran, "UPDATE receipt_master SET ptc_name = @p1, sa_code = @p2, rpc_cacr = @p3, rpc_type = @p4, rpc_patient = @p5, rpc_finyear = @p6, rpc_collprint = @p7, " &
                "rpc_cashtype = @p8, rpc_ent = @p9, cn_code = @p10, us_code = @p11, bl_code = @p12, rpc_opdcode = @p13, rpc_name = @p14, rpc_accno = @p15, rpd_chqdate = @p16, rpd_expdate = @p17, " &
                "rpc_cardno = @p18, rpc_cardname = @p19, rpc_cardappcode = @p20, rpc_ccauthcode = @p21, rpc_banktranstype = NULLIF(@p22, ''), bp_code = NULLIF(@p23, ''), bkc_code = NULLIF(@p24, ''), " &
                "sw_code = NULLIF(@p25, ''), rpn_groamt = @p26, rpn_disamt = @p27, rpn_netamt = @p28, rpn_cash = @p29, rpn_cheque = @p30, rpn_card = @p31, rpn_credit = @p32, rpn_colledcash = @p33, " &
                "rpn_balancecashreturn = @p34, rpn_collected = @p35, rpn_ptpayable = @p36, rpd_colldate = @p37, rpc_colluscode = @p38, rpc_cancel = @p39, rpc_machine = @p40, rpc_osuser = @p41, " &
                "rpc_module = @p42, rpc_inhouse = @p43, cu_code = @p44, ins_slno = @p45, rpc_empcode = @p46, cmt_code = @p47, sc_code = @p48 WHERE rpc_slno = @p0",
                rpcSlNo, receipt.Ptc_Name, receipt.Sa_Code, receipt.Rpc_Cacr, receipt.Rpc_Type, receipt.Rpc_Patient, receipt.Rpc_FinYear, receipt.Rpc_CollPrint, receipt.Rpc_CashType,
                receipt.Rpc_Ent, receipt.Cn_Code, receipt.UserCode, receipt.Bl_Code, receipt.Rpc_OpdCode, receipt.Rpc_Name, receipt.Rpc_AccNo, DateOrNull(receipt.Rpd_ChqDate),
                DateOrNull(receipt.Rpd_ExpiryDate), receipt.Rpc_CardNo, receipt.Rpc_CardName, receipt.Rpc_CardAppCode, receipt.Rpc_CcAuthCode, receipt.Rpc_Banktranstype, receipt.Bp_Code,
                receipt.Bkc_Code, receipt.Sw_Code, receipt.Rpn_GroAmt, receipt.Rpn_DisAmt, receipt.Rpn_NetAmt, receipt.Rpn_Cash, receipt.Rpn_Cheque, receipt.Rpn_Card, receipt.Rpn_Credit,
                receipt.Rpn_CollectedCash, receipt.Rpn_BalanceCashReturn, receipt.Rpn_Collected, receipt.Rpn_PtPayable, DateOrNull(receipt.rpd_colldate), receipt.rpc_colluscode,
                receipt.Rpc_Cancel, receipt.Rpc_Machine, receipt.Rpc_OsUser, receipt.Rpc_Module, receipt.Rpc_InHouse, receipt.Cu_Code, receipt.Ins_SlNo, receipt.Rpc_EmpCode, receipt.Cmt_Code, receipt.Sc_Code)
            ' Doctor rows are numbered from 1 in list order; row 1 is the doctor that
            ' GetVisitDetailsForRevisit reads back.
            For i As Integer = 0 To doctorLines.Count - 1
                DataHelper.ExecuteNonQuery(con, tran, "INSERT INTO visit_doctor (vsc_slno, vsn_order, do_code, cs_code, vsn_token, vsc_roomcode, vsd_apptime, vsc_fees) " &
                    "VALUES (@p0, @p1, @p2, @p3, NULLIF(@p4, '')::int, NULLIF(@p5, ''), @p6, @p7)", vscSlNo, i + 1, doctorLines(i).Do_Code, doctorLines(i).sessioncode,
                    doctorLines(i).tokenno, doctorLines(i).roomcode, DateOrNull(doctorLines(i).VSD_APPTIME), doctorLines(i).Rpn_NetAmt)
            Next
            Dim lineNo As Integer = 0
            ' Plain lines come first, then the per-doctor lines, numbered on without a gap: two
            ' lines and one doctor line give 1, 2 and 3. Each doctor line is thus saved both as a
            ' visit_doctor row and as a receipt line.
            For Each line As CANewRegReceiptDto In lines.Concat(doctorLines)
                lineNo += 1
                DataHelper.ExecuteNonQuery(con, tran, "INSERT INTO receipt_detail (rpc_slno, rpn_slno, rpc_code, do_code, cs_code, vsn_token, pd_code, rpn_groamt, rpn_disper, rpn_disamt, " &
                    "rpn_netamt, rpn_deduct, rpn_copayment, rpn_copaymentper, da_code, dc_code) VALUES (@p0, @p1, @p2, NULLIF(@p3, ''), NULLIF(@p4, ''), NULLIF(@p5, '')::int, NULLIF(@p6, ''), " &
                    "@p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15)", rpcSlNo, lineNo, line.Rpc_Code, line.Do_Code, line.sessioncode, line.tokenno, line.Pd_Code, line.Rpn_GroAmt,
                    line.Rpn_DisPerc, line.Rpn_DisAmt, line.Rpn_NetAmt, line.Rpn_Deduct, line.Rpn_Copayment, line.Rpn_CopaymentPer, line.Da_Code, line.Dc_Code)
            Next
            ' ptd_renw moves to the visit date only when a registration fee above 0 is paid;
            ' otherwise it keeps its value. If no patient row matches pt_no, no row is updated.
            DataHelper.ExecuteNonQuery(con, tran, "UPDATE patient SET pt_code = NULLIF(@p1, ''), ptc_type = @p2, ptn_total = @p3, ptn_regfee = @p4, ptc_mlc = @p5, " &
                "ptd_renw = CASE WHEN @p4 > 0 THEN @p6::date ELSE ptd_renw END WHERE pt_no = @p0", patient.PtNo, patient.PatientType, patient.Ptc_Type, patient.ptnTotal,
                patient.ptnRegFee, patient.ptmlc, visitTime)
            ' Written back only on the success path, before the caller commits.
            receipt.Rpc_SlNo = rpcSlNo.ToString()
            Return True
        End Function

        ''' <summary>A date left unset (Date.MinValue) is stored as null.</summary>
        Private Shared Function DateOrNull(ByVal value As Date) As Object
            ' Only the exact default value maps to Nothing; every other date passes through
            ' unchanged.
            If value = Date.MinValue Then Return Nothing
            Return value
        End Function

#End Region

    End Class

End Namespace
