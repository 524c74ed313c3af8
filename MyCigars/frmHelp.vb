Imports System.Data.OleDb

Public Class frmHelp
    ''' <summary>
    ''' Scratch text shared by every query routine here; each one overwrites it before building its
    ''' own query.
    ''' </summary>
    Dim strSql As String
    Dim dsLanguage As DataSet, dsLanguage2 As DataSet
    ''' <summary>
    ''' The table whose help the box shows. Activated fires every time the form regains focus, so
    ''' this limits loading to the first activation for each table a caller names in Label1.
    ''' </summary>
    Dim strLoaded As String
    Private Sub frmHelp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Label1.Text names the table to read. The help text is read only when it names another
        ' table than the one shown, so returning to the form keeps the edits in the box.
        If strLoaded = Label1.Text Then Exit Sub
        strSql = "SELECT * FROM " & Label1.Text
        Dim dbComm As New OleDb.OleDbDataAdapter(strSql, ConLanguage)
        Dim dsMyLanguage As New DataSet
        dbComm.Fill(dsMyLanguage, "Language")
        strLoaded = Label1.Text

        With dsMyLanguage

            ' The first pass looks for the row whose MyLanguage equals m_FileExt. Only if none
            ' matches does the second pass fall back to the "English" row. If neither row exists,
            ' the box keeps whatever it held before.
            For I As Integer = 0 To .Tables("Language").Rows.Count - 1
                If .Tables("Language").Rows(I)("MyLanguage").ToString = m_FileExt Then
                    Text1.Rtf = .Tables("Language").Rows(I)("MyHelp").ToString
                    Exit Sub
                End If
            Next I

            For I As Integer = 0 To .Tables("Language").Rows.Count - 1
                If .Tables("Language").Rows(I)("MyLanguage").ToString = "English" Then
                    Text1.Rtf = .Tables("Language").Rows(I)("MyHelp").ToString
                    Exit Sub
                End If
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Reads only the first FormSetUp row from ConCigars and passes its stored colour names to
    ''' SelectColors. An empty table leaves the designer colours in place.
    ''' </summary>
    Private Sub ShowColors()
        strSql = "SELECT * FROM FormSetUp"
        Dim dbComm As New OleDbDataAdapter(strSql, ConCigars)
        Dim dsFormSetup As New DataSet
        dbComm.Fill(dsFormSetup, "FormSetUp")
        If dsFormSetup.Tables("FormSetUp").Rows.Count > 0 Then
            Dim rows As DataRow = dsFormSetup.Tables("FormSetUp").Rows(0)
            Dim MyForm, MyText As String
            MyForm = rows("FormBackColor").ToString
            MyText = rows("FormTextForeColor").ToString
            Me.BackColor = SelectColors(MyForm)
            Label1.ForeColor = SelectColors(MyText)
            rows = Nothing
        End If
    End Sub
    Private Sub ReadText()
        ' The form caption comes from the Form column of the frmHelp row for the current language,
        ' with a fallback to the English row. Rows(0) below assumes one of the two queries
        ' returned a row.
        strSql = "SELECT * FROM frmHelp WHERE CStr(MyLanguage) = ?"
        Dim dbComm As New OleDb.OleDbDataAdapter(strSql, ConLanguage)
        dbComm.SelectCommand.Parameters.AddWithValue("@MyLanguage", m_FileExt)
        Dim dsLanguage As New DataSet
        dbComm.Fill(dsLanguage, "Language")
        If dsLanguage.Tables("Language").Rows.Count <= 0 Then
            strSql = "SELECT * FROM frmHelp WHERE CStr(MyLanguage) ="
            strSql = strSql & "'" & "English" & "'"
            dbComm = New OleDb.OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage = New DataSet
            dbComm.Fill(dsLanguage, "Language")
        End If

        With dsLanguage.Tables("Language").Rows(0)

            Me.Text = .Item("Form").ToString
        End With

    End Sub
    ''' <summary>
    ''' On close, the RTF in the box is written back to the table named in Label1 through ConCigars,
    ''' although the text was read through ConLanguage. An empty box skips saving. Only the first
    ''' row matching m_FileExt is changed, and if no row matches nothing is stored. Errors appear in
    ''' a message box and do not stop the close.
    ''' </summary>
    Private Sub frmHelp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Len(Text1.Text) = 0 Then
            Else
                strSql = "SELECT * FROM " & Label1.Text & " WHERE CStr(MyLanguage) = ?"
                Dim dbMember As New OleDb.OleDbDataAdapter(strSql, ConCigars)
                dbMember.SelectCommand.Parameters.AddWithValue("@MyLanguage", m_FileExt)
                Dim dsMember As New DataSet
                dbMember.Fill(dsMember, "Language1")
                If dsMember.Tables("Language1").Rows.Count > 0 Then
                    Dim rows As DataRow = dsMember.Tables("Language1").Rows(0)
                    rows("MyHelp") = Text1.Rtf
                    ' The builder derives the UPDATE command from the SELECT above. Without it,
                    ' Update has no command to apply the changed row.
                    Dim CB As New OleDbCommandBuilder(dbMember)
                    dbMember.Update(dsMember, "Language1")
                    rows = Nothing
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
        End Try
    End Sub

    Private Sub frmHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadText()
        ShowColors()
        ' Places the form's top-left corner 416 px from the right and 616 px from the bottom of
        ' the working area. For example, a 1920×1040 area gives (1504, 424).
        Me.SetDesktopLocation(My.Computer.Screen.WorkingArea.Width - 416, My.Computer.Screen.WorkingArea.Height - 616)
    End Sub

    ''' <summary>
    ''' Hands the same table name to the edit form. Calling Close here runs FormClosing, so any text
    ''' in the box is saved before editing begins.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        With frmEditHelp
            .Text = "Edit: " & Label1.Text
            .lblHelp.Text = Label1.Text
            .Show()
        End With
        Me.Close()
    End Sub

End Class
