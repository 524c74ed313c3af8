' Lets the user browse, edit, add and delete rows of the CigarBrand table through ConCigars.
' Captions come from a language table through ConLanguage, and colours come from FormSetUp. Two
' list boxes are filled in step: List1 shows the brand names, and List1_1 holds the matching
' RecordNo at the same index, so every lookup reads the record number from List1_1 after its index
' has been copied from List1. Edits live only in the two text boxes, and UpdateBrand writes them
' back before another brand is shown, before a new one is added and when the form closes. The
' shared dsCigarBrand carries the row that SelectBrand finds on to ShowBrand.
Imports System.Data.OleDb
Public Class frmCigarBrand

    Dim strSql As String
    Dim dsCigarBrand As DataSet
    Dim dsLanguage As DataSet
    ''' <summary>
    ''' Applies the colours from the first FormSetUp row through SelectColors. If there is no row,
    ''' the form keeps its designer colours. The frame colours are applied to both Frame1 and
    ''' GroupBox1.
    ''' </summary>
    Private Sub ShowColors()
        strSql = "SELECT * FROM FormSetUp"
        Dim daShowColors As New OleDb.OleDbDataAdapter(strSql, ConCigars)
        Dim dsColor As New DataSet
        Dim sFormBackColor As String
        Dim sFormTextForeColor As String
        daShowColors.Fill(dsColor, "FormSetUp")
        If dsColor.Tables("FormSetUp").Rows.Count > 0 Then
            With dsColor.Tables("FormSetUp").Rows(0)
                sFormBackColor = .Item("FormBackColor").ToString
                sFormTextForeColor = .Item("FormTextForeColor").ToString
                Me.BackColor = SelectColors(sFormBackColor)
                Label1.ForeColor = SelectColors(sFormTextForeColor)
                Label2.ForeColor = SelectColors(sFormTextForeColor)
                Frame1.ForeColor = SelectColors(.Item("FrameForegroundColor").ToString)
                Frame1.BackColor = SelectColors(.Item("FrameBackgroundColor").ToString)

                GroupBox1.ForeColor = SelectColors(.Item("FrameForegroundColor").ToString)
                GroupBox1.BackColor = SelectColors(.Item("FrameBackgroundColor").ToString)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Reads the caption row for the current m_FileExt language and falls back to the English row
    ''' if there is none. If the English row is missing too, Rows(0) below throws, and the Load
    ''' handler catches it, shows the message and closes the form.
    ''' </summary>
    Private Sub ReadText()
        strSql = "SELECT * FROM frmCigarBrand WHERE CStr(MyLanguage) = ?"
        Dim daLanguage As New OleDb.OleDbDataAdapter(strSql, ConLanguage)
        daLanguage.SelectCommand.Parameters.AddWithValue("?", m_FileExt & "")
        dsLanguage = New DataSet
        daLanguage.Fill(dsLanguage, "Language")
        If dsLanguage.Tables("Language").Rows.Count <= 0 Then
            strSql = "SELECT * FROM frmCigarBrand WHERE CStr(MyLanguage) ="
            strSql &= Chr(34) & "English" & Chr(34)
            daLanguage = New OleDb.OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage = New DataSet
            daLanguage.Fill(dsLanguage, "Language")
        End If
        With dsLanguage.Tables("Language").Rows(0)
            Me.Text = .Item("Form").ToString
            Label1.Text = .Item("Label1").ToString
            Label2.Text = .Item("Label2").ToString
            Frame1.Text = .Item("Frame1").ToString
        End With
    End Sub
    Private Sub LoadList1()
        On Error Resume Next
        ' Both lists are cleared and refilled from the same rows in name order, so index i of
        ' List1 and of List1_1 describe one record. For example, a brand at index 2 with RecordNo
        ' 17 puts 17 at index 2 of List1_1.
        List1.Items.Clear()
        List1_1.Items.Clear()

        strSql = "SELECT * FROM CigarBrand ORDER BY CigarBrand"
        Dim daShwBrand As New OleDb.OleDbDataAdapter(strSql, ConCigars)
        Dim dsShwBrand As New DataSet

        daShwBrand.Fill(dsShwBrand, "CigarBrand")
        For i As Integer = 0 To dsShwBrand.Tables("CigarBrand").Rows.Count - 1
            List1.Items.Add(dsShwBrand.Tables("CigarBrand").Rows(i).Item("CigarBrand").ToString)
            List1_1.Items.Add(CLng(dsShwBrand.Tables("CigarBrand").Rows(i).Item("RecordNo")))
        Next i
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim intAnswer As Integer
        ' The brand is taken before asking: closing the question activates the form again, which
        ' reloads the list and selects the first brand.
        Dim lngRecordNo As Long = CLng(List1_1.SelectedItem)
        intAnswer = MessageBox.Show("Do you really want to delete this Cigar Brand ?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        ' Only Yes deletes. No and Cancel fall through to the reload below.
        If intAnswer = vbYes Then
            ' For RecordNo 17 this builds "DELETE * from CigarBrand WHERE CLng(RecordNo) = '17'".
            strSql = "DELETE * from CigarBrand WHERE CLng(RecordNo) = '" & lngRecordNo & "'"
            Dim sqlCmd As New OleDb.OleDbCommand(strSql, ConCigars)
            sqlCmd.ExecuteNonQuery()
        End If
        LoadList1()
        ' Selecting the first brand fires SelectedIndexChanged, which loads that brand into the
        ' text boxes.
        If List1.Items.Count > 0 Then List1.SelectedIndex = 0
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        With frmHelp
            ' The form name is passed to frmHelp through its Label1 text.
            .Label1.Text = "frmCigarBrand"
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' This runs whenever the form regains focus, so the list is rebuilt and the first brand is
    ''' selected each time.
    ''' </summary>
    Private Sub frmCigarBrand_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        LoadList1()
        List1.SelectedIndex = 0
    End Sub

    Private Sub frmCigarBrand_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pending text-box edits are written to the selected record before the form goes away.
        UpdateBrand()
    End Sub

    Private Sub frmCigarBrand_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ReadText runs before ShowColors. If either one fails, the user sees the message and the
        ' form closes.
        Try
            ReadText()
            ShowColors()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Err.Clear()
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the record whose RecordNo is the selected List1_1 item and keeps the result in
    ''' dsCigarBrand for ShowBrand. It returns True only when a row is found, and any exception
    ''' gives False, so ShowBrand never reads an empty table.
    ''' </summary>
    Private Function SelectBrand() As Boolean
        Dim sqlBrand As OleDbDataAdapter
        Dim dsBrand As DataSet
        Try
            strSql = "SELECT * FROM CigarBrand WHERE CLng(RecordNo) ="
            strSql &= Chr(34) & CLng(List1_1.SelectedItem) & Chr(34)
            dsBrand = New DataSet
            sqlBrand = New OleDb.OleDbDataAdapter(strSql, ConCigars)
            sqlBrand.Fill(dsBrand, "CigarBrand")
            dsCigarBrand = dsBrand
            If dsBrand.Tables("CigarBrand").Rows.Count > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        ' UpdateBrand runs before the next lines copy the new index into List1_1, so List1_1 still
        ' points at the previously shown brand and the edits are saved to that record.
        UpdateBrand()
        ClearFields()
        List1_1.SelectedIndex = List1.SelectedIndex
        If SelectBrand() Then
            ShowBrand()
        End If
    End Sub
    Private Sub ShowBrand()
        TextBox1.Text = dsCigarBrand.Tables("CigarBrand").Rows(0).Item("CigarBrand").ToString
        TextBox2.Text = dsCigarBrand.Tables("CigarBrand").Rows(0).Item("CigarBrandNote").ToString & ""
    End Sub

    ''' <summary>
    ''' Writes the text boxes back to the record selected in List1_1. An empty TextBox1, as right
    ''' after ClearFields, skips the save, so a brand name is never saved as empty.
    ''' </summary>
    Private Sub UpdateBrand()
        Dim sqlBrand As OleDbDataAdapter
        Dim dsBrand As DataSet
        If Len(TextBox1.Text) = 0 Then
            Exit Sub
        End If
        strSql = "SELECT * FROM CigarBrand WHERE CLng(RecordNo) ="
        strSql &= Chr(34) & CLng(List1_1.SelectedItem) & Chr(34)
        dsBrand = New DataSet
        sqlBrand = New OleDb.OleDbDataAdapter(strSql, ConCigars)
        sqlBrand.Fill(dsBrand, "CigarBrand")
        If dsBrand.Tables("CigarBrand").Rows.Count > 0 Then
            With dsBrand.Tables("CigarBrand").Rows(0)
                .Item("CigarBrand") = TextBox1.Text
                .Item("CigarBrandNote") = TextBox2.Text
                ' The command builder derives the UPDATE command from the adapter's SELECT, so
                ' Update can write the changed row.
                Dim sqlUpd As New OleDbCommandBuilder(sqlBrand)
                sqlBrand.Update(dsBrand, "CigarBrand")
            End With
        End If
        dsBrand.Dispose()
        dsBrand = Nothing
        sqlBrand.Dispose()
        sqlBrand = Nothing
    End Sub

    Private Sub ClearFields()
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Saves the current edits, inserts a row named "???" and rebuilds both lists. A failing
        ' step is skipped and the remaining steps still run.
        On Error Resume Next
        UpdateBrand()
        ClearFields()
        strSql = "SELECT * FROM CigarBrand"
        Dim sqlNew As OleDbDataAdapter
        Dim dsNew As DataSet
        Dim drNew As DataRow
        dsNew = New DataSet
        sqlNew = New OleDbDataAdapter(strSql, ConCigars)
        sqlNew.Fill(dsNew, "CigarBrand")
        drNew = dsNew.Tables("CigarBrand").NewRow()
        drNew.Item("CigarBrand") = "???"
        dsNew.Tables("CigarBrand").Rows.Add(drNew)
        ' The command builder supplies the INSERT command that Update uses for the added row.
        Dim cmdBuilder As New OleDbCommandBuilder(sqlNew)
        sqlNew.Update(dsNew, "CigarBrand")

        ' The rows are ordered by RecordNo rather than by name, so selecting the last index below
        ' picks the record with the highest RecordNo. Name order returns the next time LoadList1
        ' runs.
        strSql = "SELECT * FROM CigarBrand ORDER BY RecordNo"
        dsNew = New DataSet
        sqlNew = New OleDbDataAdapter(strSql, ConCigars)
        sqlNew.Fill(dsNew, "CigarBrand")

        List1.Items.Clear()
        List1_1.Items.Clear()
        For i As Integer = 0 To dsNew.Tables("CigarBrand").Rows.Count - 1
            List1.Items.Add(dsNew.Tables("CigarBrand").Rows(i).Item("CigarBrand").ToString)
            List1_1.Items.Add(CLng(dsNew.Tables("CigarBrand").Rows(i).Item("RecordNo")))
        Next i
        List1.SelectedIndex = List1.Items.Count - 1
        TextBox1.Text = "???"
        TextBox1.Focus()
    End Sub
End Class
