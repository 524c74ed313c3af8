' Provides a form for listing, editing, adding and deleting cigar groups, with captions read from
' a language database and colours from a setup table when it loads. List1 shows group names and
' List1_1 holds their RecordNo values in the same order, so equal indexes refer to the same
' record. Changing the selection, closing the form or pressing New first saves the text boxes
' through UpdateGroup into the record List1_1 still points at. Only then does the selection move
' and SelectGroup load the new record. The strSql field is overwritten by every method before use.
Imports System.Data.OleDb
Public Class frmCigarGroup
    Dim strSql As String
    ''' <summary>
    ''' Filled by SelectGroup and read by List1_SelectedIndexChanged; LoadList1, UpdateGroup and
    ''' btnNew_Click declare locals of the same name and leave this field untouched.
    ''' </summary>
    Dim dsCigarGroup As DataSet
    Dim dsLanguage As DataSet
#Region " Window colors "
    Private Sub ShowColors()
        'Get Color selections from Table FormSetUp
        strSql = "SELECT * FROM FormSetUp"
        Dim dadColors As New OleDbDataAdapter(strSql, ConCigars)

        Dim dsColors As DataSet = New DataSet
        dadColors.Fill(dsColors, "FormSetUp")

        ' With no FormSetUp row the form keeps its designer colours.
        If dsColors.Tables("FormSetUp").Rows.Count > 0 Then
            Dim mRow As DataRow = dsColors.Tables("FormSetUp").Rows(0)
            'Select Background Color of Windows
            Dim frmbackcolor As String = mRow.Item("FormBackColor").ToString

            'Select Fore Color of Windows
            Dim frmforecolor As String = mRow.Item("FormTextForeColor").ToString
            Me.BackColor = SelectColors(frmbackcolor)
            Me.Label1.ForeColor = SelectColors(frmforecolor)
            Me.Label2.ForeColor = SelectColors(frmforecolor)
            Me.Frame1.ForeColor = SelectColors(mRow.Item("FrameForegroundColor").ToString)
            Me.Frame1.BackColor = SelectColors(mRow.Item("FrameBackgroundColor").ToString)
            Me.Frame2.ForeColor = SelectColors(mRow.Item("FrameForegroundColor").ToString)
            Me.Frame2.BackColor = SelectColors(mRow.Item("FrameBackgroundColor").ToString)
            mRow = Nothing
            dsColors.Dispose()
            dsColors = Nothing
            dadColors.Dispose()
            dadColors = Nothing
        End If
    End Sub
#End Region
#Region "Read Text"
    Private Sub ReadText()
        strSql = "SELECT * FROM frmCigarGroup WHERE CStr(MyLanguage) = ?"
        Dim dadLanguage As New OleDbDataAdapter(strSql, ConLanguage)
        ' Appending "" turns a Nothing m_FileExt into an empty string so the parameter always has
        ' a value.
        dadLanguage.SelectCommand.Parameters.AddWithValue("?", m_FileExt & "")
        dsLanguage = New DataSet
        dadLanguage.Fill(dsLanguage, "Language")

        ' When no row matches the current language, the English row is used instead; if that is
        ' also absent, Rows(0) throws and frmCigarGroup_Load shows the message and closes the
        ' form.
        If dsLanguage.Tables("Language").Rows.Count <= 0 Then
            strSql = "SELECT * FROM frmCigarGroup WHERE CStr(MyLanguage) ="
            strSql = strSql & Chr(34) & "English" & Chr(34)
            dadLanguage = New OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage = New DataSet
            dadLanguage.Fill(dsLanguage, "Language")
        End If

        Dim drLanguage As DataRow = dsLanguage.Tables("Language").Rows(0)
        Me.Text = drLanguage.Item("Form").ToString
        Me.Label1.Text = drLanguage.Item("Label1").ToString
        Me.Label2.Text = drLanguage.Item("Label2").ToString
        Me.Frame1.Text = drLanguage.Item("Frame1").ToString
        drLanguage = Nothing
    End Sub
#End Region
    ''' <summary>
    ''' Both lists are filled row by row from the same query, sorted by group name, which keeps
    ''' index i of List1 aligned with the RecordNo at index i of List1_1.
    ''' </summary>
    Private Sub LoadList1()
        On Error Resume Next
        List1.Items.Clear()
        List1_1.Items.Clear()

        strSql = "SELECT * FROM CigarGroup ORDER BY CigarGroup"
        Dim dadCigarGroup As New OleDbDataAdapter(strSql, ConCigars)
        Dim dsCigarGroup As New DataSet
        dadCigarGroup.Fill(dsCigarGroup, "CigarGroup")

        For i As Integer = 0 To dsCigarGroup.Tables("CigarGroup").Rows.Count - 1
            List1.Items.Add(dsCigarGroup.Tables("CigarGroup").Rows(i).Item("CigarGroup").ToString())
            List1_1.Items.Add(CLng(dsCigarGroup.Tables("CigarGroup").Rows(i).Item("RecordNo")))
        Next
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim intAnswer As Integer
        ' The group is taken before asking: closing the question activates the form again, which
        ' reloads the list and selects the first group.
        Dim lngRecordNo As Long = CLng(List1_1.SelectedItem)
        intAnswer = MessageBox.Show("Do you really want to delete this Cigar Group ?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        ' Only Yes deletes; No and Cancel still reload the list and reselect the first group.
        If intAnswer = DialogResult.Yes Then
            strSql = "DELETE * from CigarGroup WHERE CLng(RecordNo) = '" & CStr(lngRecordNo) & "'"
            Dim comCigarGroup As New OleDbCommand(strSql, ConCigars)
            comCigarGroup.ExecuteNonQuery()
        End If
        LoadList1()
        If List1.Items.Count > 0 Then List1.SelectedIndex = 0
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        With frmHelp
            ' The form name is placed in frmHelp's Label1 before frmHelp is shown.
            .Label1.Text = "frmCigarGroup"
            frmHelp.Show()
        End With
    End Sub

    ''' <summary>
    ''' Activated runs every time the form regains focus, so the list is rebuilt each time. Setting
    ''' index 0 fires List1_SelectedIndexChanged; on an empty list the out-of-range error is
    ''' suppressed.
    ''' </summary>
    Private Sub frmCigarGroup_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        LoadList1()
        List1.SelectedIndex = 0
    End Sub

    Private Sub frmCigarGroup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Writes the text boxes back to the selected group before the form closes.
        UpdateGroup()
    End Sub

    Private Sub frmCigarGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ReadText()
            ShowColors()
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation + vbOKOnly, "")
            Me.Close()
        End Try
    End Sub
    Private Sub UpdateGroup()
        ' An empty name is never saved, so blanking TextBox1 also discards any change to the note.
        If Len(TextBox1.Text) = 0 Then Exit Sub
        strSql = "SELECT * FROM CigarGroup WHERE CLng(RecordNo) ="
        ' The number is wrapped in double quotes, so RecordNo 7 gives the condition CLng(RecordNo)
        ' ="7".
        strSql = strSql & Chr(34) & CStr(CLng(List1_1.SelectedItem)) & Chr(34)
        Dim dsCigarGroup As New DataSet
        Dim dadCigarGroup As New OleDbDataAdapter(strSql, ConCigars)
        dadCigarGroup.Fill(dsCigarGroup, "CigarGroup")

        If dsCigarGroup.Tables("CigarGroup").Rows.Count > 0 Then
            Dim drGroup As DataRow = dsCigarGroup.Tables("CigarGroup").Rows(0)
            drGroup.Item("CigarGroup") = TextBox1.Text
            drGroup.Item("CigarGroupNote") = TextBox2.Text
            ' The builder derives the UPDATE command from the adapter's SELECT and must exist
            ' before Update is called.
            Dim cmdBuilder As New OleDbCommandBuilder(dadCigarGroup)
            dadCigarGroup.Update(dsCigarGroup, "CigarGroup")
            drGroup = Nothing
        End If
    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        On Error Resume Next
        UpdateGroup()
        TextBox1.Text = ""
        TextBox2.Text = ""
        ' List1_1 is moved only after UpdateGroup, so the save above goes to the previously
        ' selected record and not to the new one.
        List1_1.SelectedIndex = List1.SelectedIndex

        ' On success SelectGroup leaves the chosen row in the dsCigarGroup field, which the next
        ' two lines read.
        If SelectGroup() Then
            TextBox1.Text = dsCigarGroup.Tables("CigarGroup").Rows(0).Item("CigarGroup").ToString
            TextBox2.Text = dsCigarGroup.Tables("CigarGroup").Rows(0).Item("CigarGroupNote").ToString & ""
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a row with the selected RecordNo exists; any exception returns False.
    ''' </summary>
    Private Function SelectGroup() As Boolean
        Try
            strSql = "SELECT * FROM CigarGroup WHERE CLng(RecordNo) ="
            strSql = strSql & Chr(34) & CStr(CLng(List1_1.SelectedItem)) & Chr(34)
            dsCigarGroup = New DataSet
            Dim dadCigarGroup As New OleDbDataAdapter(strSql, ConCigars)
            dadCigarGroup.Fill(dsCigarGroup, "CigarGroup")

            If dsCigarGroup.Tables("CigarGroup").Rows.Count > 0 Then
                SelectGroup = True
            Else
                SelectGroup = False
            End If
        Catch : SelectGroup = False
        End Try
    End Function

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The current group is saved before the boxes are cleared, so the clearing does not lose
        ' edits.
        UpdateGroup()
        TextBox1.Text = ""
        TextBox2.Text = ""
        Dim drNew As DataRow
        strSql = "SELECT * FROM CigarGroup"
        Dim dsCigarGroup As New DataSet
        Dim dadCigarGroup As New OleDbDataAdapter(strSql, ConCigars)
        dadCigarGroup.Fill(dsCigarGroup, "CigarGroup")
        ' The table is filled so NewRow gets the table's columns; only CigarGroup is set, to the
        ' placeholder "???".
        drNew = dsCigarGroup.Tables("CigarGroup").NewRow()
        drNew.Item("CigarGroup") = "???"
        dsCigarGroup.Tables("CigarGroup").Rows.Add(drNew)

        Dim cmdBuilder As New OleDbCommandBuilder(dadCigarGroup)
        dadCigarGroup.Update(dsCigarGroup, "CigarGroup")

        ' Unlike LoadList1, this reload sorts by RecordNo, so the last entry is the new row when
        ' its RecordNo is the highest.
        strSql = "SELECT * FROM CigarGroup ORDER BY RecordNo"
        dsCigarGroup = New DataSet
        dadCigarGroup = New OleDbDataAdapter(strSql, ConCigars)
        dadCigarGroup.Fill(dsCigarGroup, "CigarGroup")
        List1.Items.Clear()
        List1_1.Items.Clear()

        For i As Integer = 0 To dsCigarGroup.Tables("CigarGroup").Rows.Count - 1
            List1.Items.Add(dsCigarGroup.Tables("CigarGroup").Rows(i).Item("CigarGroup").ToString())
            List1_1.Items.Add(CLng(dsCigarGroup.Tables("CigarGroup").Rows(i).Item("RecordNo")))
        Next
        ' This fires List1_SelectedIndexChanged; UpdateGroup exits because TextBox1 was cleared,
        ' and the new row is then loaded into the boxes.
        List1.SelectedIndex = List1.Items.Count - 1
        TextBox1.Text = "???"
        TextBox1.Focus()
    End Sub
End Class
