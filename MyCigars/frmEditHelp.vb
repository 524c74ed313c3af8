' Edits the help text kept for each table in the language database, with two rich text boxes side
' by side: English on the left and the language in m_FileExt on the right. On the first activation
' for the table named in lblHelp, ReadText fills the row sets and captions, and LoadcmbLanguage
' fills the language lists from them. Choosing an item in a language list copies that row's MyHelp
' RTF into its box. On close, each non-empty box is written back as RTF to the first row of its
' language. The toolbar buttons format, copy, paste, undo and insert pictures, with one set per
' box.
Imports System.Data.OleDb

Public Class frmEditHelp
    Dim iSelBold As Integer
    Dim iSelUlin As Integer
    Dim iSelItal As Integer
    Dim iSelLeft As Integer
    Dim iSelMid As Integer
    Dim iSelRight As Integer
    Dim I As Integer
    Dim strSql As String
    ''' <summary>
    ''' English rows of the help table, read by cmbLanguage0's handler and refilled from ConCigars
    ''' when the form closes.
    ''' </summary>
    Dim dsLanguage1 As DataSet
    ''' <summary>
    ''' Rows of the help table in m_FileExt's language, or the English rows if that language has
    ''' none. LoadcmbLanguage and cmbLanguage1's handler both read these rows.
    ''' </summary>
    Dim dsLanguage2 As DataSet
    Dim dsLanguage3 As DataSet
    ''' <summary>
    ''' The table whose help the editors show. Activated fires every time the form regains focus, so
    ''' this limits loading to the first activation for each table a caller names in lblHelp.
    ''' </summary>
    Dim strLoaded As String

    ''' <summary>
    ''' Reads the first FormSetUp row and turns its stored colour values into colours through
    ''' SelectColors, for the form background and the two labels' text. If the table is empty, the
    ''' designer colours stay.
    ''' </summary>
    Private Sub ShowColors()
        Dim strSql As String = "SELECT * FROM FormSetUp"
        Dim dsColors As New DataSet
        Dim daColors As OleDbDataAdapter = New OleDbDataAdapter(strSql, ConCigars)
        daColors.Fill(dsColors, "FormSetUp")
        Dim sForm As String
        Dim sForm_Text As String

        If dsColors.Tables("FormSetUp").Rows.Count > 0 Then
            With dsColors.Tables("FormSetUp").Rows(0)
                sForm = CStr(.Item("FormBackColor"))
                sForm_Text = CStr(.Item("FormTextForeColor"))
                Me.BackColor = SelectColors(sForm)
                Me.Label1.ForeColor = SelectColors(sForm_Text)
                Me.Label2.ForeColor = SelectColors(sForm_Text)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Runs three queries, and each falls back to English when it returns no rows: the English rows
    ''' of the help table, its rows in m_FileExt, and this form's own caption row. For example, if
    ''' m_FileExt is "French" and the table has no French row, dsLanguage2 ends up holding the
    ''' English rows, so the right-hand list shows "English".
    ''' </summary>
    Private Sub ReadText()

        ' Wrapping MyLanguage in CStr makes the comparison a text comparison, whatever type the
        ' column has.
        strSql = "SELECT * FROM " & lblHelp.Text & " WHERE CStr(MyLanguage) ="
        strSql = strSql & "?"

        Dim daSelection As OleDbDataAdapter = New OleDbDataAdapter(strSql, ConLanguage)
        ' OleDb binds "?" placeholders by position, so the parameter name is ignored. The left
        ' box is the English one, so its rows are the English rows.
        daSelection.SelectCommand.Parameters.AddWithValue("@MyLanguage", "English")
        dsLanguage1 = New DataSet
        daSelection.Fill(dsLanguage1, "Language1")

        ' In Jet SQL the double quotes mark a string literal.
        If dsLanguage1.Tables("Language1").Rows.Count <= 0 Then
            strSql = "SELECT * FROM " & lblHelp.Text & " WHERE CStr(MyLanguage) ="
            strSql = strSql & Chr(34) & "English" & Chr(34)
            daSelection = New OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage1 = New DataSet
            daSelection.Fill(dsLanguage1, "Language1")
        End If

        strSql = "SELECT * FROM " & lblHelp.Text & " WHERE CStr(MyLanguage) ="
        strSql = strSql & "?"

        daSelection = New OleDbDataAdapter(strSql, ConLanguage)
        ' If(m_FileExt, "") sends an empty string when m_FileExt is Nothing. That string matches
        ' only rows with an empty language, so the English fallback below normally takes over.
        daSelection.SelectCommand.Parameters.AddWithValue("@MyLanguage", If(m_FileExt, ""))
        dsLanguage2 = New DataSet
        daSelection.Fill(dsLanguage2, "Language2")
        If dsLanguage2.Tables("Language2").Rows.Count <= 0 Then
            strSql = "SELECT * FROM " & lblHelp.Text & " WHERE CStr(MyLanguage) ="
            strSql = strSql & Chr(34) & "English" & Chr(34)
            daSelection = New OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage2 = New DataSet
            daSelection.Fill(dsLanguage2, "Language2")
        End If


        ' The frmEditHelp table holds this form's own captions per language, and they are read
        ' from its first matching row.
        strSql = "SELECT * FROM frmEditHelp WHERE CStr(MyLanguage) ="
        strSql = strSql & "?"

        daSelection = New OleDbDataAdapter(strSql, ConLanguage)
        daSelection.SelectCommand.Parameters.AddWithValue("@MyLanguage", If(m_FileExt, ""))
        Dim dsLanguage3 As New DataSet
        daSelection.Fill(dsLanguage3, "Language3")

        If dsLanguage3.Tables("Language3").Rows.Count <= 0 Then
            strSql = "SELECT * FROM frmEditHelp WHERE CStr(MyLanguage) ="
            strSql = strSql & Chr(34) & "English" & Chr(34)
            daSelection = New OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage3 = New DataSet
            daSelection.Fill(dsLanguage3, "Language3")
        End If
        ' Rows(0) throws if neither the chosen language nor English has a row. Activated's On
        ' Error Resume Next then goes on to LoadcmbLanguage, and the designer captions stay.
        With dsLanguage3.Tables("Language3").Rows(0)
            Label1.Text = CStr(.Item("Label1"))
            Label2.Text = CStr(.Item("Label2"))
        End With

    End Sub
    ''' <summary>
    ''' Must run after ReadText, because it reads dsLanguage2. Clearing both lists first keeps a
    ''' load for a second table from adding its entries after the first table's. The right-hand list
    ''' gets one entry per row, so after the English fallback it shows "English" entries. The
    ''' left-hand list only ever holds "English".
    ''' </summary>
    Private Sub LoadcmbLanguage()
        cmbLanguage0.Items.Clear()
        cmbLanguage1.Items.Clear()

        For I As Integer = 0 To dsLanguage2.Tables("Language2").Rows.Count - 1
            cmbLanguage1.Items.Add(dsLanguage2.Tables("Language2").Rows(I).Item("MyLanguage").ToString)
        Next I
        cmbLanguage0.Items.Add("English")
        cmbLanguage0.Text = "English"
        cmbLanguage1.Text = m_FileExt
    End Sub

    ''' <summary>
    ''' This loads the lists, fonts, text and colours on the first activation for the table named in
    ''' lblHelp, so returning from another window keeps the edits. Errors are skipped line by line.
    ''' </summary>
    Private Sub frmEditHelp_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        ' The same table name means this is a return to the form, so nothing is reloaded and
        ' unsaved edits in the boxes stay.
        If strLoaded = lblHelp.Text Then Exit Sub
        strLoaded = lblHelp.Text
        ' The order matters: ReadText fills dsLanguage2 before LoadcmbLanguage reads it, and
        ' ShowColors runs last, so a failure in the earlier steps is skipped without stopping the
        ' colours.
        ReadText()
        LoadcmbLanguage()
        cmbFonts0.ReloadFonts()
        ' Arial is the face that the MouseDown handlers apply until the user picks another one
        ' from the list.
        cmbFonts0.Text = "Arial"
        cmbFonts1.ReloadFonts()
        cmbFonts1.Text = "Arial"
        ShowColors()
    End Sub

    ''' <summary>
    ''' Saves each box by refilling its rows, changing MyHelp on the first row only, and letting a
    ''' command builder write the UPDATE. A language with no row is not added. Any exception is
    ''' shown in a message box, and the form still closes.
    ''' </summary>
    Private Sub frmEditHelp_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' An empty box is never saved, so clearing a box cannot blank the stored help.
            If Len(Text1_0.Text) <> 0 Then
                strSql = "SELECT * FROM " & lblHelp.Text & " WHERE CStr(MyLanguage) ="
                ' Here single quotes mark the literal. The query goes through ConCigars, not
                ' ConLanguage as in ReadText.
                strSql = strSql & "'English'"

                dsLanguage1 = New DataSet
                Dim daSelection0 As OleDbDataAdapter = New OleDbDataAdapter(strSql, ConCigars)
                daSelection0.Fill(dsLanguage1, "Language1")
                If dsLanguage1.Tables("Language1").Rows.Count > 0 Then
                    With dsLanguage1.Tables("Language1").Rows(0)
                        .Item("MyHelp") = Text1_0.Rtf
                        Dim cb As OleDbCommandBuilder
                        ' The builder attaches to the adapter and generates the UPDATE from the
                        ' SELECT. Update needs it created first, and also needs a primary key or
                        ' unique column in the selected rows.
                        cb = New OleDbCommandBuilder(daSelection0)
                        daSelection0.Update(dsLanguage1, "Language1")
                    End With
                End If
            End If

            ' In English both boxes hold the English row, so the right one is saved only when edited.
            If Len(Text1_1.Text) <> 0 And Text1_1.Modified Then
                strSql = "SELECT * FROM " + lblHelp.Text & " WHERE CStr(MyLanguage) ="
                strSql = strSql & "?"

                dsLanguage2 = New DataSet
                Dim daSelection As OleDbDataAdapter = New OleDbDataAdapter(strSql, ConCigars)
                daSelection.SelectCommand.Parameters.AddWithValue("@MyLanguage", If(m_FileExt, ""))
                daSelection.Fill(dsLanguage2, "Language2")
                If dsLanguage2.Tables("Language2").Rows.Count > 0 Then
                    With dsLanguage2.Tables("Language2").Rows(0)
                        .Item("MyHelp") = Text1_1.Rtf
                        Dim cb As OleDbCommandBuilder
                        cb = New OleDbCommandBuilder(daSelection)
                        daSelection.Update(dsLanguage2, "Language2")
                    End With
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
        End Try
    End Sub
    Private Sub Text1_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1_0.Click
    End Sub
    ''' <summary>
    ''' While a box has focus, every direct child of the form loses TabStop, so Tab has no control
    ''' to move to. Controls inside containers are not in Me.Controls and keep their setting.
    ''' LostFocus turns TabStop back on.
    ''' </summary>
    Private Sub Text1_0_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1_0.GotFocus
        On Error Resume Next
        Dim cntrl As Object
        For Each cntrl In Me.Controls
            cntrl.TabStop = False
        Next
    End Sub

    Private Sub Text1_1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1_1.GotFocus
        On Error Resume Next
        Dim cntrl As Object
        For Each cntrl In Me.Controls
            cntrl.TabStop = False
        Next
    End Sub

    ''' <summary>
    ''' Undoes the TabStop change made in GotFocus. Errors from the late-bound assignment are
    ''' skipped.
    ''' </summary>
    Private Sub Text1_0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1_0.LostFocus
        On Error Resume Next
        Dim cntrl As Object
        For Each cntrl In Me.Controls
            cntrl.TabStop = True
        Next
    End Sub

    Private Sub Text1_1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1_1.LostFocus
        On Error Resume Next
        Dim cntrl As Object
        For Each cntrl In Me.Controls
            cntrl.TabStop = True
        Next
    End Sub

    ''' <summary>
    ''' Loads the right box from the first dsLanguage2 row whose trimmed language equals the trimmed
    ''' list text. For example, a stored "French " matches the list text "French". A row with empty
    ''' MyHelp clears the box, and if no row matches, the box is left as it is.
    ''' </summary>
    Private Sub cmbLanguage1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLanguage1.SelectedIndexChanged
        For I As Integer = 0 To dsLanguage2.Tables("Language2").Rows.Count - 1
            If Trim(dsLanguage2.Tables("Language2").Rows(I).Item("MyLanguage").ToString) = Trim(cmbLanguage1.Text) Then
                If dsLanguage2.Tables("Language2").Rows(I).Item("MyHelp").ToString <> "" Then
                    Text1_1.Rtf = dsLanguage2.Tables("Language2").Rows(I).Item("MyHelp").ToString
                    Exit Sub
                Else

                    Text1_1.Text = ""
                    Exit Sub
                End If
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Same lookup for the English box, but the text must match exactly, without trimming.
    ''' </summary>
    Private Sub cmbLanguage0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLanguage0.SelectedIndexChanged
        For I As Integer = 0 To dsLanguage1.Tables("Language1").Rows.Count - 1
            If dsLanguage1.Tables("Language1").Rows(I).Item("MyLanguage").ToString = cmbLanguage0.Text Then
                If dsLanguage1.Tables("Language1").Rows(I).Item("MyHelp").ToString <> "" Then
                    Text1_0.Rtf = CStr(dsLanguage1.Tables("Language1").Rows(I).Item("MyHelp"))
                    Exit Sub
                Else
                    Text1_0.Text = ""
                    Exit Sub
                End If
            End If
        Next I
    End Sub
    ''' <summary>
    ''' The font is built from the box's base Font with only the Bold style. A 14-point italic
    ''' selection therefore becomes bold at the box's base face and size, losing its italic.
    ''' </summary>
    Private Sub btnBold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBold.Click
        Dim font As New Font(Text1_0.Font, FontStyle.Bold)
        Text1_0.SelectionFont = font
    End Sub
    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' Copying is done only when text is selected. The clipboard is cleared first, so earlier
        ' clipboard contents don't remain alongside the copy.
        If Text1_0.SelectionLength > 0 Then
            Clipboard.Clear()
            Text1_0.Copy()
        End If
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy1.Click
        If Text1_1.SelectionLength > 0 Then
            Clipboard.Clear()
            Text1_1.Copy()
        End If

    End Sub
    Private Sub btnPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        ' Paste runs only when the clipboard holds text. If text is selected and the user answers
        ' No, SelectionStart moves to the end of the selection before pasting. Answering Yes
        ' pastes over the selection.
        If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
            If Text1_0.SelectionLength > 0 Then
                If MessageBox.Show("Do you want to paste over current selection?", _
                   "Cut Example", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                    Text1_0.SelectionStart = Text1_0.SelectionStart + Text1_0.SelectionLength

                End If
            End If
            Text1_0.Paste()

        End If
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaste1.Click
        If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then
            If Text1_1.SelectionLength > 0 Then
                If MessageBox.Show("Do you want to paste over current selection?", _
                   "Cut Example", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                    Text1_1.SelectionStart = Text1_1.SelectionStart + Text1_1.SelectionLength

                End If
            End If
            Text1_1.Paste()

        End If
    End Sub
    ''' <summary>
    ''' Undo followed by ClearUndo allows only one step back: a second click does nothing until the
    ''' text is edited again.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Text1_0.CanUndo Then
            Text1_0.Undo()
            Text1_0.ClearUndo()
        End If

    End Sub
    ''' <summary>
    ''' Single-step undo for the right box, the same as btnDelete for the left one.
    ''' </summary>
    Private Sub ToolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndu1.Click
        If Text1_1.CanUndo Then
            Text1_1.Undo()
            Text1_1.ClearUndo()
        End If
    End Sub
    Private Sub Text1_0_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Text1_0.MouseDown
        ' This applies the chosen face and keeps the selection's size and style. SelectionFont is
        ' Nothing when the selection mixes fonts, and then the selection keeps its fonts.
        If Text1_0.SelectionFont Is Nothing Then Exit Sub
        Dim font As New Font(CStr(cmbFonts0.SelectedItem), Text1_0.SelectionFont.Size, Text1_0.SelectionFont.Style)

        Text1_0.SelectionFont = font
    End Sub
    Private Sub btnJustify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJustify.Click
        ' Centres the paragraphs that the selection touches, the same as btnMid1 does in the right
        ' box.
        Text1_0.SelectionAlignment = HorizontalAlignment.Center
    End Sub
    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMid1.Click
        Text1_1.SelectionAlignment = HorizontalAlignment.Center
    End Sub

    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Text1_0.SelectionAlignment = HorizontalAlignment.Left
    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft1.Click
        Text1_1.SelectionAlignment = HorizontalAlignment.Left
    End Sub
    Private Sub btnRight1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight1.Click
        Text1_1.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Text1_0.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Same as the left box's MouseDown, using cmbFonts1: a selection with mixed fonts is left
    ''' alone. Otherwise it gets the chosen face at its own size and style.
    ''' </summary>
    Private Sub Text1_1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Text1_1.MouseDown
        If Text1_1.SelectionFont Is Nothing Then Exit Sub
        Dim font As New Font(CStr(cmbFonts1.SelectedItem), Text1_1.SelectionFont.Size, Text1_1.SelectionFont.Style)

        Text1_1.SelectionFont = font
    End Sub
    Private Sub btnBold1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBold1.Click
        ' As in btnBold_Click, the base font of the box sets the face and size, so other styles on
        ' the selection are dropped.
        Dim font As New Font(Text1_1.Font, FontStyle.Bold)
        Text1_1.SelectionFont = font
    End Sub
    Private Sub btnItalic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnItalic.Click
        ' The selection becomes italic only, at the base face and size of the box, so bold or
        ' underline on it is dropped.
        Dim font As New Font(Text1_0.Font, FontStyle.Italic)
        Text1_0.SelectionFont = font
    End Sub
    Private Sub btnItalic1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnItalic1.Click
        Dim font As New Font(Text1_1.Font, FontStyle.Italic)
        Text1_1.SelectionFont = font
    End Sub
    Private Sub btnUnderline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnderline.Click
        ' The selection becomes underlined only, at the base face and size of the box, so bold or
        ' italic on it is dropped.
        Dim font As New Font(Text1_0.Font, FontStyle.Underline)
        Text1_0.SelectionFont = font
    End Sub
    Private Sub btnUline1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUline1.Click
        Dim font As New Font(Text1_1.Font, FontStyle.Underline)
        Text1_1.SelectionFont = font
    End Sub
    Private Sub btnPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPicture.Click
        ' The clipboard image is pasted only when the clipboard holds one, and it goes in at the
        ' caret. It is stored with the box's RTF when the form closes.
        If My.Computer.Clipboard.ContainsImage = True Then
            Text1_0.Paste()
        End If
    End Sub
    Private Sub btnPicture1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPicture1.Click
        ' Same as btnPicture_Click, for the right box.
        If My.Computer.Clipboard.ContainsImage = True Then
            Text1_1.Paste()
        End If
    End Sub

End Class
