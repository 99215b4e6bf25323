Imports Npgsql

Namespace Cylaza.Mediware.CAS.SqlDataLayer

    ''' <summary>
    ''' Runs SQL against the PostgreSQL database. Values are passed as parameters @p0, @p1, ... in
    ''' the order given; Nothing becomes null. With a transaction, the command runs on its
    ''' connection.
    ''' </summary>
    Public Class DataHelper

        Public Shared Function OpenConnection() As NpgsqlConnection
            Dim con As New NpgsqlConnection(AppSettings.ConnectionString)
            con.Open()
            Return con
        End Function

        Private Shared Function CreateCommand(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con, tran)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Public Shared Function GetDataTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Using con As NpgsqlConnection = OpenConnection()
                Return GetDataTable(con, Nothing, sql, values)
            End Using
        End Function

        Public Shared Function GetDataTable(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using adapter As New NpgsqlDataAdapter(CreateCommand(con, tran, sql, values))
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

        Public Shared Function ExecuteScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using con As NpgsqlConnection = OpenConnection()
                Return ExecuteScalar(con, Nothing, sql, values)
            End Using
        End Function

        Public Shared Function ExecuteScalar(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As Object
            Using cmd As NpgsqlCommand = CreateCommand(con, tran, sql, values)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Shared Function ExecuteNonQuery(ByVal con As NpgsqlConnection, ByVal tran As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using cmd As NpgsqlCommand = CreateCommand(con, tran, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' The WHERE clause of a Criteria: each field, compared as text, with its operator and a
        ''' parameter for its value, joined by the joiner that the caller gave. The parameters follow on from
        ''' values, whose list is extended.
        ''' </summary>
        Public Shared Function WhereClause(ByVal criteria As Cylaza.Mediware.CAS.Core.Criteria, ByVal values As List(Of Object)) As String
            Dim sb As New System.Text.StringBuilder
            For Each item As Cylaza.Mediware.CAS.Core.CriteriaItem In criteria.Items
                sb.Append(If(sb.Length = 0, " WHERE ", " ")).Append(item.Field).Append("::text ").Append(item.Operation).Append(" @p").Append(values.Count)
                values.Add(CStr(item.Value))
                If item.Joiner <> "" Then sb.Append(" ").Append(item.Joiner)
            Next
            Return sb.ToString()
        End Function

    End Class

End Namespace
