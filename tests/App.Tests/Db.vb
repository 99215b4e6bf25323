Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>Reads and resets the database that the site runs on, for the tests.</summary>
Public Module Db

    ''' <summary>Drops every visit and receipt and puts the settings back as the stand-in rows have them.</summary>
    Public Sub Reset()
        Using con = DataHelper.OpenConnection()
            DataHelper.ExecuteNonQuery(con, Nothing, "DELETE FROM receipt_detail; DELETE FROM receipt_master; DELETE FROM visit_doctor; DELETE FROM visit_master; " &
                "UPDATE op_settings SET opn_backdays = 3, opc_backdayseditmode = 'D'")
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As String
        Return Convert.ToString(DataHelper.ExecuteScalar(sql, values))
    End Function

    Public Function Rows(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Return DataHelper.GetDataTable(sql, values)
    End Function

    Public Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Using con = DataHelper.OpenConnection()
            DataHelper.ExecuteNonQuery(con, Nothing, sql, values)
        End Using
    End Sub

End Module
