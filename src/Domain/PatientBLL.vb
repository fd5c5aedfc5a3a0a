Imports Npgsql

Namespace Cylaza.Sysatro.Domain

    Public Class PatientBLL

        Private Const GridColumns As String = "ptno AS ""PtNo"", ptfullname AS ""PtFullName"", ptgender AS ""PtGender"", " &
            "date_part('year', age(ptdob))::int AS ""PtAge"", ptmobile AS ""PtMobile"", ptemail AS ""PtEmail"", ptnationality AS ""PtNationality"""

        ''' <summary>
        ''' Pads the patient number with zeros on the left to 10 characters.
        ''' </summary>
        Public Function PatientNumberConvert(ByVal patientNumber As String) As String
            Return patientNumber.PadLeft(10, "0"c)
        End Function

        ''' <summary>
        ''' The patients that match the criteria. "=" is an exact match; "LIKE" finds the value
        ''' anywhere in the field, ignoring case. An empty order sorts by patient number; empty
        ''' columns give the search grid's columns.
        ''' </summary>
        Public Function RetrieveAsDt(ByVal criteria As Core.Criteria, ByVal orderBy As String, ByVal columns As String) As DataTable
            Dim command As New NpgsqlCommand
            Dim sql As New StringBuilder("SELECT " & If(columns = "", GridColumns, columns) & " FROM patient")
            For Each condition In criteria
                Dim name As String = "@p" & command.Parameters.Count
                sql.Append(If(command.Parameters.Count = 0, " WHERE ", " " & condition.Conjunction & " "))
                If condition.Operator = "LIKE" Then
                    sql.Append("strpos(lower(" & condition.Field & "), lower(" & name & ")) > 0")
                Else
                    sql.Append(condition.Field & " " & condition.Operator & " " & name)
                End If
                command.Parameters.AddWithValue(name, condition.Value)
            Next
            command.CommandText = sql.Append(" ORDER BY " & If(orderBy = "", "ptno", orderBy)).ToString()
            Return Query(command)
        End Function

    End Class

End Namespace
