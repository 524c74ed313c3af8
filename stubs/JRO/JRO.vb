' Stand-in for the JRO COM library (Jet and Replication Objects, JRO.JetEngine), which cannot be
' had here. CompactDatabase writes a compacted copy of the source database, an SQLite file, to the
' destination with SQLite's VACUUM INTO.
Namespace Global.JRO

    <System.Runtime.InteropServices.ProgId("JRO.JetEngine")> _
    Public Class JetEngine
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal DestConnection As String)
            Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DataSource(SourceConnection) & ";FailIfMissing=True")
                con.Open()
                Using cmd As New Mono.Data.Sqlite.SqliteCommand("VACUUM INTO ?", con)
                    cmd.Parameters.AddWithValue("dest", DataSource(DestConnection))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Private Shared Function DataSource(ByVal ConnectionString As String) As String
            Dim b As New System.Data.Common.DbConnectionStringBuilder()
            b.ConnectionString = ConnectionString
            Return CStr(b("Data Source"))
        End Function
    End Class

End Namespace
