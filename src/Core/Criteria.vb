Namespace Cylaza.Sysatro.Core

    ''' <summary>
    ''' The conditions of a search: each a field, an operator and a value, joined to the
    ''' conditions before it by its conjunction.
    ''' </summary>
    Public Class Criteria
        Inherits List(Of (Field As String, [Operator] As String, Value As Object, Conjunction As String))

        Public Overloads Sub Add(ByVal field As String, ByVal [operator] As String, ByVal value As Object, ByVal conjunction As String)
            Add((field, [operator], value, conjunction))
        End Sub
    End Class

End Namespace
