Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class VisitBLL

        ''' <summary>Visit types ("chart for"); with a type, only that one.</summary>
        Public Function GetVisitTypeForRegistration(ByVal vscType As String, ByVal moduleName As String) As DataTable
            Return DataHelper.GetDataTable("SELECT vsc_type, vsc_desc FROM visit_type WHERE @p0 = '' OR vsc_type = @p0 ORDER BY vsc_type", vscType)
        End Function

        ''' <summary>
        ''' TokenNo: one more than the tokens already given for the doctor's session that day. The
        ''' caller walks on past blocked and already allocated numbers.
        ''' </summary>
        Public Function GenerateToken(ByVal day As Date, ByVal doCode As String, ByVal sessionCode As String, ByVal mhCode As String) As DataTable
            Return DataHelper.GetDataTable("SELECT count(*) + 1 AS ""TokenNo"" FROM visit_doctor d JOIN visit_master v ON v.vsc_slno = d.vsc_slno " &
                "WHERE d.do_code = @p1 AND d.cs_code = @p2 AND v.mh_code = @p3 AND v.vsd_date::date = @p0::date AND v.vsc_cancel = 'N'", day, doCode, sessionCode, mhCode)
        End Function

        ''' <summary>TokenStatus Y when the token number is blocked for the doctor's session.</summary>
        Public Function CheckTokenBlock(ByVal day As Date, ByVal doCode As String, ByVal sessionCode As String, ByVal token As Integer, ByVal bookingNo As String, ByVal mhCode As String) As DataTable
            Return DataHelper.GetDataTable("SELECT CASE WHEN EXISTS (SELECT 1 FROM token_block WHERE do_code = @p0 AND cs_code = @p1 AND mh_code = @p2 AND tbn_token = @p3) THEN 'Y' ELSE 'N' END AS ""TokenStatus""", doCode, sessionCode, mhCode, token)
        End Function

    End Class

End Namespace
