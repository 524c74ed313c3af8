Imports System.IO
''' <summary>
''' Checks a remote text file for a newer release of the application and, when one exists, lets the
''' user download a zip archive of it. On the form's first activation it loads captions for the
''' current language and colours from the databases, deletes any old check file, downloads a fresh
''' one, and compares its three numbers with the running assembly's version. That comparison decides
''' whether the download button is enabled. All progress and error messages are appended to Text1.
''' strFile and the three version fields carry the check file's path and contents from the download
''' step to the reading step.
''' </summary>
Public Class frmUpdate
    Dim strFile As String
    Dim intMajor As Integer
    Dim intMinor As Integer
    Dim intExtra As Integer
    ''' <summary>
    ''' Activated fires each time the form regains focus, so this flag limits the setup and the
    ''' network check to the first activation.
    ''' </summary>
    Dim boolFirst As Boolean = True
    Dim dsLanguage As DataSet

    Private Sub frmUpdate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If boolFirst = False Then
            Exit Sub
        End If
        ReadText()
        ShowColors()

        ' Deleting the old copy first means the File.Exists test after the download reflects only
        ' this attempt, not a leftover file.
        strFile = m_Path & "\MyCigars_updates.txt"
        If File.Exists(strFile) Then
            Kill(strFile)
        End If

        Call DownloadCheckFile()

        boolFirst = False
    End Sub
    Private Sub DownloadCheckFile()
        Try
            My.Computer.Network.DownloadFile("http://www.updates.example/Downloads/MyCigars_updates.txt", (m_Path) & "\MyCigars_updates.txt", "anonymous", "")
        Catch
            ' On failure the error text is shown and the method returns, so no version comparison
            ' is made.
            Text1.Text = Text1.Text & vbCrLf & Err.Description
            Err.Clear()
            Exit Sub
        End Try

        If File.Exists(m_Path & "\MyCigars_updates.txt") Then
            Text1.Text = Text1.Text & vbCrLf & "Downloaded checkfile from internet!"
            strFile = m_Path & "\MyCigars_updates.txt"
            Call ReadCheckFile()
        Else
            Text1.Text = Text1.Text & vbCrLf & "Something went wrong with the internet connection - sorry !!"
        End If
    End Sub
    Private Sub ReadCheckFile()
        Dim strReadString As String
        Dim sr As New StreamReader(strFile)
        Dim intIsMajor As Integer
        Dim intIsMinor As Integer
        Dim intIsExtra As Integer

        ' With On Error Resume Next, a missing or non-numeric line skips that assignment, and the
        ' field keeps its earlier value, which is 0 on the first run.
        On Error Resume Next

        intMajor = CInt(sr.ReadLine())
        intMinor = CInt(sr.ReadLine())
        intExtra = CInt(sr.ReadLine())
        sr.Close()

        ' The file's third line is compared against Revision, the fourth part of the assembly
        ' version.
        intIsMajor = My.Application.Info.Version.Major
        intIsMinor = My.Application.Info.Version.Minor
        intIsExtra = My.Application.Info.Version.Revision

        Text1.Text = Text1.Text & vbCrLf & vbCrLf & "Yours MyCigars_Net edition data:" & vbCrLf & "Major: " & intIsMajor & "     Minor: " & intIsMinor & "     Revision: " & intIsExtra & vbCrLf & vbCrLf & "The net MyCigars_Net edition data:" & vbCrLf & "Major: " & intMajor & "     Minor: " & intMinor & "     Revision: " & intExtra & vbCrLf

        ' The button starts disabled and is enabled only when the remote version is strictly
        ' newer, tested major first, then minor, then revision. For example, local 2.3.5 against
        ' remote 2.4.0 enables it because 4 > 3, while remote 1.9.9 leaves it disabled because 1 <
        ' 2.
        btnDownload.Enabled = False

        If intMajor > intIsMajor Then
            btnDownload.Enabled = True
        ElseIf intMajor = intIsMajor Then
            If intMinor > intIsMinor Then
                btnDownload.Enabled = True
            ElseIf intMinor = intIsMinor Then
                If intExtra > intIsExtra Then
                    btnDownload.Enabled = True
                End If
            End If
        End If

        If btnDownload.Enabled = False Then
            Text1.Text = Text1.Text & vbCrLf & "You have the newest exe-file installed, no update available !"
        End If
    End Sub
    Private Sub ShowColors()
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim strSelect As String
        Dim dr As DataRow

        '
        'Get ShowColor values from database
        '
        strSelect = "SELECT * FROM FormSetUp"
        da = New OleDb.OleDbDataAdapter(strSelect, ConCigars)
        ds = New Data.DataSet
        da.Fill(ds, "FormSetUp")
        ' Only the first FormSetUp row is used, and an empty table leaves the designer colours
        ' unchanged.
        If ds.Tables("FormSetUp").Rows.Count > 0 Then
            dr = ds.Tables("FormSetUp").Rows(0)


            BackColor = SelectColors(dr("FormBackColor").ToString)
            Label1.ForeColor = SelectColors(dr("FormTextForeColor").ToString)
            btnExit.ForeColor = SelectColors(dr("ButtonForeColor").ToString & "")
            btnExit.BackgroundImage = frmMyCigars.picButtonBackPicture.Image
            btnDownload.ForeColor = SelectColors(dr("ButtonForeColor").ToString & "")
            btnDownload.BackgroundImage = frmMyCigars.picButtonBackPicture.Image

            cmdHelp.ForeColor = SelectColors(dr("ButtonForeColor").ToString & "")
            cmdHelp.BackgroundImage = frmMyCigars.picButtonBackPicture.Image
            dr = Nothing
        End If
    End Sub
    Sub ReadText()
        Dim da As OleDb.OleDbDataAdapter
        Dim strSelect As String
        Dim dr As DataRow

        strSelect = "SELECT * FROM frmUpdate" & " WHERE CStr(MyLanguage) = ?"
        da = New OleDb.OleDbDataAdapter(strSelect, ConLanguage)
        da.SelectCommand.Parameters.AddWithValue("@MyLanguage", m_FileExt)
        dsLanguage = New Data.DataSet
        da.Fill(dsLanguage, "Language")

        ' If there is no row for the language in m_FileExt, the query is repeated for the English
        ' captions.
        If dsLanguage.Tables("Language").Rows.Count <= 0 Then
            strSelect = "SELECT * FROM frmUpdate" & " WHERE CStr(MyLanguage) ="
            strSelect = strSelect & "'English'"
            da = New OleDb.OleDbDataAdapter(strSelect, ConLanguage)
            dsLanguage = New Data.DataSet
            da.Fill(dsLanguage, "Language")
        End If
        dr = dsLanguage.Tables("Language").Rows(0)


        Me.Text = dr.Item("Form").ToString
        Me.Label1.Text = dr.Item("Label1").ToString
        btnExit.Text = dr.Item("btnExit").ToString
        btnDownload.Text = dr.Item("btnDownload").ToString
        dr = Nothing
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        With frmHelp
            .Label1.Text = "frmUpdate"
            .Show()
        End With
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Try
            ' The extra arguments show the download progress dialog, set a 100000 ms connection
            ' timeout and overwrite an existing zip.
            My.Computer.Network.DownloadFile("http://www.updates.example/downloads/MyCigars_Net.zip", (m_Path) & "\MyCigars_Net.zip", "anonymous", "", False, 100000, True)
            Text1.Text = Text1.Text & vbCrLf & "Downloaded file sucessfully, please exit this program and un-zip the file " & m_Path & "\MyCigars_Net.zip to the same directory!"
        Catch
            Text1.Text = Text1.Text & vbCrLf & Err.Description
            Err.Clear()
        End Try
        ' The button is disabled after success or failure, and because the check runs only on the
        ' first activation, it is not re-enabled for this form instance.
        btnDownload.Enabled = False
    End Sub
End Class
