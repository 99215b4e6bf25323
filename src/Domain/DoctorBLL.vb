Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class DoctorBLL

        ''' <summary>LeaveStatus Y when the doctor is on leave on that day in the hospital.</summary>
        Public Function CheckDoctorLeave(ByVal day As Date, ByVal doCode As String, ByVal sessionCode As String, ByVal mhCode As String) As DataTable
            Return DataHelper.GetDataTable("SELECT CASE WHEN EXISTS (SELECT 1 FROM doctor_leave WHERE do_code = @p1 AND mh_code = @p2 AND @p0::date BETWEEN lvd_from AND lvd_to) THEN 'Y' ELSE 'N' END AS ""LeaveStatus""", day, doCode, mhCode)
        End Function

        ''' <summary>ConsultFee as "fee,discount percent": the doctor's first-visit fee and the patient type's discount.</summary>
        Public Function GetDoctorFee(ByVal ptNo As String, ByVal doCode As String, ByVal vscSlNo As String, ByVal billDate As Date, ByVal deptCode As String, ByVal ptCode As String, ByVal mhCode As String, ByVal schemeCode As String, ByVal isInsurance As String) As DataTable
            Return DataHelper.GetDataTable("SELECT COALESCE(d.don_confirst, 0)::text || ',' || COALESCE((SELECT t.ptn_disper FROM patient_type t WHERE t.pt_code = @p1), 0)::text AS ""ConsultFee"" FROM doctor d WHERE d.do_code = @p0", doCode, ptCode)
        End Function

    End Class

End Namespace
