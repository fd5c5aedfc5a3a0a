Imports Npgsql

Namespace Cylaza.Sysatro.Domain

    Public Class CrmBLL

        ''' <summary>
        ''' The hospital settings row, with the HIS path in column HOC_HMSSPATH.
        ''' </summary>
        Public Function gethispath() As DataTable
            Return Query(New NpgsqlCommand("SELECT hoc_hmsspath AS ""HOC_HMSSPATH"" FROM hospital_config"))
        End Function

    End Class

End Namespace
