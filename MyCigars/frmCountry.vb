' Edits the Country table reached through ConCigars: List2 lists every country, six text boxes and
' Picture1 show the selected row, and the flag is stored as raw image bytes in CountryFlag. List1
' offers the distinct CountryLanguage values; cmdOK_Click makes the chosen one the program
' language and, when the ConLanguage database has no captions for it yet, copies the English
' caption rows of every "frm" table under the new language name. Changes to a country are saved
' only by UpdateCountry, which uses strCountry, the stored name of the row shown, to find and
' rename that row. On a selection change, New and closing, UpdateCountry must run while the text
' boxes still hold the old country, before ClearFields and ShowRecordset replace them. The first
' Activated event applies the colors and captions and fills both lists.
Imports System.IO
Imports System.Data.OleDb

Public Class frmCountry
    ''' <summary>
    ''' Shared scratch text for the SQL of whichever method runs; each query method overwrites it
    ''' before use.
    ''' </summary>
    Dim strSql As String
    ''' <summary>
    ''' Set to 0 when ShowText finds no caption row for the current language and falls back to the
    ''' English row.
    ''' </summary>
    Dim intLanguage As Integer
    ''' <summary>
    ''' Activated is raised each time the form regains focus, so this flag keeps the setup from
    ''' running again, which would reload the lists and drop the selection.
    ''' </summary>
    Dim boolFirst As Boolean = True
    Dim myDataRowsCommandBuilder As OleDbCommandBuilder
    ''' <summary>
    ''' The name of the country shown, as stored, so UpdateCountry can rename it to the name typed.
    ''' </summary>
    Dim strCountry As String

    Dim dsCountry As DataSet
    Dim dsPrivateSettings As DataSet
    Dim dsLanguage As DataSet
    Dim dsUsersRecords As DataSet
    Dim dsMyRec As DataSet

    ''' <summary>
    ''' Fills List1 with each non-empty CountryLanguage once. The query sorts by CountryLanguage, so
    ''' equal values sit next to each other and comparing with the last value added drops repeats.
    ''' Example: English, English, empty, German gives English, German. Errors do not leave the
    ''' method, because On Error Resume Next goes on with the next statement.
    ''' </summary>
    Private Sub LoadList1()
        On Error Resume Next
        Dim I As Integer
        Dim dsMyDataSet As System.Data.DataSet
        Dim myDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim strRecord As String

        List1.Items.Clear()
        ' Empty values are skipped by the outer test, so the first non-empty language always
        ' differs from this starting value and is added.
        strRecord = ""

        strSql = "SELECT * FROM Country ORDER BY CountryLanguage"
        myDataAdapter = New OleDbDataAdapter(strSql, ConCigars)

        dsMyDataSet = New DataSet
        myDataAdapter.Fill(dsMyDataSet, "Country")

        For I = 0 To dsMyDataSet.Tables("Country").Rows.Count - 1
            With dsMyDataSet
                If .Tables("Country").Rows(I)("CountryLanguage").ToString <> "" Then
                    If strRecord <> .Tables("Country").Rows(I)("CountryLanguage").ToString Then
                        List1.Items.Add(.Tables("Country").Rows(I)("CountryLanguage").ToString)
                        strRecord = .Tables("Country").Rows(I)("CountryLanguage").ToString
                    End If
                End If
            End With
        Next
        dsMyDataSet.Dispose()
        dsMyDataSet = Nothing

        myDataAdapter.Dispose()
        myDataAdapter = Nothing
    End Sub

    ''' <summary>
    ''' Fills List2 with every country name in name order, duplicates included; List2_1 is only
    ''' cleared here.
    ''' </summary>
    Private Sub LoadList2()
        On Error Resume Next
        Dim I As Integer
        Dim dsMyDataSet As System.Data.DataSet
        Dim myDataAdapter As System.Data.OleDb.OleDbDataAdapter

        List2.Items.Clear()
        List2_1.Items.Clear()

        strSql = "SELECT * FROM Country ORDER BY Country"
        myDataAdapter = New OleDbDataAdapter(strSql, ConCigars)

        dsMyDataSet = New DataSet
        myDataAdapter.Fill(dsMyDataSet, "Country")

        For I = 0 To dsMyDataSet.Tables("Country").Rows.Count - 1
            List2.Items.Add(dsMyDataSet.Tables("Country").Rows(I)("Country").ToString)
        Next
        dsMyDataSet.Dispose()
        dsMyDataSet = Nothing

        myDataAdapter.Dispose()
        myDataAdapter = Nothing
    End Sub

    ''' <summary>
    ''' Reads the first FormSetUp row and turns its two stored color strings into colors through
    ''' SelectColors: one is used for backgrounds, the other for label, button and group box text.
    ''' When the table has no row, the designer colors stay.
    ''' </summary>
    Private Sub ShowColors()
        Try
            Dim dsFormSetUp As System.Data.DataSet
            Dim myDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
            Dim strBackColor As String
            Dim strTextForeColor As String

            strSql = "SELECT * FROM FormSetUp"
            myDataAdapter1 = New OleDbDataAdapter(strSql, ConCigars)
            dsFormSetUp = New DataSet
            myDataAdapter1.Fill(dsFormSetUp, "FormSetUp")

            If dsFormSetUp.Tables("FormSetUp").Rows.Count > 0 Then

                strBackColor = dsFormSetUp.Tables("FormSetUp").Rows(0).Item("FormBackColor").ToString
                strTextForeColor = dsFormSetUp.Tables("FormSetUp").Rows(0).Item("FormTextForeColor").ToString

                'Change the program's colors
                Me.BackColor = SelectColors(strBackColor)

                Label1.ForeColor = SelectColors(strTextForeColor)
                Label2.ForeColor = SelectColors(strTextForeColor)
                Label3.ForeColor = SelectColors(strTextForeColor)
                Label4.ForeColor = SelectColors(strTextForeColor)
                Label5.ForeColor = SelectColors(strTextForeColor)
                Label6.ForeColor = SelectColors(strTextForeColor)
                Label7.ForeColor = SelectColors(strTextForeColor)
                cmdOK.ForeColor = SelectColors(strTextForeColor)
                ' The button picture is taken from the picture box on frmMyCigars.
                cmdOK.BackgroundImage = frmMyCigars.picButtonBackPicture.Image

                TabPage1.BackColor = SelectColors(strBackColor)
                TabPage2.BackColor = SelectColors(strBackColor)
                GroupBox2.ForeColor = SelectColors(strTextForeColor)
                GroupBox2.BackColor = SelectColors(strBackColor)


            End If

            dsFormSetUp.Dispose()
            dsFormSetUp = Nothing
            myDataAdapter1.Dispose()
            myDataAdapter1 = Nothing
        Catch ex As Exception
            Debug.Print(CStr(Err.Number) & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - ShowColors")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the window title and each caption from the frmCountry table in ConLanguage. The row
    ''' used is the one whose MyLanguage equals m_FileExt, and the English row when there is none.
    ''' Each control reads the column named after it, so adding a captioned control needs a matching
    ''' column in that table.
    ''' </summary>
    Private Sub ShowText()
        Try
            Dim dsLanguage As System.Data.DataSet
            Dim myDataAdapter As System.Data.OleDb.OleDbDataAdapter

            strSql = "SELECT * FROM frmCountry WHERE CStr(MyLanguage) ="
            strSql = strSql & " ?"
            myDataAdapter = New OleDbDataAdapter(strSql, ConLanguage)
            ' OleDb matches ? placeholders by position, so the parameter name is only a label.
            ' Appending "" turns a Nothing m_FileExt into an empty string.
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@MyLanguage", m_FileExt & "")
            dsLanguage = New DataSet
            myDataAdapter.Fill(dsLanguage, "Language")

            If dsLanguage.Tables("Language").Rows.Count <= 0 Then
                strSql = "SELECT * FROM frmCountry WHERE CStr(MyLanguage) ="
                strSql = strSql & "'English'"
                intLanguage = 0
                myDataAdapter = New OleDbDataAdapter(strSql, ConLanguage)
                dsLanguage = New DataSet
                myDataAdapter.Fill(dsLanguage, "Language")
            End If

            Text = dsLanguage.Tables("Language").Rows(0).Item("Form").ToString
            Label1.Text = dsLanguage.Tables("Language").Rows(0).Item("Label1").ToString
            Label2.Text = dsLanguage.Tables("Language").Rows(0).Item("Label2").ToString
            Label3.Text = dsLanguage.Tables("Language").Rows(0).Item("Label3").ToString
            Label4.Text = dsLanguage.Tables("Language").Rows(0).Item("Label4").ToString
            Label5.Text = dsLanguage.Tables("Language").Rows(0).Item("Label5").ToString
            Label6.Text = dsLanguage.Tables("Language").Rows(0).Item("Label6").ToString
            Label7.Text = dsLanguage.Tables("Language").Rows(0).Item("Label7").ToString
            cmdOK.Text = dsLanguage.Tables("Language").Rows(0).Item("cmdOK").ToString

            TabPage1.Text = dsLanguage.Tables("Language").Rows(0).Item("TabPage1").ToString
            TabPage2.Text = dsLanguage.Tables("Language").Rows(0).Item("TabPage2").ToString
            GroupBox2.Text = dsLanguage.Tables("Language").Rows(0).Item("GroupBox2").ToString

        Catch ex As Exception
            Debug.Print(CStr(Err.Number) & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - ShowText")
        End Try

    End Sub

    ''' <summary>
    ''' Only Yes deletes; No and Cancel leave the table alone. Every row whose Country equals the
    ''' selected name is removed, and List2 is then reloaded from the table.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim intRetVal As Integer

        intRetVal = MessageBox.Show("Do you really want to delete this Company ?", Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If intRetVal = vbYes Then
            strSql = "DELETE * from Country WHERE CStr(Country) = ?"
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand(strSql, ConCigars)
            ' With no selection the parameter becomes an empty string rather than Nothing.
            cmd.Parameters.AddWithValue("@Country", CStr(List2.SelectedItem) & "")
            cmd.ExecuteNonQuery()
            LoadList2()
        End If
    End Sub

    Private Sub frmCountry_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        If boolFirst Then
            ShowColors()
            ShowText()
            LoadList1()
            LoadList2()

            boolFirst = False
        End If

    End Sub

    ''' <summary>
    ''' UpdateCountry has to come first: it reads the text boxes and strCountry of the country shown
    ''' before the new selection, and ClearFields would otherwise empty them. ShowRecordset then
    ''' loads the newly selected row and resets strCountry.
    ''' </summary>
    Private Sub List2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List2.SelectedIndexChanged
        UpdateCountry()
        ClearFields()
        ShowRecordset()
    End Sub

    ''' <summary>
    ''' Finds the selected country with both sides trimmed, so stored or listed names with extra
    ''' spaces still match. The first matching row fills the six text boxes and then the flag: no
    ''' value or an empty byte array clears Picture1, and any other bytes are decoded into a bitmap.
    ''' When no row matches, the boxes stay as ClearFields left them and Picture1 keeps its image.
    ''' </summary>
    Private Sub ShowRecordset()
        Try
            Dim MemStream As MemoryStream
            Dim BLOBData As Byte()
            Dim dsMyDataSet As System.Data.DataSet
            Dim myDataAdapter As System.Data.OleDb.OleDbDataAdapter

            strSql = "SELECT * FROM Country WHERE Trim(Country) ="
            strSql = strSql & " ?"
            myDataAdapter = New OleDbDataAdapter(strSql, ConCigars)
            myDataAdapter.SelectCommand.Parameters.AddWithValue("@Country", Trim(CStr(List2.SelectedItem)))

            dsMyDataSet = New DataSet
            myDataAdapter.Fill(dsMyDataSet, "Country")

            If dsMyDataSet.Tables("Country").Rows.Count > 0 Then
                With dsMyDataSet
                    Text1.Text = .Tables("Country").Rows(0).Item("Country").ToString
                    ' The name as stored is kept separately from Text1, so UpdateCountry can still
                    ' find the row after the user edits the name.
                    strCountry = Text1.Text
                    Text2.Text = .Tables("Country").Rows(0).Item("Currency").ToString & ""
                    ' A null ExchangeRate shows as an empty box.
                    Text3.Text = .Tables("Country").Rows(0)("ExchangeRate").ToString
                    Text4.Text = .Tables("Country").Rows(0).Item("CountryPrefix").ToString
                    Text5.Text = .Tables("Country").Rows(0).Item("CountryFix").ToString & ""
                    Text6.Text = .Tables("Country").Rows(0).Item("CountryLanguage").ToString & ""
                End With

                Dim drCountry As DataRow ' Row of the DataSet
                ' select row 0 (first row)
                drCountry = dsMyDataSet.Tables("Country").Rows(0)

                ' A null flag gives an empty string through ToString and means no picture. The ""
                ' that cmdDeletePic_Click stores reads back as an empty byte array, checked below.
                If drCountry.Item("CountryFlag").ToString = "" Or drCountry.Item("CountryFlag").ToString Is Nothing Then
                    Picture1.Image = Nothing
                    dsMyDataSet.Dispose()
                    dsMyDataSet = Nothing
                    myDataAdapter.Dispose()
                    myDataAdapter = Nothing
                    Exit Sub
                End If

                ' The field is converted to a byte array here; a value that is not binary throws
                ' and ends in the Catch below.
                BLOBData = drCountry.Item("CountryFlag")

                If BLOBData Is Nothing OrElse BLOBData.Length = 0 Then
                    dsMyDataSet.Dispose()
                    dsMyDataSet = Nothing
                    myDataAdapter.Dispose()
                    myDataAdapter = Nothing
                    Picture1.Image = Nothing
                    Exit Sub
                End If

                ' initialize memory stream
                MemStream = New MemoryStream(BLOBData)

                ' initialize bitmap instance, a copy that does not need the stream any more
                Dim MyBitmap = New Bitmap(New Bitmap(MemStream))

                ' close memory stream
                MemStream.Close()

                ' display bitmap
                Picture1.Image = MyBitmap
                Picture1.Refresh()
                ' The decoded bitmap and the picture box are handed on to
                ' StretchSourcePictureFromPicture after the image is shown.
                StretchSourcePictureFromPicture(MyBitmap, Picture1)

                dsMyDataSet.Dispose()
                dsMyDataSet = Nothing
                myDataAdapter.Dispose()
                myDataAdapter = Nothing
            End If
        Catch ex As Exception
            Debug.Print(ex.Message & vbNewLine & ex.StackTrace & " - frmCountry: ShowRecordset")
        End Try

    End Sub

    ''' <summary>
    ''' Only the six text boxes are emptied; Picture1 is left for ShowRecordset to set or clear.
    ''' </summary>
    Private Sub ClearFields()
        Text1.Text = ""
        Text2.Text = ""
        Text3.Text = ""
        Text4.Text = ""
        Text5.Text = ""
        Text6.Text = ""
    End Sub

    ''' <summary>
    ''' Changes are stored only here, on a selection change, on New and on closing. The row shown is
    ''' first renamed to the name in Text1 and then found by that name. An empty Text1 skips the save.
    ''' </summary>
    Private Sub UpdateCountry()
        Try
            If Len(Text1.Text) = 0 Then Exit Sub
            ' The rename runs first, so the second UPDATE can find the row by the new name.
            ' Example: shown "Cuba", typed "Kuba": this sets Country to "Kuba" where it was
            ' "Cuba", and the field update then uses WHERE Country = "Kuba".
            Dim rename As New OleDbCommand("UPDATE Country SET [Country] = ? WHERE [Country] = ?", ConCigars)
            rename.Parameters.AddWithValue("@Country", Text1.Text)
            rename.Parameters.AddWithValue("@OldCountry", strCountry)
            rename.ExecuteNonQuery()
            ' Once the rename has run, strCountry follows it, so a later call renames from the
            ' current name and not from the old one.
            strCountry = Text1.Text
            ' The SELECT text given to the constructor is replaced by the UPDATE below before
            ' anything runs.
            Dim command As OleDbCommand = New OleDbCommand("Select * from Country")
            command.Connection = ConCigars
            command.CommandText = "UPDATE Country SET [Currency] = ?, ExchangeRate = ?, CountryPrefix = ?, CountryFix = ?, CountryLanguage = ? WHERE [Country] = ?"
            command.Parameters.AddWithValue("@Currency", Text2.Text)
            ' Empty or non-numeric text is stored as 0, so the other fields are still saved.
            command.Parameters.AddWithValue("@ExchangeRate", If(IsNumeric(Text3.Text), CDbl(Text3.Text), 0))
            ' CountryPrefix is stored as a whole number; CInt rounds, so "53.6" is saved as 54.
            command.Parameters.AddWithValue("@CountryPrefix", If(IsNumeric(Text4.Text), CInt(Text4.Text), 0))
            command.Parameters.AddWithValue("@CountryFix", Text5.Text)
            command.Parameters.AddWithValue("@CountryLanguage", Text6.Text)
            ' Parameters bind in the order of the ? marks, so the key has to be added last to
            ' match the WHERE clause.
            command.Parameters.AddWithValue("@Country", Text1.Text)
            command.ExecuteNonQuery()
        Catch ex As Exception
            Debug.Print(ex.Message & vbNewLine & ex.StackTrace & " - frmCountry:  UpdateCountry")
        End Try
    End Sub

    ''' <summary>
    ''' This saves the country shown, then adds a placeholder row named "???" right away. The next
    ''' UpdateCountry renames this row to the name typed in Text1.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim myDataAdapter As OleDbDataAdapter
        Dim dsMyDataSet As DataSet
        Dim myNewRow As DataRow
        Dim myDataRowsCommandBuilder As OleDbCommandBuilder

        ' The country still shown is saved before the boxes are cleared for the new row.
        UpdateCountry()
        ClearFields()

        Try
            strSql = "SELECT * FROM Country"
            myDataAdapter = New OleDbDataAdapter(strSql, ConCigars)
            dsMyDataSet = New DataSet
            myDataAdapter.Fill(dsMyDataSet, "Country")
            ' NewRow takes the table's columns from the Fill above; only Country is set, and the
            ' other columns keep their defaults.
            myNewRow = dsMyDataSet.Tables("Country").NewRow()
            myNewRow("Country") = "???"
            dsMyDataSet.Tables("Country").Rows.Add(myNewRow)
            ' The command builder derives an INSERT from the SELECT, and Update writes only rows
            ' in the Added state, so this one row is inserted and the loaded rows are left as they
            ' are.
            myDataRowsCommandBuilder = New OleDbCommandBuilder(myDataAdapter)
            myDataAdapter.Update(dsMyDataSet, "Country")
            dsMyDataSet.Dispose()
            myDataAdapter = Nothing

            LoadList2()
            Text1.Text = "???"
            ' With strCountry set to "???", the next UpdateCountry renames the "???" row to
            ' whatever the user types in Text1.
            strCountry = Text1.Text
            Text1.Focus()
        Catch ex As Exception
            Debug.Print(CStr(Err.Number) & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - cmdNew_Click")
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim myDataAdapter As New OleDbDataAdapter
        Dim dsMyDataSet As New DataSet

        ' Picking no language or the language already in use just closes the form.
        If List1.SelectedItem Is Nothing OrElse List1.SelectedItem.ToString = m_FileExt Then
            Me.Close()
            Exit Sub
        End If

        Try
            Dim myDataAdapterLanguage As OleDbDataAdapter
            Dim dsCountryLanguage As DataSet
            Dim command As OleDbCommand
            Dim myDataRowsCommandBuilder As OleDbCommandBuilder
            ' A frmCountry row for the chosen language is the test of whether captions for that
            ' language already exist in ConLanguage.
            strSql = "SELECT * FROM frmCountry WHERE MyLanguage ="
            strSql = strSql & " ?"

            myDataAdapterLanguage = New OleDbDataAdapter(strSql, ConLanguage)
            myDataAdapterLanguage.SelectCommand.Parameters.AddWithValue("@MyLanguage", List1.SelectedItem.ToString)
            dsCountryLanguage = New DataSet
            myDataAdapterLanguage.Fill(dsCountryLanguage, "CountryLanguage")

            If dsCountryLanguage.Tables("CountryLanguage").Rows.Count > 0 Then
                dsCountryLanguage.Dispose()
                dsCountryLanguage = Nothing
                myDataAdapterLanguage.Dispose()
                myDataAdapterLanguage = Nothing

                ' Existing language: it is saved as both the screen and the print language in
                ' MyRecord row 1, frmMyCigars reloads its texts, and the form closes.
                m_FileExt = Trim(List1.SelectedItem.ToString)
                command = New OleDbCommand("Select * from MyRec")
                command.Connection = ConCigars
                ' The constructor's SELECT text is replaced here, so only the UPDATE runs.
                command.CommandText = "UPDATE MyRecord SET LanguageScreen = ?, LanguagePrint = ? WHERE RecID = ?"
                command.Parameters.AddWithValue("@LanguageScreen", m_FileExt)
                command.Parameters.AddWithValue("@LanguagePrint", m_FileExt)
                command.Parameters.AddWithValue("@RecID", 1)
                command.ExecuteNonQuery()
                frmMyCigars.ReadText()

                Me.Close()
            Else
                dsCountryLanguage.Dispose()
                dsCountryLanguage = Nothing
                myDataAdapterLanguage.Dispose()
                myDataAdapterLanguage = Nothing

                ' GetSchema restrictions are catalog, schema, table name and table type; only the
                ' type is restricted, to "TABLE", so every user table is listed, and column 2 of
                ' each result row holds its name.
                Dim strSchemaArray(3) As String
                strSchemaArray(0) = Nothing
                strSchemaArray(1) = Nothing
                strSchemaArray(2) = Nothing
                strSchemaArray(3) = "TABLE"
                Dim myDataTable As DataTable
                myDataTable = ConLanguage.GetSchema("tables", strSchemaArray)
                Dim i As Integer
                Dim strTable As String

                For i = 0 To myDataTable.Rows.Count - 1
                    strTable = myDataTable.Rows(i)(2).ToString
                    ' Only tables whose names begin with "frm" are copied; each of them holds
                    ' caption rows keyed by MyLanguage.
                    If Strings.Left(strTable, 3) = "frm" Then
                        Debug.Print(strTable)
                        strSql = "SELECT * FROM "
                        strSql = strSql & strTable
                        strSql = strSql & " WHERE CStr(MyLanguage) ="
                        strSql = strSql & "'" & "English" & "'"

                        Dim myDataAdapterEnglish As OleDbDataAdapter
                        Dim dsEnglishLanguage As DataSet
                        Dim intRow As Integer

                        myDataAdapterEnglish = New OleDbDataAdapter(strSql, ConLanguage)
                        dsEnglishLanguage = New DataSet
                        myDataAdapterEnglish.Fill(dsEnglishLanguage, "EnglishLanguage")

                        ' Each English row gives one new row with the same column values, so the
                        ' new language starts out with English captions that can be translated
                        ' later.
                        For intRow = 0 To dsEnglishLanguage.Tables("EnglishLanguage").Rows.Count - 1

                            strSql = "SELECT * FROM " & strTable
                            myDataAdapter = New OleDbDataAdapter(strSql, ConLanguage)
                            myDataAdapter.Fill(dsMyDataSet, "NewLanguage")
                            Dim myNewRow As DataRow
                            myNewRow = dsMyDataSet.Tables("NewLanguage").NewRow()
                            Dim LanguageColumns As Integer
                            Dim LanguageString As String

                            ' Copying starts at column 1, so column 0 is left to its default in
                            ' the new row. ToString turns null values into empty strings.
                            For LanguageColumns = 1 To dsEnglishLanguage.Tables("EnglishLanguage").Columns.Count - 1
                                LanguageString = dsEnglishLanguage.Tables("EnglishLanguage").Columns(LanguageColumns).ToString
                                myNewRow(LanguageString) = dsEnglishLanguage.Tables("EnglishLanguage").Rows(intRow)(LanguageColumns).ToString
                            Next

                            ' The copied English MyLanguage value is overwritten with the new
                            ' language name.
                            myNewRow("MyLanguage") = List1.SelectedItem.ToString
                            dsMyDataSet.Tables("NewLanguage").Rows.Add(myNewRow)
                        Next

                        ' The builder makes an INSERT from the adapter's SELECT * on the current
                        ' table, and Update writes the rows added to NewLanguage.
                        myDataRowsCommandBuilder = New OleDbCommandBuilder(myDataAdapter)
                        myDataAdapter.Update(dsMyDataSet, "NewLanguage")
                        dsMyDataSet.Dispose()
                        myDataAdapter.Dispose()
                    End If
                Next

                myDataAdapter.Dispose()
                dsMyDataSet.Dispose()
                ' Once the caption rows are copied, the new language is stored in MyRecord row 1
                ' as in the branch above, and frmScreenText is opened before this form closes.
                m_FileExt = Trim(List1.SelectedItem.ToString)
                command = New OleDbCommand("Select * from MyRec")
                command.Connection = ConCigars
                command.CommandText = "UPDATE MyRecord SET LanguageScreen = ?, LanguagePrint = ? WHERE RecID = ?"
                command.Parameters.AddWithValue("@LanguageScreen", m_FileExt)
                command.Parameters.AddWithValue("@LanguagePrint", m_FileExt)
                command.Parameters.AddWithValue("@RecID", 1)
                command.ExecuteNonQuery()
                frmScreenText.Show()
                Me.Close()

            End If
        Catch ex As Exception
            Debug.Print(CStr(Err.Number) & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - cmdOK_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Saves pending edits to the country shown. UpdateCountry catches its own errors, so a failed
    ''' save does not stop the form from closing.
    ''' </summary>
    Private Sub frmCountry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        UpdateCountry()
    End Sub

    ''' <summary>
    ''' Shows the chosen file in Picture1 and stores the file's raw bytes in CountryFlag for the
    ''' country selected in List2. Because the bytes are stored unchanged, ShowRecordset decodes
    ''' them with the same Bitmap loading. Cancelling the dialog or an empty file name changes
    ''' nothing.
    ''' </summary>
    Private Sub cmdNewPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewPic.Click
        Try

            Dim imageData() As Byte
            Dim fs As System.IO.FileStream
            Dim command As OleDbCommand

            With Cmd1
                If .ShowDialog() <> DialogResult.OK Then Exit Sub

                If Len(.FileName) = 0 Then Exit Sub

                Picture1.Image = Image.FromFile(.FileName)
                fs = New System.IO.FileStream(.FileName, IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                ' The upper bound is the length minus one, so the array holds exactly the file's
                ' bytes, and one Read fills it.
                ReDim imageData(fs.Length - 1)
                fs.Read(imageData, 0, imageData.Length)
                fs.Close()


                command = New OleDbCommand("Select * from Country")
                command.Connection = ConCigars
                command.CommandText = "UPDATE Country SET CountryFlag = ? WHERE [Country] = ?"
                command.Parameters.AddWithValue("@CountryFlag", imageData)
                command.Parameters.AddWithValue("@Country", List2.SelectedItem.ToString)
                command.ExecuteNonQuery()

            End With

        Catch ex As Exception
            Debug.Print(CStr(Err.Number) & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - cmdNewPic_Click")
        End Try
    End Sub

    ''' <summary>
    ''' After Yes, an empty string is written to CountryFlag for the selected country, which
    ''' ShowRecordset reads as no picture; No and Cancel change nothing.
    ''' </summary>
    Private Sub cmdDeletePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeletePic.Click
        Try
            Dim intRetVal As Integer
            intRetVal = MessageBox.Show("Do you really want to delete this Contact Picture ?", Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If intRetVal = vbYes Then
                Dim command As OleDbCommand = New OleDbCommand("Select * from Country")
                command.Connection = ConCigars
                command.CommandText = "UPDATE Country SET CountryFlag = ? WHERE [Country] = ?"
                command.Parameters.AddWithValue("@CountryFlag", "")
                command.Parameters.AddWithValue("@Country", List2.SelectedItem.ToString)
                command.ExecuteNonQuery()
                Picture1.Image = Nothing
            End If
        Catch ex As Exception
            Debug.Print(CStr(Err.Number) & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - cmdDeletePic_Click")
        End Try
    End Sub

    Private Sub cmdCopyPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyPic.Click
        ' copy the Picture to the Clipbard
        My.Computer.Clipboard.Clear()
        ' SetImage needs a picture in Picture1. With none only the clipboard is cleared.
        If Picture1.Image IsNot Nothing Then My.Computer.Clipboard.SetImage(Picture1.Image)
    End Sub

    ''' <summary>
    ''' Shows the clipboard image, writes it to TempPicture.bmp in the program folder and reads that
    ''' file back, so the image is stored in CountryFlag as file bytes, as cmdNewPic_Click stores a
    ''' picked file. Each paste overwrites the same temporary file. Without an image on the
    ''' clipboard, only a message is shown.
    ''' </summary>
    Private Sub cmdPastePic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPastePic.Click
        Try
            If My.Computer.Clipboard.ContainsImage = True Then
                Picture1.Image = My.Computer.Clipboard.GetImage
                Picture1.Image.Save(My.Application.Info.DirectoryPath & "\TempPicture.bmp") 'Save the picture in a Temp File

                Dim fs As System.IO.FileStream 'Dimention the filestream
                fs = New System.IO.FileStream(My.Application.Info.DirectoryPath & "\TempPicture.bmp", IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read) 'Initialise the File Stream
                Dim imageData(fs.Length - 1) As Byte 'Dimension a byte array
                fs.Read(imageData, 0, fs.Length) 'Read the FileStream contents
                fs.Close()

                Dim command As OleDbCommand = New OleDbCommand("Select * from Country")
                command.Connection = ConCigars
                command.CommandText = "UPDATE Country SET CountryFlag = ? WHERE [Country] = ?"
                command.Parameters.AddWithValue("@CountryFlag", imageData)
                ' The row is picked by the name selected in List2, not by strCountry.
                command.Parameters.AddWithValue("@Country", List2.SelectedItem.ToString)
                command.ExecuteNonQuery()
            Else
                MsgBox("The Clipbord does not contain any valid image!")
            End If

        Catch ex As Exception
            Debug.Print(CStr(Err.Number) & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - cmdPastePic")
        End Try
    End Sub

End Class
