Imports System.Text.RegularExpressions
Imports System.Diagnostics
Imports Mono.Data.Sqlite

''' <summary>
''' UpdateDatabase's jobs through frmUpdateDatabase's own code. The program works on the .db2 files
''' in its own folder (My.Application.Info.DirectoryPath), so each test puts its databases there and
''' removes whatever it added, or starts a copy of the program in a folder of its own.
''' </summary>
Public Class UpdateDatabaseTests

    ''' <summary>
    ''' This is the folder the program searches for .db2 files. Tests write into it and clean up by
    ''' comparing against a listing taken first.
    ''' </summary>
    Private ReadOnly dir As String = UpdateDatabase.My.MyProject.Application.Info.DirectoryPath

    <Fact>
    Public Sub ListsTheDb2DatabasesInItsFolder()
        ' The listing is taken before anything is added, so the Finally deletes just the new
        ' files, including the backups and logs the program writes.
        Dim before As String() = Directory.GetFiles(dir)
        Try
            Dim db As String = MakeDatabase(dir, "UpdTest.db2")
            ' A .bck file beside the database checks that the list holds only .db2 files.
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
            Dim db As String = MakeDatabase(dir, "UpdTest.db2")
            ' The size before includes the free pages left by the deleted rows. It must equal the
            ' dated backup's size and exceed the compacted file's size.
            Dim sizeBefore As Long = New FileInfo(db).Length
            Using frm As New UpdateDatabase.frmUpdateDatabase()
                frm.Show()
                Application.DoEvents()
                frm.cmdStartUpdate.PerformClick()
                ' cmdShow is visible once the run has finished.
                Assert.True(frm.cmdShow.Visible)
            End Using

            Dim stamp As String = Now.ToString("yyyyMMdd")
            Assert.Equal(sizeBefore, New FileInfo(Path.Combine(dir, "UpdTest_" & stamp & ".bck")).Length)
            Assert.True(New FileInfo(db).Length < sizeBefore)
            Using con As New SqliteConnection("Data Source=" & db & ";FailIfMissing=True")
                con.Open()
                ' All 100 remaining rows must survive compaction.
                Assert.Equal(100L, New SqliteCommand("SELECT COUNT(*) FROM t", con).ExecuteScalar())
            End Using
            Dim log As String = File.ReadAllText(Path.Combine(dir, "GarviRio_Net_Update_" & stamp & ".txt"))
            ' The log line names the database and "Compact OK". The next line gives the sizes
            ' before and after, each a number and a unit, and the two must differ.
            Dim m As Match = Regex.Match(log, Regex.Escape(db) & " +- Compact OK\r?\nSize Before: +(\S+ \S+) +- +Size After: +(\S+ \S+)")
            Assert.True(m.Success, log)
            Assert.NotEqual(m.Groups(1).Value, m.Groups(2).Value)
        Finally
            RemoveAddedFiles(before)
        End Try
    End Sub

    <Fact>
    Public Sub DatabaseThatFailsToCompactKeepsItsNameAndContent()
        Dim before As String() = Directory.GetFiles(dir)
        Try
            Dim db As String = Path.Combine(dir, "UpdTest.db2")
            ' A text file with the .db2 extension cannot be compacted. The run must leave it
            ' unchanged and log its name followed by " - " and the outcome.
            File.WriteAllText(db, "not a database")
            Using frm As New UpdateDatabase.frmUpdateDatabase()
                frm.Show()
                Application.DoEvents()
                frm.cmdStartUpdate.PerformClick()
            End Using
            Assert.Equal("not a database", File.ReadAllText(db))
            Assert.Contains(db & " - ", File.ReadAllText(Path.Combine(dir, "GarviRio_Net_Update_" & Now.ToString("yyyyMMdd") & ".txt")))
        Finally
            RemoveAddedFiles(before)
        End Try
    End Sub

    <Fact>
    Public Sub StartWithNoDatabaseInItsFolderSaysSoAndLogsIt()
        Dim away As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Dim before As String() = Directory.GetFiles(dir)
        ' Every .db2 file is moved to a temp folder so the run finds none. The Finally moves them
        ' back after the added files are removed.
        For Each f As String In Directory.GetFiles(dir, "*.db2")
            File.Move(f, Path.Combine(away, Path.GetFileName(f)))
        Next
        Try
            Using frm As New UpdateDatabase.frmUpdateDatabase()
                frm.Show()
                Application.DoEvents()
                AnswerNextMessage(DialogResult.OK)
                frm.cmdStartUpdate.PerformClick()
            End Using
            ' The same message must be shown to the user and written to the dated log.
            Assert.Equal("Could not find any .db2 database!", LastMessage)
            Assert.Contains("Could not find any .db2 database!", File.ReadAllText(Path.Combine(dir, "GarviRio_Net_Update_" & Now.ToString("yyyyMMdd") & ".txt")))
        Finally
            RemoveAddedFiles(before)
            For Each f As String In Directory.GetFiles(away)
                File.Move(f, Path.Combine(dir, Path.GetFileName(f)))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub StartCompactsEachDatabaseInAFolderWithADotInItsPath()
        ' The program is started from its own copy in such a folder, and Start Update pressed by its key.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "john.doe")).FullName
        ' The assembly is copied so the running program's own folder, and therefore the folder it
        ' searches, is this one.
        File.Copy(GetType(UpdateDatabase.frmUpdateDatabase).Assembly.Location, Path.Combine(folder, "UpdateDatabase.exe"))
        ' Both databases are made by the same script with fixed-length values, so One.db2's size
        ' serves as the original size of both.
        Dim sizeBefore As Long = New FileInfo(MakeDatabase(folder, "One.db2")).Length
        MakeDatabase(folder, "Two.db2")
        Application.DoEvents() ' the test's own windows of that name are gone
        Dim program As Process = Process.Start(New ProcessStartInfo("mono", "UpdateDatabase.exe") With {.WorkingDirectory = folder, .UseShellExecute = False})
        Try
            ' The window tool waits until a visible window titled "Directory Database" exists,
            ' focuses it and sends Alt+S. WaitForExit returns once the key has been sent.
            Process.Start("sh", "-c ""xdotool windowfocus --sync $(xdotool search --sync --onlyvisible --name 'Directory Database') key alt+s""").WaitForExit()
            Dim log As String = Path.Combine(folder, "GarviRio_Net_Update_" & Now.ToString("yyyyMMdd") & ".txt")
            ' The loop waits up to about 10 seconds for the log to report Compact OK twice, once
            ' per database. The asserts below run either way.
            For i As Integer = 1 To 100
                If File.Exists(log) AndAlso Regex.Matches(File.ReadAllText(log), "Compact OK").Count = 2 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            For Each name As String In {"One", "Two"}
                Assert.Equal(sizeBefore, New FileInfo(Path.Combine(folder, name & "_" & Now.ToString("yyyyMMdd") & ".bck")).Length)
                Assert.True(New FileInfo(Path.Combine(folder, name & ".db2")).Length < sizeBefore)
                Assert.Matches(Regex.Escape(Path.Combine(folder, name & ".db2")) & " +- Compact OK", File.ReadAllText(log))
            Next
        Finally
            ' The program is killed and the temp parent folder is removed, together with the
            ' copied program, the databases, the backups and the log.
            program.Kill()
            Directory.Delete(Path.GetDirectoryName(folder), True)
        End Try
    End Sub

    ''' <summary>A database of 2000 rows of which all but 100 are deleted, so it has free space.</summary>
    Private Function MakeDatabase(ByVal folder As String, ByVal name As String) As String
        Dim db As String = Path.Combine(folder, name)
        Using con As New SqliteConnection("Data Source=" & db)
            con.Open()
            ' A recursive CTE yields 1 to 2000. Each row gets 1000 hex characters from 500 random
            ' bytes, then rows above id 100 are deleted. The freed pages stay in the file, which
            ' is what compaction shrinks.
            Dim cmd As New SqliteCommand("CREATE TABLE t(id INTEGER PRIMARY KEY AUTOINCREMENT, v TEXT); " &
                "WITH RECURSIVE c(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM c WHERE x < 2000) " &
                "INSERT INTO t(v) SELECT hex(randomblob(500)) FROM c; DELETE FROM t WHERE id > 100", con)
            cmd.ExecuteNonQuery()
        End Using
        Return db
    End Function

    Private Sub RemoveAddedFiles(ByVal before As String())
        ' Only files absent from the earlier listing are deleted; a file that existed before and
        ' was changed is kept.
        For Each f As String In Directory.GetFiles(dir).Except(before)
            File.Delete(f)
        Next
    End Sub

End Class
