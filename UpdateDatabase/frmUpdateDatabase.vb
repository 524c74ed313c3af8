' Lists every file with the extension "db2" in the application folder when the form loads, and
' compacts each one when the start button is pressed. For each file, DatabaseCompact moves the
' live file to a dated .bck backup, compacts that backup into a fresh copy through a JRO engine
' object, and renames the copy back to .db2. UpdateDatabase must create oJRO and open the log as
' file number 1 before calling DatabaseCompact, which writes results and before/after sizes to it.
' The show button opens the finished log.
Imports ADODB
Imports System.IO

Friend Class frmUpdateDatabase
    Dim ConMain As ADODB.Connection
    Dim rsMyRec As ADODB.Recordset
    ''' <summary>
    ''' Late-bound JRO.JetEngine, created at the start of UpdateDatabase and released after the run;
    ''' DatabaseCompact needs it already set.
    ''' </summary>
    Dim oJRO As Object
    Dim i As Int16
    ''' <summary>
    ''' strLogFile is set by UpdateDatabase and read by cmdShow_Click, so the log can only be shown
    ''' after a run.
    ''' </summary>
    Dim strLogFile, strPassWord, sSizeNew, sSizeOld, tmpName As String

    Private Sub LoadDatabase()
        Try
            Dim iFor As Int32
            ' Only the top level of the application folder is scanned, not subfolders.
            For Each sFile As String In Directory.GetFiles(My.Application.Info.DirectoryPath)
                Select Case GetFileExtension(sFile)
                    Case "db2"
                        '--- update the databases that wast scheduled
                        lstDatabaseStart.Items.Add(sFile)
                End Select
            Next

        Catch
            Beep()
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a dot at the 2nd, 3rd, 4th, 5th and 6th character from the end, shortest first, so
    ''' the last dot wins. For "shop.db2", Right(4) is ".db2", so the result is "db2". An extension
    ''' longer than five characters, or none, yields "Unknown".
    ''' </summary>
    Private Function GetFileExtension(ByVal Filename As String) As String
        '***********************************************************************************
        'Returns the extension of a file
        '
        'parameters:
        'FileName       -The name of the file
        '               -Passed by value
        '
        'Side effects   :
        'Return value   :

        Try
            Dim strRight As String
            strRight = Microsoft.VisualBasic.Right(Filename, 2)
            If Microsoft.VisualBasic.Left(strRight, 1) = "." Then
                'Extension found
                GetFileExtension = Microsoft.VisualBasic.Right(Filename, 1)
                Exit Function
            End If

            strRight = Microsoft.VisualBasic.Right(Filename, 3)
            If Microsoft.VisualBasic.Left(strRight, 1) = "." Then
                'Extension found
                GetFileExtension = Microsoft.VisualBasic.Right(Filename, 2)
                Exit Function
            End If

            strRight = Microsoft.VisualBasic.Right(Filename, 4)
            If Microsoft.VisualBasic.Left(strRight, 1) = "." Then
                'Extension found
                GetFileExtension = Microsoft.VisualBasic.Right(Filename, 3)
                Exit Function
            End If

            strRight = Microsoft.VisualBasic.Right(Filename, 5)
            If Microsoft.VisualBasic.Left(strRight, 1) = "." Then
                'Extension found
                GetFileExtension = Microsoft.VisualBasic.Right(Filename, 4)
                Exit Function
            End If

            strRight = Microsoft.VisualBasic.Right(Filename, 6)
            If Microsoft.VisualBasic.Left(strRight, 1) = "." Then
                'Extension found
                GetFileExtension = Microsoft.VisualBasic.Right(Filename, 5)
                Exit Function
            End If

            'If no extension found then returns unknown
            GetFileExtension = "Unknown"
        Catch
            MsgBox(Err.Description)
        End Try

    End Function

    Public Function DatabaseCompact(ByRef sDatabasePath As String) As Int32
        'Backup And compact a database file (Overwrite previous execution Of code)
        '
        Dim lResult As Long
        Dim [iN] As Long
        Dim sSize, sNew, sOld As String

        ' The last dot in the full path is taken as the start of the extension. For example,
        ' "C:\Data\shop.db2" becomes "C:\Data\shop".
        [iN] = InStrRev(sDatabasePath, ".")
        ' Files come from the .db2 list, so a dot is present. The ByRef argument is cut down to
        ' the path without its extension.
        sDatabasePath = Microsoft.VisualBasic.Left(sDatabasePath, ([iN] - 1))

        ' Two runs on the same day give the same backup name, and Rename then fails on the
        ' existing file, which sends control to the Catch.
        Dim sNewDatabasePath As String = sDatabasePath & "_" & Format(Now, "yyyyMMdd") & ".bck"
        Dim sTemp As String = sDatabasePath & ".db2"
        ' Target of the compact; it only gets the .db2 name once compaction has succeeded.
        Dim sOriginal As String = sDatabasePath & ".bck"

        sSize = GetFileSize(sTemp)
        Try
            ' The live .db2 is moved to the dated backup name first. If the compact below fails,
            ' the Catch gives it its .db2 name back.
            Rename(sTemp, sNewDatabasePath)
            ' Reads the backup and writes a new, compacted file at sOriginal using engine type 5,
            ' so the backup itself stays unchanged.
            oJRO.CompactDatabase("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sNewDatabasePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD", "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sOriginal & ";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

            ' The backup holds the pre-compact contents, so this is the size logged as "Size
            ' Before".
            sSize = GetFileSize(sNewDatabasePath)

            Rename(sOriginal, sTemp)
            Application.DoEvents()
            PrintLine(1, sTemp, " - " & "Compact OK")
            sSizeNew = GetFileSize(sTemp)
            Application.DoEvents()
            PrintLine(1, "Size Before: ", sSize, "  -  " & "Size After: ", sSizeNew)
            PrintLine(1)
            ' On failure nothing is assigned, so the Int32 result is also 0; the caller does not
            ' test it.
            DatabaseCompact = 0

        Catch ex As Exception
            ' The .db2 is only missing if the first Rename succeeded, so this puts the untouched
            ' original back in place.
            If Not File.Exists(sTemp) Then Rename(sNewDatabasePath, sTemp)
            PrintLine(1, sTemp & " - " & ex.Message)
            PrintLine(1)
            Err.Clear()
        End Try

    End Function

    ''' <summary>
    ''' Picks the largest unit the byte count stays under. For example, 2621440 bytes is not below
    ''' 1048576, so it is divided by 1048576 and returned as "2.50 MB".
    ''' </summary>
    Private Function GetFileSize(ByRef strFile As String) As String
        ' Returns the filesize for a given path file.
        Dim nBytes As Int32

        '--- create file object
        Dim objFSO As New Scripting.FileSystemObject
        Dim objFile As Scripting.File
        objFile = objFSO.GetFile(strFile)

        '--- get filesize
        nBytes = CInt(objFile.Size)

        '--- format filesize
        If nBytes < 1024 Then
            GetFileSize = Format(nBytes, "") & " bytes"
        ElseIf nBytes < 1048576 Then
            GetFileSize = Format(nBytes / 1024, "0.00") & " KB"
        ElseIf nBytes < 1073741824 Then
            GetFileSize = Format(nBytes / 1048576, "0.00") & " MB"
        Else
            GetFileSize = Format(nBytes / 1073741824, "0.00") & " GB"
        End If
    End Function

    Private Sub UpdateDatabase()
        cmdStartUpdate.Visible = False
        ProgressBar1.Visible = True
        Dim lDBUpdate, iProcent As Int16, ilResult, iProgress As Int32
        Dim lngResult As Long, sDatabasePath As String
        Try
            tmpName = My.Application.Info.DirectoryPath & "\temp.db2"

            '--- open a logfile
            strLogFile = My.Application.Info.DirectoryPath & "\GarviRio_Net_Update_" & Format(Now, "yyyyMMdd") & ".txt"
            ' Output mode recreates a log of the same name, so a second run on the same day
            ' replaces the first log.
            FileOpen(1, strLogFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            PrintLine(1, "Compress/Compact Log from the: " & Format(Now, "Short date"))
            PrintLine(1)

            If lstDatabaseStart.Items.Count = 0 Then
                '--- there is no database in the dir!
                Beep()
                PrintLine(1, "Could not find any .db2 database!")
                PrintLine(1)
                MsgBox("Could not find any .db2 database!")
                FileClose(1)
                Exit Sub
            End If

            oJRO = CreateObject("JRO.JetEngine")
            iProgress = 0
            ProgressBar1.Value = iProgress
            ' Int16 rounds the per-database step. With 3 files, 100/3 - 1 = 32.33 becomes 32,
            ' giving 32, 64 and 96. With 1 file the step is 99.
            iProcent = (100 / (lstDatabaseStart.Items.Count)) - 1
            For i = 0 To (lstDatabaseStart.Items.Count - 1)
                ' Selecting each entry highlights the database being worked on, and SelectedItem
                ' supplies its full path.
                lstDatabaseStart.SelectedIndex = i
                sDatabasePath = lstDatabaseStart.SelectedItem
                ' sDatabasePath is shortened by DatabaseCompact through ByRef and is reassigned
                ' from the list on the next pass.
                lngResult = DatabaseCompact(sDatabasePath)
                iProgress = iProgress + iProcent
                ' Keeps the bar from being set above its maximum.
                If iProgress <= 100 Then ProgressBar1.Value = iProgress
            Next i

            FileClose(1)
            oJRO = Nothing
            Label2.Visible = True

            cmdShow.Visible = True
        Catch err As Exception
            Beep()
            ' Errors are logged through file number 1 and then the file is closed, so the log
            ' stays readable.
            PrintLine(1, "Error: " & err.Message)
            PrintLine(1)
            FileClose(1)
            oJRO = Nothing
        End Try
    End Sub

    Private Sub frmUpdateDatabase_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            cmdShow.Visible = False
            '--- load the database box
            LoadDatabase()
        Catch
            Beep()
            MsgBox(Err.Description)
            ' Closes the form if the folder scan cannot be completed.
            Me.Close()
        End Try
    End Sub

    Private Sub cmdShow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShow.Click
        Try
            '--- show the log in notepad
            Dim Pr As Process = New Process
            Pr.StartInfo.FileName = "xdg-open"
            ' Backslashes become forward slashes and the path is quoted, so paths with spaces
            ' reach xdg-open as one argument.
            Pr.StartInfo.Arguments = """" & Replace(strLogFile, "\", "/") & """"
            Pr.Start()
        Catch
            Err.Clear()
            MsgBox("Sorry - can not find the logfile!")
        End Try
    End Sub

    Private Sub cmdStartUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartUpdate.Click
        ' The start button hides itself when UpdateDatabase runs, so each form instance performs
        ' one pass.
        UpdateDatabase()
    End Sub


End Class
