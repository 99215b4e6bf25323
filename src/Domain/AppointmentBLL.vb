Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    Public Class AppointmentBLL

        ''' <summary>The appointment bookings that meet the criteria.</summary>
        Public Function RetrieveAsDt(ByVal criteria As Criteria) As DataTable
            Dim values As New List(Of Object)
            ' The arguments are evaluated left to right, so WhereClause fills values before
            ' values.ToArray() hands those values over as the query's parameters.
            Return DataHelper.GetDataTable("SELECT * FROM appointment_booking" & DataHelper.WhereClause(criteria, values), values.ToArray())
        End Function

    End Class

End Namespace
