Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>Reads and resets the database that the site runs on, for the tests.</summary>
Public Module Db

    ''' <summary>Empties the database and loads the stand-in rows again.</summary>
    Public Sub Reset()
        ' The walk up from the test build folder has no stop, so stubs/seed.sql must exist in some
        ' folder above it.
        Dim folder As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.File.Exists(IO.Path.Combine(folder.FullName, "stubs", "seed.sql"))
            folder = folder.Parent
        End While
        Using con = DataHelper.OpenConnection()
            ' RESTART IDENTITY resets the sequences, so serial numbers start again on each test,
            ' and CASCADE also empties tables whose keys point at the listed ones. The seed script
            ' runs in the same batch right after the truncate.
            DataHelper.ExecuteNonQuery(con, Nothing, "TRUNCATE hospital, fee_head, patient_type, salutation, visit_type, bank, bank_paytype, triage, department, con_session, " &
                "consulting_room, financial_year RESTART IDENTITY CASCADE; " & IO.File.ReadAllText(IO.Path.Combine(folder.FullName, "stubs", "seed.sql")))
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As String
        ' Convert.ToString turns Nothing or DBNull into "", so an empty result compares equal to
        ' "" rather than failing. Counts come back as text, such as "1".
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
