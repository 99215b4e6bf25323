Namespace Cylaza.Mediware.CAS.Core

    Public Class CriteriaItem
        Public Property Field As String
        Public Property Operation As String
        Public Property Value As Object
        Public Property Joiner As String
    End Class

    ''' <summary>
    ''' Conditions of a query: a field, its operator and value, and the word (And, Or, or empty for
    ''' the last) that joins it to the next condition.
    ''' </summary>
    Public Class Criteria

        Public ReadOnly Property Items As New List(Of CriteriaItem)

        Public Sub Add(ByVal field As String, ByVal operation As String, ByVal value As Object, ByVal joiner As String)
            Items.Add(New CriteriaItem With {.Field = field, .Operation = operation, .Value = value, .Joiner = joiner})
        End Sub

        Public Sub Clear()
            Items.Clear()
        End Sub

    End Class

End Namespace
