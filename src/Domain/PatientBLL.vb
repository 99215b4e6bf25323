Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class PatientBLL

        ''' <summary>
        ''' The patient with his last receipt and visit serial numbers. The other filters of the
        ''' wider system's search are not used by this screen.
        ''' </summary>
        Public Function GetPatientById(ByVal ptNo As String, ByVal name As String, ByVal mobile As String, ByVal phone As String, ByVal insuranceNo As String) As DataTable
            Return DataHelper.GetDataTable("SELECT p.pt_no, p.ptd_renw, p.ptd_date, p.ptc_ptname, p.ptc_middlename AS ptmiddlename, p.ptd_dob, p.ptn_yearage, p.ptn_monthage, p.ptn_dayage, " &
                "p.pt_code, p.ptc_type, p.sa_code AS salutationcode, p.ptc_sex, p.ptc_loadd1, p.ptc_loadd2, p.ptc_loadd3, p.ptc_loadd4, p.ptc_region AS region, p.ptc_regioncode AS regioncode, " &
                "p.ptc_nationality, p.ptc_nationalcode AS nationalcode, p.ptc_mobile, p.ptc_lophone, p.ptc_lopin, p.ptc_foreigner AS foreigner, p.ptc_servno, p.ptc_insurance, p.ptc_insurancecompany, " &
                "(SELECT max(r.rpc_slno) FROM receipt_master r WHERE r.pt_no = p.pt_no) AS rpc_slno, (SELECT max(v.vsc_slno) FROM visit_master v WHERE v.pt_no = p.pt_no) AS vsc_slno " &
                "FROM patient p WHERE p.pt_no = @p0", ptNo)
        End Function

        ''' <summary>The stored form of a typed patient number: padded with zeros to 10 characters.</summary>
        Public Function PatientNumberConvert(ByVal ptNo As String) As String
            If ptNo = "" Then Return ptNo
            Return ptNo.PadLeft(10, "0"c)
        End Function

    End Class

End Namespace
