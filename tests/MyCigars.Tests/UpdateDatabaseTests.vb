Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' UpdateDatabase's jobs through frmUpdateDatabase's own code. The program works on the .db2 files
''' in its own folder (My.Application.Info.DirectoryPath), so each test puts its databases there and
''' removes whatever it added.
''' </summary>
Public Class UpdateDatabaseTests

    Private ReadOnly dir As String = UpdateDatabase.My.MyProject.Application.Info.DirectoryPath

    <Fact>
    Public Sub ListsTheDb2DatabasesInItsFolder()
        Dim before As String() = Directory.GetFiles(dir)
        Try
            Dim db As String = MakeDatabase("UpdTest.db2")
            File.WriteAllText(Path.Combine(dir, "UpdTest_20000101.bck"), "")
            Using frm As New UpdateDatabase.frmUpdateDatabase()
                frm.Show()
                Application.DoEvents()
                Dim listed As String() = frm.lstDatabaseStart.Items.Cast(Of String)().ToArray()
                Assert.Contains(db, listed)
                Assert.All(listed, Sub(f) Assert.EndsWith(".db2", f))
            End Using
        Finally
            RemoveAddedFiles(before)
        End Try
    End Sub

    <Fact>
    Public Sub StartCompactsEachDatabaseKeepingADatedBackupAndALog()
        Dim before As String() = Directory.GetFiles(dir)
        Try
            Dim db As String = MakeDatabase("UpdTest.db2")
            Dim sizeBefore As Long = New FileInfo(db).Length
            Using frm As New UpdateDatabase.frmUpdateDatabase()
                frm.Show()
                Application.DoEvents()
                frm.cmdStartUpdate.PerformClick()
                Assert.True(frm.cmdShow.Visible)
            End Using

            Dim stamp As String = Now.ToString("yyyyMMdd")
            Assert.Equal(sizeBefore, New FileInfo(Path.Combine(dir, "UpdTest_" & stamp & ".bck")).Length)
            Assert.True(New FileInfo(db).Length < sizeBefore)
            Using con As New SqliteConnection("Data Source=" & db & ";FailIfMissing=True")
                con.Open()
                Assert.Equal(100L, New SqliteCommand("SELECT COUNT(*) FROM t", con).ExecuteScalar())
            End Using
            Dim log As String = File.ReadAllText(Path.Combine(dir, "GarviRio_Net_Update_" & stamp & ".txt"))
            Dim m As Match = Regex.Match(log, Regex.Escape(db) & " +- Compact OK\r?\nSize Before: +(\S+ \S+) +- +Size After: +(\S+ \S+)")
            Assert.True(m.Success, log)
            Assert.NotEqual(m.Groups(1).Value, m.Groups(2).Value)
        Finally
            RemoveAddedFiles(before)
        End Try
    End Sub

    ''' <summary>A database of 2000 rows of which all but 100 are deleted, so it has free space.</summary>
    Private Function MakeDatabase(ByVal name As String) As String
        Dim db As String = Path.Combine(dir, name)
        Using con As New SqliteConnection("Data Source=" & db)
            con.Open()
            Dim cmd As New SqliteCommand("CREATE TABLE t(id INTEGER PRIMARY KEY AUTOINCREMENT, v TEXT); " &
                "WITH RECURSIVE c(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM c WHERE x < 2000) " &
                "INSERT INTO t(v) SELECT hex(randomblob(500)) FROM c; DELETE FROM t WHERE id > 100", con)
            cmd.ExecuteNonQuery()
        End Using
        Return db
    End Function

    Private Sub RemoveAddedFiles(ByVal before As String())
        For Each f As String In Directory.GetFiles(dir).Except(before)
            File.Delete(f)
        Next
    End Sub

End Class
