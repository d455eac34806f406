Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>Conditions for a WHERE clause; each value goes to the command as a parameter.</summary>
    Public Class Criteria

        Private ReadOnly _conditions As New List(Of Object())

        Public Sub Clear()
            _conditions.Clear()
        End Sub

        ''' <param name="joiner">AND or OR before this condition; blank means AND.</param>
        Public Sub Add(ByVal field As String, ByVal operation As String, ByVal value As Object, ByVal joiner As String)
            _conditions.Add(New Object() {field, operation, value, joiner})
        End Sub

        Friend Sub ApplyTo(ByVal command As SqliteCommand)
            Dim where As New StringBuilder
            For i As Integer = 0 To _conditions.Count - 1
                Dim condition As Object() = _conditions(i)
                If i > 0 Then
                    where.Append(" " & IIf(String.IsNullOrEmpty(condition(3)), "AND", condition(3)) & " ")
                End If
                where.Append(condition(0) & " " & condition(1) & " @c" & i)
                command.Parameters.AddWithValue("@c" & i, condition(2))
            Next
            If where.Length > 0 Then
                command.CommandText &= " WHERE " & where.ToString
            End If
        End Sub

    End Class

    Friend Module DataAccess

        ''' <summary>Runs a SELECT against the database that web.config names: values become @p0, @p1, ...
        ''' and the criteria, when given, its WHERE clause.</summary>
        Friend Function Query(ByVal sql As String, ByVal criteria As Criteria, ByVal ParamArray values() As Object) As DataTable
            Using connection As New SqliteConnection(ConfigurationManager.ConnectionStrings("FA").ConnectionString)
                Using command As New SqliteCommand(sql, connection)
                    For i As Integer = 0 To values.Length - 1
                        command.Parameters.AddWithValue("@p" & i, values(i))
                    Next
                    If criteria IsNot Nothing Then criteria.ApplyTo(command)
                    Dim table As New DataTable
                    Using adapter As New SqliteDataAdapter(command)
                        adapter.Fill(table)
                    End Using
                    Return table
                End Using
            End Using
        End Function

    End Module

End Namespace
