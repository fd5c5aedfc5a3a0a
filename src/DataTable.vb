Namespace Cylaza.Sysatro

    ''' <summary>
    ''' The table that the business classes return: a DataTable whose rows can also be read by
    ''' number, as in dt(0)("COLUMN").
    ''' </summary>
    Public Class DataTable
        Inherits System.Data.DataTable

        Default Public ReadOnly Property Item(ByVal index As Integer) As DataRow
            Get
                Return Rows(index)
            End Get
        End Property
    End Class

End Namespace
