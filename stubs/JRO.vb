' Stand-in for JRO (Jet Replication Objects): JetEngine.CompactDatabase compacts the SQLite file
' for real, writing a compacted copy of the source to the target.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace JRO

    Public Class JetEngine
        Private Shared Function P_fncDataSource(ByVal strConnect As String) As String
            Return Regex.Match(strConnect, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
        End Function

        Public Sub CompactDatabase(ByVal strSourceConnection As String, ByVal strDestConnection As String)
            Using con As New SqliteConnection("Data Source=" & P_fncDataSource(strSourceConnection) & ";FailIfMissing=True")
                con.Open()
                Using cmd As SqliteCommand = con.CreateCommand()
                    cmd.CommandText = "VACUUM INTO @target"
                    cmd.Parameters.AddWithValue("@target", P_fncDataSource(strDestConnection))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

End Namespace
