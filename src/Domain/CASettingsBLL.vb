Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class CASettingsBLL

        ''' <summary>The triage categories in their order; with a code, only that one.</summary>
        Public Function LoadTriageMaster(ByVal triageCode As String) As DataTable
            Return DataHelper.GetDataTable("SELECT triage_default AS ""TriageDefault"", triage_name AS ""TriageName"", color FROM triage WHERE @p0 = '' OR triage_default = @p0 ORDER BY trn_sort", triageCode)
        End Function

    End Class

End Namespace
