' Lets the user browse, add, edit and delete cigar tips and tip categories kept in the ConCigars
' database, with each list narrowed to one language. Loading reads the screen captions from
' ConLanguage, applies colours from FormSetUp, then Me_Activate fills the language combos, the
' categories and the lists. The text boxes hold the edits for the record selected in List1_1 or
' List2_1. UpdateTip and UpdateCategory write those edits back before the selection moves, before
' a new row is added, and when the form closes. A click moves from a visible list to its hidden
' partner, then to a query by RecordNo or RecordNumber, then into the text boxes.
Imports System.Data.OleDb

''' <summary>
''' Screen for browsing and editing cigar tips and tip categories by language. Each visible list or
''' combo has a hidden list filled in the same loop, so index N of one always matches index N of the
''' other. List1_1 holds RecordNo for List1, List2_1 holds RecordNumber for List2, lstCategory0
''' holds RecordNumber for cboCategory0, and lstCategory1 holds RecordNumber for cboCategory1. Any
''' change that adds or removes an item in one list of a pair must do the same in the other.
''' </summary>
Public Class frmCigarTips

    Private boolNewRecord As Boolean
    ''' <summary>
    ''' Shared scratch text for SQL; every method that queries assigns it afresh before use, so
    ''' nothing depends on the value left by an earlier call.
    ''' </summary>
    Private strSql As String
    Private boolFirst As Boolean

    ''' <summary>
    ''' Holds only the single tip row fetched by SelectTip, rebuilt on each call; ShowTip and
    ''' SelectTipCountry read it.
    ''' </summary>
    Private dsCigarTips As DataSet
    ''' <summary>
    ''' Replaced by SelectAllCategory with every category of one language, and by SelectCategory
    ''' with just one row, so its content depends on which ran last: LoadList2 and LoadCategory
    ''' expect the full set, ShowCategory reads row 0.
    ''' </summary>
    Private dsCigarTipsCategory As DataSet
    Private dsCountry As DataSet
    ''' <summary>
    ''' Filled by LoadCountry; row 0's LanguageScreen picks the starting language.
    ''' </summary>
    Private dsMyRec As DataSet
    ''' <summary>
    ''' Caption row read by ReadText; btnMail reuses its label texts as headings in the mail body.
    ''' </summary>
    Private dsLanguage As DataSet


    ''' <summary>
    ''' Hands this form's name to the default frmHelp instance through its Label1 before showing it.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        With frmHelp
            .Label1.Text = "frmCigarTips"
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' Only Yes deletes; No and Cancel skip the delete but still reread the list. The key comes
    ''' from List2_1, so the row removed is the one paired with the List2 selection. Tips whose
    ''' CategoryNo points at the deleted record are left untouched by this handler.
    ''' </summary>
    Private Sub btnDeleteCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCategory.Click

        Dim Result As Integer = MessageBox.Show("Do you really want to delete this Cigar Tips Category ?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If Result = vbYes Then
            strSql = "DELETE * from CigarTipsCategory "
            strSql = strSql & "WHERE CLng(RecordNumber) = " & "'" & CLng(List2_1.SelectedItem) & "'"
            Dim com1 As New OleDbCommand(strSql, ConCigars)
            com1.ExecuteNonQuery()
        End If

        ' Reread and relist, as a change of language does; the old dataset still held the deleted row.
        Call cboLanguage2_SelectedIndexChanged(sender, e)


    End Sub

    ''' <summary>
    ''' Replaces dsCigarTipsCategory with all categories of the given combo's language, ordered by
    ''' RecordNumber, passing the language as a parameter. On failure the error text is shown and
    ''' the new DataSet may lack the table, which LoadList2's Try and LoadCategory's On Error
    ''' absorb.
    ''' </summary>
    Private Sub SelectAllCategory(ByVal cboLanguage As ComboBox)
        'Fill the DataSet.
        Try
            strSql = "SELECT * FROM CigarTipsCategory WHERE CStr(Language) = ?"
            strSql = strSql & " ORDER BY RecordNumber"

            dsCigarTipsCategory = New DataSet
            Dim adapter1 As New OleDbDataAdapter(strSql, ConCigars)
            adapter1.SelectCommand.Parameters.AddWithValue("?", cboLanguage.Text)
            adapter1.Fill(dsCigarTipsCategory, "CigarTipsCategory")
        Catch
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the List2/List2_1 pair from dsCigarTipsCategory, keeping rows whose trimmed
    ''' Language equals cboLanguage2. That filter keeps List2 to cboLanguage2's language even when
    ''' the dataset was filled for cboLanguage0, as in Me_Activate. Returns False on any exception,
    ''' for example a missing table.
    ''' </summary>
    Private Function LoadList2() As Boolean
        List2.Items.Clear()
        List2_1.Items.Clear()
        Try
            For x = 0 To dsCigarTipsCategory.Tables("CigarTipsCategory").Rows.Count - 1
                If Trim(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("Language").ToString) = Trim(cboLanguage2.Text) Then
                    List2.Items.Add(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("CategoryText").ToString)
                    List2_1.Items.Add(CLng(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("RecordNumber")))
                End If
            Next x
            LoadList2 = True
        Catch
            LoadList2 = False
        End Try
    End Function

    ''' <summary>
    ''' Appends to the List2/List2_1 pair rather than replacing it, so calling it on a filled list
    ''' repeats every entry; it has no Try, so errors reach the caller.
    ''' </summary>
    Private Sub LoadCigarTipsCategory()
        For x = 0 To dsCigarTipsCategory.Tables("CigarTipsCategory").Rows.Count - 1
            If Trim(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("Language").ToString) = Trim(cboLanguage2.Text) Then
                List2.Items.Add(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("CategoryText").ToString)
                List2_1.Items.Add(CLng(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("RecordNumber")))
            End If
        Next x
    End Sub

    ''' <summary>
    ''' Saves pending category edits first, because the list is rebuilt below and List2_1 loses its
    ''' selection. The new row gets "???" as its text. RecordNumber is left unset, and the last item
    ''' of the list ordered by RecordNumber is selected afterwards, so the code counts on the new
    ''' row getting the highest number.
    ''' </summary>
    Private Sub btnNewCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCategory.Click
        Call UpdateCategory()
        ' The whole table is read only to give NewRow its schema and the command builder a SELECT
        ' to derive an INSERT from.
        strSql = "SELECT * FROM CigarTipsCategory"

        'Fill the DataSet.

        Dim objDataSet As New DataSet
        Dim objDataAdaptor As New OleDbDataAdapter(strSql, ConCigars)
        objDataAdaptor.Fill(objDataSet, "CigarTipsCategory")

        Dim objNewRow As DataRow
        objNewRow = objDataSet.Tables("CigarTipsCategory").NewRow()
        objNewRow("Language") = Trim(cboLanguage2.Text)
        objNewRow("CategoryText") = "???"

        objDataSet.Tables("CigarTipsCategory").Rows.Add(objNewRow)

        ' The builder must exist before Update; it supplies the INSERT for the added row, and
        ' Update would raise without one.
        Dim objCommand As OleDbCommandBuilder = New OleDbCommandBuilder(objDataAdaptor)

        objDataAdaptor.Update(objDataSet, "CigarTipsCategory")

        '**** Empty the list

        strSql = "SELECT * FROM CigarTipsCategory ORDER BY RecordNumber"

        'Fill the DataSet.

        objDataSet = New DataSet
        objDataAdaptor = New OleDbDataAdapter(strSql, ConCigars)
        objDataAdaptor.Fill(objDataSet, "CigarTipsCategory")

        List2.Items.Clear()
        List2_1.Items.Clear()

        ' Same language filter as LoadList2, but over the freshly reread table, so the new row is
        ' included.
        For x = 0 To objDataSet.Tables("CigarTipsCategory").Rows.Count - 1
            If Trim(objDataSet.Tables("CigarTipsCategory").Rows(x).Item("Language").ToString) = Trim(cboLanguage2.Text) Then
                List2.Items.Add(objDataSet.Tables("CigarTipsCategory").Rows(x).Item("CategoryText").ToString)
                List2_1.Items.Add(CLng(objDataSet.Tables("CigarTipsCategory").Rows(x).Item("RecordNumber")))
            End If
        Next x
        ' Selecting the last item raises List2_SelectedIndexChanged, which loads the new row into
        ' TextBox4 and TextBox5. Its UpdateCategory finds no row because List2_1 was just cleared.
        List2.SelectedIndex = List2.Items.Count - 1
        TextBox4.Text = "???"
        TextBox4.Focus()

    End Sub

    ''' <summary>
    ''' Keeps tips in the cboLanguage0 language whose CategoryNo is non-zero and equals the
    ''' RecordNumber of the first loaded category row. Returns False on any error, including when no
    ''' category row exists.
    ''' </summary>
    Private Function SelectTipCountry() As Boolean

        'Polulate the Listboxes.
        Try
            List1.Items.Clear()
            List1_1.Items.Clear()
            For x = 0 To dsCigarTips.Tables("CigarTips").Rows.Count - 1
                If dsCigarTips.Tables("CigarTips").Rows(x).Item("Language").ToString = cboLanguage0.Text Then
                    If Not CLng(dsCigarTips.Tables("CigarTips").Rows(x).Item("CategoryNo")) = 0 Then
                        ' Row 0 is the List2 category after SelectCategory, but the lowest
                        ' RecordNumber of the language after SelectAllCategory. Since dsCigarTips
                        ' holds one tip, at most one entry can result.
                        If CLng(dsCigarTips.Tables("CigarTips").Rows(x).Item("CategoryNo")) = CLng(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(0).Item("RecordNumber")) Then
                            List1.Items.Add(dsCigarTips.Tables("CigarTips").Rows(x).Item("TipsName").ToString)
                            List1_1.Items.Add(CLng(dsCigarTips.Tables("CigarTips").Rows(x).Item("RecordNo")))
                        End If
                    End If
                End If
            Next x
            SelectTipCountry = True
        Catch
            SelectTipCountry = False
        End Try
    End Function

    ''' <summary>
    ''' Raises when dsCigarTipsCategory has no rows; its caller's On Error Resume Next then leaves
    ''' both boxes empty.
    ''' </summary>
    Private Sub ShowCategory()

        Dim dr As DataRow = dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(0)
        TextBox4.Text = dr.Item("CategoryText").ToString + ""
        TextBox5.Text = dr.Item("CategoryDes").ToString + ""
        dr = Nothing

    End Sub

    ''' <summary>
    ''' Overwrites the full category set with the single row for List2_1's selection. A later
    ''' LoadList2 or LoadCategory without SelectAllCategory would therefore list only that category.
    ''' Returns True only when the row exists.
    ''' </summary>
    Private Function SelectCategory() As Boolean

        Try
            strSql = "SELECT * FROM CigarTipsCategory WHERE CLng(RecordNumber) ="
            strSql = strSql & Chr(34) & CLng(List2_1.SelectedItem) & Chr(34)

            dsCigarTipsCategory = New DataSet
            Dim adapter1 As New OleDbDataAdapter(strSql, ConCigars)
            adapter1.Fill(dsCigarTipsCategory, "CigarTipsCategory")

            If dsCigarTipsCategory.Tables("CigarTipsCategory").Rows.Count > 0 Then
                SelectCategory = True
            Else
                SelectCategory = False
            End If
        Catch
            SelectCategory = False
        End Try
    End Function

    ''' <summary>
    ''' Fills both category combos and their hidden lists from the same rows. The tip's category
    ''' picker (cboCategory1) therefore offers exactly the choices of the list filter
    ''' (cboCategory0), and an index taken from either combo fits both hidden lists. The rows are
    ''' limited to cboLanguage0's language.
    ''' </summary>
    Private Sub LoadCategory()
        '***** Loads the combobox and the list with the Categories numbers

        On Error Resume Next

        cboCategory0.Items.Clear()
        lstCategory0.Items.Clear()
        cboCategory1.Items.Clear()
        lstCategory1.Items.Clear()
        For x = 0 To dsCigarTipsCategory.Tables("CigarTipsCategory").Rows.Count - 1
            If Trim(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("Language").ToString) = Trim(cboLanguage0.Text) Then
                cboCategory0.Items.Add(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("CategoryText").ToString)
                lstCategory0.Items.Add(CLng(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("RecordNumber")))
                cboCategory1.Items.Add(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("CategoryText").ToString)
                lstCategory1.Items.Add(CLng(dsCigarTipsCategory.Tables("CigarTipsCategory").Rows(x).Item("RecordNumber")))
            End If
        Next x

    End Sub

    ''' <summary>
    ''' Styles the form from the first FormSetUp row, passing its stored colour values through
    ''' SelectColors. With no row, the designer colours stay.
    ''' </summary>
    Private Sub ShowColors()
        strSql = "SELECT * FROM FormSetUp"
        Dim adapter1 As New OleDbDataAdapter(strSql, ConCigars)
        Dim dsFormSetUp As New DataSet
        adapter1.Fill(dsFormSetUp, "FormSetUp")
        If dsFormSetUp.Tables("FormSetUp").Rows.Count > 0 Then
            Dim dr As DataRow
            Dim BackColour, TextColour As String
            dr = dsFormSetUp.Tables("FormSetUp").Rows(0)
            BackColour = dr.Item("FormBackColor").ToString
            TextColour = dr.Item("FormTextForeColor").ToString
            Me.BackColor = SelectColors(BackColour)
            TabPage1.BackColor = SelectColors(BackColour)
            TabPage2.BackColor = SelectColors(BackColour)

            Label1.ForeColor = SelectColors(TextColour)
            Label2.ForeColor = SelectColors(TextColour)
            Label3.ForeColor = SelectColors(TextColour)
            Label4.ForeColor = SelectColors(TextColour)
            Label5.ForeColor = SelectColors(TextColour)
            Label6.ForeColor = SelectColors(TextColour)
            Label7.ForeColor = SelectColors(TextColour)

            Frame1.ForeColor = SelectColors(dr.Item("FrameForegroundColor").ToString)
            Frame1.BackColor = SelectColors(dr.Item("FrameBackgroundColor").ToString)
            Frame2.ForeColor = SelectColors(dr.Item("FrameForegroundColor").ToString)
            Frame2.BackColor = SelectColors(dr.Item("FrameBackgroundColor").ToString)
            Frame3.ForeColor = SelectColors(dr.Item("FrameForegroundColor").ToString)
            Frame3.BackColor = SelectColors(dr.Item("FrameBackgroundColor").ToString)
            Frame4.ForeColor = SelectColors(dr.Item("FrameForegroundColor").ToString)
            Frame4.BackColor = SelectColors(dr.Item("FrameBackgroundColor").ToString)
            Frame5.ForeColor = SelectColors(dr.Item("FrameForegroundColor").ToString)
            Frame5.BackColor = SelectColors(dr.Item("FrameBackgroundColor").ToString)
            Frame6.ForeColor = SelectColors(dr.Item("FrameForegroundColor").ToString)
            Frame6.BackColor = SelectColors(dr.Item("FrameBackgroundColor").ToString)

            dr = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Looks up the caption row whose MyLanguage equals mCigar.m_FileExt and falls back to the
    ''' "English" row when none matches. If neither exists, Rows(0) raises and the Load handler
    ''' closes the form.
    ''' </summary>
    Private Sub ReadText()
        strSql = "SELECT * FROM frmCigarTips WHERE CStr(MyLanguage) = ?"
        Dim adapter1 As New OleDbDataAdapter(strSql, ConLanguage)
        adapter1.SelectCommand.Parameters.AddWithValue("?", mCigar.m_FileExt & "")

        dsLanguage = New DataSet
        adapter1.Fill(dsLanguage, "Language")
        ' An empty Then means a match was found and the first result is kept.
        If dsLanguage.Tables("Language").Rows.Count > 0 Then
        Else
            strSql = "SELECT * FROM frmCigarTips WHERE CStr(MyLanguage) ="
            strSql = strSql & Chr(34) & "English" & Chr(34)
            adapter1 = New OleDbDataAdapter(strSql, ConLanguage)

            dsLanguage = New DataSet
            adapter1.Fill(dsLanguage, "Language")
        End If

        ' *********************************************************************
        Dim DR As DataRow
        DR = dsLanguage.Tables("Language").Rows(0)

        Me.Text = DR("Form").ToString
        Label1.Text = DR("Label1").ToString
        Label2.Text = DR("Label2").ToString
        Label3.Text = DR("Label3").ToString
        Label4.Text = DR("Label4").ToString
        Label5.Text = DR("Label5").ToString
        Label6.Text = DR("Label6").ToString
        Label7.Text = DR("Label7").ToString

        Frame1.Text = DR("Frame1").ToString
        Frame2.Text = DR("Frame2").ToString
        Frame3.Text = DR("Frame3").ToString
        Frame4.Text = DR("Frame4").ToString
        Frame6.Text = DR("Frame6").ToString

        TabPage1.Text = DR("TabPage1").ToString
        TabPage2.Text = DR("TabPage2").ToString

        DR = Nothing
    End Sub

    ''' <summary>
    ''' Reads the tips whose CategoryNo is the RecordNumber paired with cboCategory0's selection,
    ''' then keeps those in cboLanguage0's language. With nothing selected, CLng(Nothing) gives 0,
    ''' so only tips with CategoryNo 0 would match. On error, both lists stay cleared and False is
    ''' returned.
    ''' </summary>
    Private Function LoadList1() As Boolean
        '***** Load the list with the Cigar Titles
        Try
            List1.Items.Clear()
            List1_1.Items.Clear()

            strSql = "SELECT * FROM CigarTips WHERE CLng(CategoryNo) ="
            strSql = strSql & Chr(34) & CLng(lstCategory0.SelectedItem) & Chr(34)


            'Fill the DataSet.
            Dim DS As New DataSet
            Dim adapter As New OleDbDataAdapter(strSql, ConCigars)
            adapter.Fill(DS, "CigarTips")

            For x = 0 To DS.Tables("CigarTips").Rows.Count - 1
                If DS.Tables("CigarTips").Rows(x).Item("Language").ToString = cboLanguage0.Text Then
                    List1.Items.Add(DS.Tables("CigarTips").Rows(x).Item("TipsName").ToString)
                    List1_1.Items.Add(CLng(DS.Tables("CigarTips").Rows(x).Item("RecordNo")))
                End If
            Next x
            LoadList1 = True
        Catch
            Err.Clear()
            LoadList1 = False
        End Try
    End Function

    ''' <summary>
    ''' Fills all three language combos with each distinct non-empty CountryLanguage. Because the
    ''' rows are sorted, comparing with the previous value drops repeats: English, English, French
    ''' gives English, French. A MyRecord table with no rows makes Rows(0) raise, which the Load
    ''' handler catches.
    ''' </summary>
    Public Sub LoadCountry()
        cboLanguage0.Items.Clear()
        cboLanguage1.Items.Clear()
        cboLanguage2.Items.Clear()

        'Fill the DataSet.

        strSql = "SELECT * FROM Country ORDER BY CountryLanguage;"

        Dim objDataSet As New DataSet
        Dim objDataAdaptor As New OleDbDataAdapter(strSql, ConCigars)
        objDataAdaptor.Fill(objDataSet, "Country")

        Dim Language As String
        Language = ""
        For x = 0 To objDataSet.Tables("Country").Rows.Count - 1
            If objDataSet.Tables("Country").Rows(x).Item("CountryLanguage").ToString <> "" Then
                If Language <> objDataSet.Tables("Country").Rows(x).Item("CountryLanguage").ToString Then
                    cboLanguage0.Items.Add(objDataSet.Tables("Country").Rows(x).Item("CountryLanguage").ToString)
                    cboLanguage1.Items.Add(objDataSet.Tables("Country").Rows(x).Item("CountryLanguage").ToString)
                    cboLanguage2.Items.Add(objDataSet.Tables("Country").Rows(x).Item("CountryLanguage").ToString)
                    Language = objDataSet.Tables("Country").Rows(x).Item("CountryLanguage").ToString
                End If
            End If
        Next x
        dsMyRec = New DataSet
        objDataAdaptor = New OleDbDataAdapter("SELECT * FROM MyRecord", ConCigars)
        objDataAdaptor.Fill(dsMyRec, "MyRecord")
        cboLanguage0.Text = dsMyRec.Tables("MyRecord").Rows(0).Item("LanguageScreen").ToString
    End Sub

    ''' <summary>
    ''' Only Yes deletes, but List1 is reread for the current category in every case.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim Result As Integer = MessageBox.Show("Do you really want to delete this Cigar Tip ?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If Result = vbYes Then
            strSql = "DELETE * from CigarTips "
            strSql = strSql & "WHERE CLng(RecordNo) = " & "'" & CLng(List1_1.SelectedItem) & "'"
            Dim com1 As New OleDbCommand(strSql, ConCigars)
            com1.ExecuteNonQuery()
        End If

        Call LoadList1()
        ' An empty list raises on index 0; On Error Resume Next absorbs it, as in cboLanguage0.
        On Error Resume Next
        ' This raises List1_SelectedIndexChanged. Its UpdateTip finds no row, because List1_1 was
        ' refilled without a selection, so the deleted tip's text still in the boxes is not
        ' written back.
        List1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the mail body from the caption texts as headings: tip name, language, source, then a
    ''' heading and the tip text on separate lines. It needs dsLanguage already filled by ReadText.
    ''' </summary>
    Private Sub btnMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMail.Click
        With frmEmail
            .txtBody.Text = dsLanguage.Tables("Language").Rows(0).Item("Label3").ToString + " " + TextBox1.Text
            .txtBody.Text = .txtBody.Text + vbCrLf + dsLanguage.Tables("Language").Rows(0).Item("Label1").ToString + " " + cboLanguage1.Text
            .txtBody.Text = .txtBody.Text + vbCrLf + dsLanguage.Tables("Language").Rows(0).Item("Label4").ToString + " " + TextBox2.Text
            .txtBody.Text = .txtBody.Text + vbCrLf + dsLanguage.Tables("Language").Rows(0).Item("Label5").ToString
            .txtBody.Text = .txtBody.Text + vbCrLf + TextBox3.Text
            .Show()
        End With

    End Sub

    ''' <summary>
    ''' Saves pending tip edits first, then adds a "???" tip in cboLanguage0's language under the
    ''' category given by txtCatNo and cboCategory1.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Call UpdateTip()
        strSql = "SELECT * FROM CigarTips"

        'Fill the DataSet.

        Dim objDataSet As New DataSet
        Dim objDataAdaptor As New OleDbDataAdapter(strSql, ConCigars)
        objDataAdaptor.Fill(objDataSet, "CigarTips")

        Dim objNewRow As DataRow
        objNewRow = objDataSet.Tables("CigarTips").NewRow()
        objNewRow("Language") = Trim(cboLanguage0.Text)
        ' With no tip loaded the category fields are empty; the new tip goes into the listed category.
        If txtCatNo.Text = "" Then cboCategory1.SelectedIndex = cboCategory0.SelectedIndex
        ' Setting cboCategory1.SelectedIndex just above runs cboCategory1_SelectedIndexChanged,
        ' which puts the matching RecordNumber into txtCatNo: index 2 in cboCategory0 becomes
        ' index 2 in lstCategory1 and that item's number. If cboCategory0 has no selection either,
        ' txtCatNo stays empty and CLng raises.
        objNewRow("CategoryNo") = CLng(txtCatNo.Text)
        objNewRow("CategoryText") = cboCategory1.Text
        objNewRow("TipsName") = "???"

        objDataSet.Tables("CigarTips").Rows.Add(objNewRow)

        Dim objCommand As OleDbCommandBuilder = New OleDbCommandBuilder(objDataAdaptor)

        objDataAdaptor.Update(objDataSet, "CigarTips")

        '**** Empty the list

        strSql = "SELECT * FROM CigarTips ORDER BY RecordNo"

        'Fill the DataSet.

        objDataSet = New DataSet
        objDataAdaptor = New OleDbDataAdapter(strSql, ConCigars)
        objDataAdaptor.Fill(objDataSet, "CigarTips")

        List1.Items.Clear()
        List1_1.Items.Clear()

        ' Unlike LoadList1, this refill filters by language only, so List1 now holds that
        ' language's tips of every category in RecordNo order, with the new tip last.
        For x = 0 To objDataSet.Tables("CigarTips").Rows.Count - 1
            If objDataSet.Tables("CigarTips").Rows(x).Item("Language").ToString = cboLanguage0.Text Then
                List1.Items.Add(objDataSet.Tables("CigarTips").Rows(x).Item("TipsName").ToString)
                List1_1.Items.Add(CLng(objDataSet.Tables("CigarTips").Rows(x).Item("RecordNo")))
            End If
        Next x
        ' Raises List1_SelectedIndexChanged, which loads the new tip into the fields before
        ' TextBox1 takes focus.
        List1.SelectedIndex = List1.Items.Count - 1
        TextBox1.Focus()

    End Sub

    ''' <summary>
    ''' The order matters: the language combos and cboLanguage0's starting text must exist before
    ''' categories are read for that language, and the lists are built from those categories.
    ''' </summary>
    Private Sub Me_Activate()
        'Populate the recordset
        LoadCountry()
        SelectAllCategory(cboLanguage0)

        LoadList2()
        LoadList1()
        ' An empty list raises on index 0; On Error Resume Next absorbs it, as in cboLanguage0.
        On Error Resume Next
        List1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Saves pending edits on both tabs; each save is skipped when its name box is empty.
    ''' </summary>
    Private Sub frmCigarTips_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call UpdateTip()
        Call UpdateCategory()
    End Sub

    ''' <summary>
    ''' Captions, colours, then data. Any exception shows its message and closes the form rather
    ''' than leaving it half filled.
    ''' </summary>
    Private Sub frmCigarTips_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Call ReadText()
            Call ShowColors()
            Me_Activate()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Err.Clear()
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rereads the categories for the new language and selects the first. That runs
    ''' cboCategory0_SelectedIndexChanged, which reloads List1.
    ''' </summary>
    Private Sub cboLanguage0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLanguage0.SelectedIndexChanged
        On Error Resume Next

        SelectAllCategory(cboLanguage0)
        LoadCategory()

        cboCategory0.SelectedIndex = 0
    End Sub

    Private Sub cboCategory0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory0.SelectedIndexChanged
        ' Keeps the hidden list in step so LoadList1 reads the RecordNumber of the chosen
        ' category.
        lstCategory0.SelectedIndex = cboCategory0.SelectedIndex
        Call LoadList1()
    End Sub

    ''' <summary>
    ''' UpdateTip runs while List1_1 still points at the previous tip, so the edits go to that
    ''' record. Moving the List1_1 assignment ahead of it would write the old text over the newly
    ''' chosen tip.
    ''' </summary>
    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        UpdateTip()
        ClearFields()

        List1_1.SelectedIndex = List1.SelectedIndex

        If SelectTip() Then
            ShowTip()
        End If

    End Sub

    ''' <summary>
    ''' Replaces dsCigarTips with the row paired with List1's selection; returns True only when that
    ''' row exists.
    ''' </summary>
    Private Function SelectTip() As Boolean

        Try
            strSql = "SELECT * FROM CigarTips WHERE CLng(RecordNo) ="
            strSql = strSql & Chr(34) & CLng(List1_1.SelectedItem) & Chr(34)

            dsCigarTips = New DataSet
            Dim adapter1 As New OleDbDataAdapter(strSql, ConCigars)
            adapter1.Fill(dsCigarTips, "CigarTips")

            If dsCigarTips.Tables("CigarTips").Rows.Count > 0 Then
                SelectTip = True
            Else
                SelectTip = False
            End If
        Catch
            SelectTip = False
        End Try
    End Function

    Private Sub ShowTip()

        Dim dr As DataRow = dsCigarTips.Tables("CigarTips").Rows(0)
        cboLanguage1.Text = dr.Item("Language").ToString + ""
        cboCategory1.Text = dr.Item("CategoryText").ToString + ""
        ' Setting cboCategory1.Text can move its selection and so rewrite txtCatNo through
        ' cboCategory1_SelectedIndexChanged. Assigning txtCatNo afterwards makes the stored
        ' CategoryNo win.
        txtCatNo.Text = CLng(dr.Item("CategoryNo"))
        TextBox1.Text = dr.Item("TipsName").ToString + ""
        TextBox2.Text = dr.Item("TipSource").ToString + ""
        TextBox3.Text = dr.Item("TipsText").ToString + ""
        dr = Nothing

    End Sub


    ''' <summary>
    ''' An empty TextBox1 means no tip is loaded, for example after ClearFields, so nothing is
    ''' saved; a tip whose name is blanked out therefore keeps its other old values too. The row is
    ''' reread by List1_1's selection and all six fields are written back. If the row no longer
    ''' exists, nothing happens.
    ''' </summary>
    Private Sub UpdateTip()

        If Len(TextBox1.Text) = 0 Then
            Exit Sub
        End If

        strSql = "SELECT * FROM CigarTips WHERE CLng(RecordNo) ="
        strSql = strSql & Chr(34) & CLng(List1_1.SelectedItem) & Chr(34)

        Dim objDataSet As New DataSet
        Dim objDataAdaptor As New OleDbDataAdapter(strSql, ConCigars)
        objDataAdaptor.Fill(objDataSet, "CigarTips")

        If objDataSet.Tables("CigarTips").Rows.Count > 0 Then
            Dim DR As DataRow
            DR = objDataSet.Tables("CigarTips").Rows(0)

            DR("Language") = cboLanguage1.Text
            DR("CategoryText") = cboCategory1.Text
            DR("CategoryNo") = txtCatNo.Text
            DR("TipsName") = TextBox1.Text
            DR("TipSource") = TextBox2.Text
            DR("TipsText") = TextBox3.Text

            Dim objCommand As OleDbCommandBuilder = New OleDbCommandBuilder(objDataAdaptor)

            objDataAdaptor.Update(objDataSet, "CigarTips")

            DR = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Emptying TextBox1 makes the next UpdateTip skip, until ShowTip fills the fields again.
    ''' </summary>
    Private Sub ClearFields()
        cboLanguage1.Text = ""
        cboCategory1.Text = ""
        txtCatNo.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
    End Sub

    Private Sub cboLanguage2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLanguage2.SelectedIndexChanged
        ' Saves the category being edited while List2_1 still holds its number, before the list is
        ' replaced.
        Call UpdateCategory()

        List2.Items.Clear()
        List2_1.Items.Clear()
        Call SelectAllCategory(cboLanguage2)
        Call LoadList2()
        ' An empty list raises on index 0; On Error Resume Next absorbs it, as in cboLanguage0.
        On Error Resume Next
        List2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same pattern as UpdateTip, but only the text and description are written; an empty TextBox4
    ''' skips the save.
    ''' </summary>
    Private Sub UpdateCategory()

        If Len(TextBox4.Text) = 0 Then
            Exit Sub
        End If

        strSql = "SELECT * FROM CigarTipsCategory WHERE CLng(RecordNumber) ="
        strSql = strSql & Chr(34) & CLng(List2_1.SelectedItem) & Chr(34)

        Dim objDataSet As New DataSet
        Dim objDataAdaptor As New OleDbDataAdapter(strSql, ConCigars)
        objDataAdaptor.Fill(objDataSet, "CigarTipsCategory")

        If objDataSet.Tables("CigarTipsCategory").Rows.Count > 0 Then
            Dim DR As DataRow
            DR = objDataSet.Tables("CigarTipsCategory").Rows(0)

            DR("CategoryText") = TextBox4.Text
            DR("CategoryDes") = TextBox5.Text

            Dim objCommand As OleDbCommandBuilder = New OleDbCommandBuilder(objDataAdaptor)

            objDataAdaptor.Update(objDataSet, "CigarTipsCategory")

            DR = Nothing
        End If

    End Sub
    Private Sub List2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List2.SelectedIndexChanged
        ' Lets the handler carry on when SelectCategory finds nothing or ShowCategory raises on a
        ' missing row.
        On Error Resume Next


        ' Saves the previous category while List2_1 still points at it. The boxes are then
        ' emptied, so a failed load leaves nothing for the next UpdateCategory to save.
        Call UpdateCategory()
        TextBox4.Text = ""
        TextBox5.Text = ""

        List2_1.SelectedIndex = List2.SelectedIndex

        Call SelectCategory()
        Call ShowCategory()

    End Sub

    ''' <summary>
    ''' Turns the picked category into its RecordNumber in txtCatNo, which UpdateTip and btnNew
    ''' store as CategoryNo. Picking the third entry selects lstCategory1 index 2 and copies that
    ''' item's number. With no selection, SelectedItem is Nothing and txtCatNo becomes 0.
    ''' </summary>
    Private Sub cboCategory1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory1.SelectedIndexChanged
        lstCategory1.SelectedIndex = cboCategory1.SelectedIndex
        txtCatNo.Text = CLng(lstCategory1.SelectedItem)

    End Sub

End Class
