Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class OPAdvanceBLL

        ''' <summary>Bank payment types; the value is "type,code", e.g. "B,BP01".</summary>
        Public Function GetBankPaymentDetails() As DataTable
            Return DataHelper.GetDataTable("SELECT bpc_paytypes, bpc_type || ',' || bp_code AS bp_code FROM bank_paytype ORDER BY bpc_paytypes")
        End Function

        Public Function GetBankDetails() As DataTable
            Return DataHelper.GetDataTable("SELECT bkc_code, bkc_desc FROM bank ORDER BY bkc_desc")
        End Function

        ''' <summary>Swipe machines; the value is "bank,machine", e.g. "BK01,SW01".</summary>
        Public Function GetSwipemachines() As DataTable
            Return DataHelper.GetDataTable("SELECT swc_desc, bkc_code || ',' || sw_code AS bkc_code FROM swipe_machine ORDER BY swc_desc")
        End Function

        ''' <summary>The bank of the swipe machine, or "" for an unknown machine.</summary>
        Public Function GetDefaultSwipemachine(ByVal swCode As String) As String
            Return Convert.ToString(DataHelper.ExecuteScalar("SELECT bkc_code FROM swipe_machine WHERE sw_code = @p0", swCode))
        End Function

    End Class

End Namespace
