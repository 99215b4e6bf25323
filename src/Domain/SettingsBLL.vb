Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class SettingsBLL

        ''' <summary>Patient types, filtered by code and by description when these are given.</summary>
        Public Function Getpatienttype(ByVal ptCode As String, ByVal description As String) As DataTable
            Return DataHelper.GetDataTable("SELECT pt_code, ptc_desc FROM patient_type WHERE (@p0 = '' OR pt_code = @p0) AND (@p1 = '' OR ptc_desc ILIKE @p1 || '%') ORDER BY ptc_desc", ptCode, description)
        End Function

        ''' <summary>The code of the financial year that holds the date, or "" when none does.</summary>
        Public Function GetFinancialYear(ByVal day As Date) As String
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT fy_code FROM financial_year WHERE @p0::date BETWEEN fyd_from AND fyd_to", day))
        End Function

        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim dto As New HospitalSettingsDto
            Dim dt As DataTable = DataHelper.GetDataTable("SELECT pt_code FROM op_settings")
            If dt.Rows.Count > 0 Then dto.DefaultPatientType = dt.Rows(0)("pt_code").ToString()
            Return dto
        End Function

    End Class

End Namespace
