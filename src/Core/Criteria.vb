Namespace Cylaza.Mediware.CAS.Core

    'The conditions of a search: each a field, an operator (= or LIKE), a value and the conjunction that joins it to the ones before.
    Public Class Criteria
        Friend ReadOnly Conditions As New List(Of Object())

        Public Sub Clear()
            Conditions.Clear()
        End Sub

        Public Sub Add(ByVal field As String, ByVal [operator] As String, ByVal value As Object, ByVal conjunction As String)
            Conditions.Add(New Object() {field, [operator], value, conjunction})
        End Sub

        Public Function Count() As Integer
            Return Conditions.Count
        End Function
    End Class
End Namespace
