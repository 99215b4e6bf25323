Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Each call runs one query and builds a fresh list, so the class holds no state between calls.
    ''' </summary>
    Public Class HospitalBLL

        ''' <summary>The hospitals that meet the criteria (all of them for an empty one).</summary>
        Public Function Retrieve(ByVal criteria As Criteria) As List(Of HospitalDto)
            Dim values As New List(Of Object)
            ' values starts empty, so WhereClause numbers its parameters from @p0 and they match
            ' the array passed below. A criteria with no items adds no WHERE, so every hospital
            ' comes back in code order.
            Dim sql As String = "SELECT mh_code, mhc_name, mhn_decimal FROM hospital" & DataHelper.WhereClause(criteria, values) & " ORDER BY mh_code"
            Dim result As New List(Of HospitalDto)
            For Each dr As DataRow In DataHelper.GetDataTable(sql, values.ToArray()).Rows
                result.Add(New HospitalDto With {.HospitalCode = dr("mh_code"), .HospitalName = dr("mhc_name"), .HospitalDecimal = dr("mhn_decimal")})
            Next
            Return result
        End Function

    End Class

End Namespace
