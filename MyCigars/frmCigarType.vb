' Edits cigar types in a form with two parallel list boxes, where List1 holds each type's name and
' List1_1 its RecordNo at the same index. Each time the form is activated, both lists are reloaded
' from the CigarType table and the first entry is selected. When the selection changes, the text
' boxes are first saved to the previously selected record, and then the newly selected record is
' loaded into them. Caption and label texts come from the language table for m_FileExt, falling
' back to English, and colors come from the first FormSetUp row.
Imports System.Data.OleDb

Public Class frmCigarType
    Dim strSql As String
    ''' <summary>
    ''' Holds the single row fetched by SelectType, and ShowType reads from it, so SelectType must
    ''' succeed before ShowType runs.
    ''' </summary>
    Dim dsCigarType As DataSet
    Dim dsLanguage As DataSet

    ''' <summary>
    ''' Does nothing if FormSetUp has no rows, and the adapter and dataset are only disposed inside
    ''' that branch.
    ''' </summary>
    Private Sub ShowColors()
        strSql = "SELECT * FROM FormSetUp"
        Dim da As New OleDbDataAdapter(strSql, ConCigars)
        Dim ds As New DataSet
        da.Fill(ds, "FormSetUp")
        If ds.Tables("FormSetUp").Rows.Count > 0 Then
            With ds.Tables("FormSetUp").Rows(0)
                Dim cBack As String = .Item("FormBackColor").ToString
                Dim cFore As String = .Item("FormTextForeColor").ToString
                Me.BackColor = SelectColors(cBack)
                Label1.ForeColor = SelectColors(cFore)
                Label2.ForeColor = SelectColors(cFore)
                Frame1.ForeColor = SelectColors(.Item("FrameForegroundColor").ToString)
                Frame1.BackColor = SelectColors(.Item("FrameBackgroundColor").ToString)
                Frame2.ForeColor = SelectColors(.Item("FrameForegroundColor").ToString)
                Frame2.BackColor = SelectColors(.Item("FrameBackgroundColor").ToString)
            End With
            ds.Dispose()
            ds = Nothing
            da.Dispose()
            da = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Appending an empty string turns a Nothing extension into an empty string for the parameter.
    ''' If English has no row either, reading Rows(0) throws, and the Load handler then closes the
    ''' form.
    ''' </summary>
    Private Sub ReadText()

        strSql = "SELECT * FROM frmCigarType WHERE CStr(MyLanguage) ="
        strSql = strSql & "?"
        Dim da As New OleDbDataAdapter(strSql, ConLanguage)
        da.SelectCommand.Parameters.AddWithValue("@MyLanguage", m_FileExt & "")
        dsLanguage = New DataSet
        da.Fill(dsLanguage, "Language")
        If dsLanguage.Tables("Language").Rows.Count = 0 Then
            strSql = "SELECT * FROM frmCigarType WHERE CStr(MyLanguage) ="
            strSql = strSql & "'" & "English" & "'"
            da = New OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage = New DataSet
            da.Fill(dsLanguage, "Language")
        End If

        With dsLanguage.Tables("Language").Rows(0)
            Me.Text = .Item("Form").ToString
            Label1.Text = .Item("Label1").ToString
            Label2.Text = .Item("Label2").ToString
            Frame1.Text = .Item("Frame1").ToString
        End With

    End Sub

    ''' <summary>
    ''' Both lists are filled in the same loop and sorted by name, so index N in List1 and List1_1
    ''' refers to the same record.
    ''' </summary>
    Private Sub LoadList1()
        List1.Items.Clear()
        List1_1.Items.Clear()
        strSql = "SELECT * FROM CigarType ORDER BY CigarType"
        Dim da As OleDbDataAdapter
        Dim ds As New DataSet
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "CigarType")
        If ds.Tables("CigarType").Rows.Count > 0 Then
            For N = 0 To ds.Tables("CigarType").Rows.Count - 1
                List1.Items.Add(ds.Tables("CigarType").Rows(N).Item("CigarType").ToString)
                List1_1.Items.Add(CLng(ds.Tables("CigarType").Rows(N).Item("RecordNo")))
            Next
        End If

    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The type is taken before asking: closing the question activates the form again, which
        ' reloads the list and selects the first type.
        Dim lngRecordNo As Long = CLng(List1_1.SelectedItem)
        Dim ret As Integer = MessageBox.Show("Do you really want to delete this Cigar Type ?", Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        ' Only Yes deletes. The list is reloaded even on No or Cancel.
        If ret = DialogResult.Yes Then
            strSql = "DELETE * from CigarType WHERE CLng(RecordNo) = '" & lngRecordNo & "'"
            Dim cmm As New OleDbCommand(strSql, ConCigars)
            cmm.ExecuteNonQuery()
        End If
        ' The list is rebuilt so a deleted record disappears from both lists and indexes stay
        ' paired.
        LoadList1()
        If List1.Items.Count > 0 Then List1.SelectedIndex = 0
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The help form receives this form's name through its Label1 before it is shown.
        frmHelp.Label1.Text = "frmCigarType"
        frmHelp.Show()
    End Sub

    Private Sub frmCigarType_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        LoadList1()
        If List1.Items.Count > 0 Then List1.SelectedIndex = 0
    End Sub

    Private Sub frmCigarType_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing saves any edit to the selected type, just as changing the selection does.
        UpdateType()
    End Sub


    ''' <summary>
    ''' Writes TextBox1 and TextBox2 back to the record selected in List1_1. An empty name skips
    ''' saving entirely, which also covers the boxes right after they are cleared.
    ''' </summary>
    Private Sub UpdateType()
        If Len(TextBox1.Text) = 0 Then Exit Sub
        strSql = "SELECT * FROM CigarType WHERE CLng(RecordNo) ="
        strSql = strSql & """" & CLng(List1_1.SelectedItem) & """"
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "CigarType")
        If ds.Tables("CigarType").Rows.Count > 0 Then
            With ds.Tables("CigarType").Rows(0)
                .Item("CigarType") = TextBox1.Text
                .Item("CigarTypeNote") = TextBox2.Text
            End With
            ' The command builder derives an UPDATE command from the adapter's SELECT, and
            ' da.Update uses it to write the changed row.
            Dim cmd As New OleDbCommandBuilder(da)
            da.Update(ds, "CigarType")
        End If
        ds.Dispose()
        ds = Nothing
        da.Dispose()
        da = Nothing
    End Sub


    ''' <summary>
    ''' Any failure while loading texts or colors shows the message and closes the form.
    ''' </summary>
    Private Sub frmCigarType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ReadText()
            ShowColors()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Me.Close()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' UpdateType must run before List1_1 is moved, so it saves under the old record number.
    ''' Clearing the boxes keeps stale text from showing if SelectType finds no row.
    ''' </summary>
    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        UpdateType()
        TextBox1.Text = ""
        TextBox2.Text = ""
        List1_1.SelectedIndex = List1.SelectedIndex
        If SelectType() Then
            ShowType()
        End If
    End Sub

    Private Sub ShowType()
        With dsCigarType.Tables("CigarType").Rows(0)
            TextBox1.Text = .Item("CigarType").ToString & ""
            TextBox2.Text = .Item("CigarTypeNote").ToString & ""
        End With
    End Sub

    ''' <summary>
    ''' Returns False when no row matches or when the query throws, so callers never reach ShowType
    ''' without a row.
    ''' </summary>
    Private Function SelectType() As Boolean
        Try
            strSql = "SELECT * FROM CigarType WHERE CLng(RecordNo) ="
            strSql = strSql & """" & CLng(List1_1.SelectedItem) & """"
            dsCigarType = New DataSet
            Dim da As New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(dsCigarType, "CigarType")
            If dsCigarType.Tables("CigarType").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Saves the current edit, inserts a row named "???" and reloads the lists ordered by RecordNo
    ''' instead of by name. The last entry is then selected and its name box is focused for typing.
    ''' The next activation re-sorts the list by name.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        UpdateType()
        strSql = "SELECT * FROM CigarType"
        Dim da As OleDbDataAdapter
        Dim dr As DataRow
        Dim ds As New DataSet
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "CigarType")
        dr = ds.Tables("CigarType").NewRow
        dr("CigarType") = "???"
        ds.Tables("CigarType").Rows.Add(dr)
        Dim cmd As New OleDbCommandBuilder(da)
        da.Update(ds, "CigarType")
        strSql = "SELECT * FROM CigarType ORDER BY RecordNo"
        ds = New DataSet
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "CigarType")
        List1.Items.Clear()
        List1_1.Items.Clear()
        For N = 0 To ds.Tables("CigarType").Rows.Count - 1
            List1.Items.Add(ds.Tables("CigarType").Rows(N).Item("CigarType").ToString)
            List1_1.Items.Add(CLng(ds.Tables("CigarType").Rows(N).Item("RecordNo")))
        Next
        ' Setting the index raises SelectedIndexChanged, which loads the selected record into the
        ' boxes.
        List1.SelectedIndex = List1.Items.Count - 1
        TextBox1.Text = "???"
        TextBox1.Focus()
    End Sub
End Class
