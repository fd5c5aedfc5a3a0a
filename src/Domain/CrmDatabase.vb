Imports Npgsql

Namespace Cylaza.Sysatro.Domain

    ''' <summary>
    ''' The CRM database, reached through the connection string "CRM" of web.config.
    ''' </summary>
    Friend Module CrmDatabase

        ''' <summary>
        ''' Runs the query and returns its rows.
        ''' </summary>
        Friend Function Query(ByVal command As NpgsqlCommand) As DataTable
            Using connection As New NpgsqlConnection(WebConfigurationManager.ConnectionStrings("CRM").ConnectionString)
                connection.Open()
                command.Connection = connection
                Dim table As New DataTable
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    table.Load(reader)
                End Using
                Return table
            End Using
        End Function

    End Module

End Namespace
