' Edits the user's own record (row 1 of MyRecord), the colours and background pictures of the
' forms (the FormSetUp row), and the pictures stored in ButtonPictures. List3 shows the picture
' names and List3_1 holds each picture's ButtonPictureID at the same index. Code finds the chosen
' picture's ID through List3_1.SelectedItem once List3_1.SelectedIndex has been set from List3.
' Picture3 shows the chosen picture, and the import and paste buttons store images as JPEG bytes
' written through a temporary file. Settings are read into the fields on load, the colour combos
' preview on this form, and closing writes names and settings back before the main window
' refreshes its colours.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class frmUser
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Scratch SQL text that each method assigns right before its own query, so no method depends
	''' on a value another left behind.
	''' </summary>
	Private strSql As String
	''' <summary>
	''' Holds the result of the last SelectThisBackPic, and ShowPictureRecords reads row 0 of its
	''' Pictures table. It must therefore hold at least one row before that call.
	''' </summary>
	Private dsButtonPictures As DataSet

	''' <summary>
	''' Imports a picture file. The image is decoded, saved again as JPEG, read back as bytes and
	''' added as a new ButtonPictures row, so the stored data is JPEG whatever the source format
	''' was.
	''' </summary>
	Private Sub cmdImportPic_Click(sender As System.Object, e As System.EventArgs) Handles cmdImportPic.Click
		Try
			Dim SourcePicFileName As String
			Dim filebytearray() As Byte
			With CMD1
				' Cleared first so that a cancelled dialog leaves it empty and the length check
				' below exits before anything is stored.
				.FileName = ""
				.Title = "Load Picture from disk"
				.ShowDialog()
				If Len(.FileName) = 0 Then Exit Sub

				Picture3.Image = Bitmap.FromFile(.FileName)

				' Each import and paste overwrites the same TempPicture.jpeg under m_Path, because
				' Save replaces an existing file.
				SourcePicFileName = IO.Path.Combine(m_Path, "TempPicture.jpeg")
				Picture3.Image.Save(SourcePicFileName, ImageFormat.Jpeg)

				Dim fsImage As New IO.FileStream(SourcePicFileName, _
				   IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

				' The array is sized to the file, so a 20000-byte file gives indices 0 to 19999.
				ReDim filebytearray(fsImage.Length - 1)
				fsImage.Read(filebytearray, 0, filebytearray.Length)
				fsImage.Close()

				' SELECT * gives the adapter the full schema, so NewRow has every column and the
				' command builder can derive the INSERT from it.
				strSql = "SELECT * FROM ButtonPictures"

				Dim dsButtonPictures As New DataSet
				Dim daButtonPictures As New OleDbDataAdapter(strSql, ConCigars)
				daButtonPictures.Fill(dsButtonPictures, "Pictures")

				Dim drButtonPicturesRow As DataRow
				drButtonPicturesRow = dsButtonPictures.Tables("Pictures").NewRow

				' The dialog's full FileName becomes the picture's name. It can be changed in
				' txtBackPictureName, which UpdatePictureRecords saves.
				drButtonPicturesRow("PictureName") = CMD1.FileName
				drButtonPicturesRow("ButtonPicture") = filebytearray

				dsButtonPictures.Tables("Pictures").Rows.Add(drButtonPicturesRow)
				' The builder is never used by name, but creating it attaches it to the adapter
				' and supplies the INSERT that Update runs for the added row.
				Dim cmdbground As New OleDbCommandBuilder(daButtonPictures)
				daButtonPictures.Update(dsButtonPictures, "Pictures")
				dsButtonPictures.Dispose()
				dsButtonPictures = Nothing
				daButtonPictures.Dispose()
				daButtonPictures = Nothing

				' The name typed for the picture shown is saved before the lists are reloaded.
				UpdatePictureRecords()
				' The list shows the new picture, selected.
				LoadList3()
				' Selecting by text sets List3's index, which raises List3_SelectedIndexChanged
				' and shows the new picture as read back from the table. If two entries share the
				' name, the first one is selected.
				List3.SelectedItem = CMD1.FileName
			End With

		Catch ex As Exception
			' The user is told when an import fails; the details go to debug output.
			Debug.Print(Err.Number & vbCrLf & ex.Message & vbCrLf & ex.StackTrace & " - " & "frmUser: cmdImportPic")
			MsgBox(ex.Message, MsgBoxStyle.Information, "")
		End Try

	End Sub

	''' <summary>
	''' Deletes the picture whose ID List3_1 has selected, but only after Yes. DialogResult.Yes and
	''' vbYes are both 6, so the Integer comparison holds. Only the row and Picture3 change; the
	''' lists keep their entries until LoadList3 next runs.
	''' </summary>
	Private Sub cmdDeleteBackPic_Click(sender As System.Object, e As System.EventArgs) Handles cmdDeleteBackPic.Click
		Dim res As Integer = MessageBox.Show("Do you really want to delete this Screen Picture ?", Text, _
				MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

		If res = vbYes Then
			Dim cmd As OleDbCommand

			' With ID 7 selected this reads WHERE CLng(ButtonPictureID) = '7'. With nothing
			' selected, SelectedItem is Nothing and CLng gives 0.
			strSql = "DELETE * from ButtonPictures WHERE CLng(ButtonPictureID) = '" & (CLng(List3_1.SelectedItem)) & "'"
			' execute SQL.
			cmd = New OleDbCommand(strSql, ConCigars)
			cmd.ExecuteNonQuery()

			Picture3.Image = Nothing
		End If
	End Sub

	Private Sub cmdCopyBackPic_Click(sender As System.Object, e As System.EventArgs) Handles cmdCopyBackPic.Click
		' SetImage throws if Picture3 has no image, so with none shown nothing is copied.
		If Me.Picture3.Image Is Nothing Then Exit Sub
		My.Computer.Clipboard.Clear()
		My.Computer.Clipboard.SetImage(Me.Picture3.Image)
	End Sub

	''' <summary>
	''' Replaces the stored bytes of the selected picture with the clipboard image, converted to
	''' JPEG through the same temporary file as an import. The name and ID stay as they are. The
	''' clipboard is cleared after either branch, so a second paste needs a new copy.
	''' </summary>
	Private Sub cmdPasteBackPic_Click(sender As System.Object, e As System.EventArgs) Handles cmdPasteBackPic.Click
		Try

			If My.Computer.Clipboard.ContainsImage Then
				If File.Exists(My.Application.Info.DirectoryPath & "\" & "TempPicture.bmp") Then
					Kill(My.Application.Info.DirectoryPath & "\" & "TempPicture.bmp")
				End If

				Picture3.Image = My.Computer.Clipboard.GetImage
				Picture3.Image.Save(IO.Path.Combine(m_Path, "TempPicture.jpeg"), ImageFormat.Jpeg)
				Dim NewPath = m_Path & "\" & "TempPicture.jpeg"

				Dim fsImage As New IO.FileStream(NewPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

				' load the picture file into memory
				Dim myImage(fsImage.Length - 1) As Byte
				fsImage.Read(myImage, 0, fsImage.Length)
				fsImage.Close()

				' The text given here is replaced by the UPDATE below before anything runs.
				Dim myCommand As New OleDb.OleDbCommand("Select * from ButtonPictures")

				myCommand.Connection = ConCigars
				' OLE DB binds ? placeholders by position, not by the names given to AddWithValue.
				' The parameters must therefore be added in placeholder order: the bytes first,
				' then the ID.
				myCommand.CommandText = "UPDATE ButtonPictures SET ButtonPicture = ? WHERE ButtonPictureID = ?"
				myCommand.Parameters.AddWithValue("@ButtonPicture", myImage)
				myCommand.Parameters.AddWithValue("@ButtonPictureID", CLng(List3_1.SelectedItem))

				myCommand.ExecuteNonQuery()

			Else
				MsgBox("The Clipbord does not contain any valid image!")
			End If

			My.Computer.Clipboard.Clear()

		Catch ex As Exception
			Debug.Print(Err.Number & vbCrLf & ex.Message & vbCrLf & ex.StackTrace & " - " & "frmUser: cmdPasteBackPic_Click")
			MsgBox(ex.Message, MsgBoxStyle.Information, "")
		End Try
	End Sub

	''' <summary>
	''' Starts a new picture. The name of the one shown is saved, the fields are emptied and
	''' m_NewRecord is set. The row itself is created by txtBackPictureName_LostFocus when the user
	''' leaves the name box.
	''' </summary>
	Private Sub cmdNewBackgroundPicRecord_Click(sender As System.Object, e As System.EventArgs) Handles cmdNewBackgroundPicRecord.Click
		UpdatePictureRecords()
		ClearPictureRecords()
		m_NewRecord = True
		txtBackPictureName.Focus()
	End Sub

	''' <summary>
	''' Empties only the name box and the picture; both lists and their selections stay as they are.
	''' </summary>
	Private Sub ClearPictureRecords()
		txtBackPictureName.Text = ""
		Picture3.Image = Nothing
	End Sub

	''' <summary>
	''' Runs the same delete as cmdDeleteBackPic_Click. Then, whenever any picture rows exist, it
	''' reloads the lists and selects the first entry, and this reload happens after No or Cancel
	''' too.
	''' </summary>
	Private Sub cmdDeleteBackgroundPic_Click(sender As System.Object, e As System.EventArgs) Handles cmdDeleteBackgroundPic.Click
		Dim res As Integer = MessageBox.Show("Do you really want to delete this Screen Picture ?", Text, _
				MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

		If res = vbYes Then
			Dim cmd As OleDbCommand

			strSql = "DELETE * from ButtonPictures WHERE CLng(ButtonPictureID) = '" & (CLng(List3_1.SelectedItem)) & "'"
			' execute SQL.
			cmd = New OleDbCommand(strSql, ConCigars)
			cmd.ExecuteNonQuery()

			Picture3.Image = Nothing
		End If

		If SelectSortBackPic() Then
			LoadList3()
			' Setting index 0 raises List3_SelectedIndexChanged. LoadList3 has just emptied
			' List3_1, so it has no selection when UpdatePictureRecords runs there, and no name is
			' written to another row.
			List3.SelectedIndex = 0
		End If
	End Sub

	''' <summary>
	''' Returns True when ButtonPictures has at least one row; the rows are read only to be counted,
	''' and any error counts as empty.
	''' </summary>
	Private Function SelectSortBackPic() As Boolean
		Try
			Dim dsComposite As DataSet
			Dim daComposite As OleDbDataAdapter

			strSql = "SELECT * FROM ButtonPictures ORDER BY PictureName"
			daComposite = New OleDbDataAdapter(strSql, ConCigars)
			dsComposite = New DataSet
			daComposite.Fill(dsComposite, "Pictures")

			If dsComposite.Tables("Pictures").Rows.Count > 0 Then
				daComposite.Dispose()
				daComposite = Nothing
				Return True
			End If

			daComposite.Dispose()
			daComposite = Nothing
			Return False

		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Refills both lists from ButtonPictures in name order. Each row's name and ID are added
	''' together, so index i in List3 and index i in List3_1 are the same row.
	''' </summary>
	Private Sub LoadList3()
		List3.Items.Clear()
		List3_1.Items.Clear()

		' Load the picture names into List3 and the ButtonPictureID into the List3_1
		strSql = "SELECT * FROM ButtonPictures ORDER BY Picturename"
		Dim daButtonPicture As OleDbDataAdapter
		daButtonPicture = New OleDbDataAdapter(strSql, ConCigars)

		Dim dsButtonPicture As DataSet
		dsButtonPicture = New DataSet
		daButtonPicture.Fill(dsButtonPicture, "ButtonPictures")

		If dsButtonPicture.Tables("ButtonPictures").Rows.Count > 0 Then
			Dim iRow As Integer
			For iRow = 0 To dsButtonPicture.Tables("ButtonPictures").Rows.Count - 1
				List3.Items.Add(dsButtonPicture.Tables("ButtonPictures").Rows(iRow)("Picturename").ToString)
				' Stored as Long so that CLng(List3_1.SelectedItem) elsewhere gets the same number
				' back.
				List3_1.Items.Add(CLng(dsButtonPicture.Tables("ButtonPictures").Rows(iRow)("ButtonPictureID")))
			Next
		End If
	End Sub

	''' <summary>
	''' Loads the row of the picture selected in List3_1 into dsButtonPictures and says whether it
	''' exists, with any error giving False. For ID 7 the text ends in ="7", because Chr(34) puts
	''' double quotes around the number.
	''' </summary>
	Private Function SelectThisBackPic() As Boolean
		Try
			Dim dsPictureComposite As DataSet
			Dim daPictureComposite As OleDbDataAdapter

			strSql = "SELECT * FROM ButtonPictures WHERE CLng(ButtonPictureID) ="
			strSql = strSql & Chr(34) & CLng(List3_1.SelectedItem) & Chr(34)

			daPictureComposite = New OleDbDataAdapter(strSql, ConCigars)
			dsPictureComposite = New DataSet
			daPictureComposite.Fill(dsPictureComposite, "Pictures")
			' ShowPictureRecords reads the picture from here.
			dsButtonPictures = dsPictureComposite

			' The field is already replaced at this point, so a False result leaves
			' ShowPictureRecords an empty table, where Rows(0) throws.
			If dsPictureComposite.Tables("Pictures").Rows.Count > 0 Then
				daPictureComposite.Dispose()
				daPictureComposite = Nothing
				Return True
			End If

			daPictureComposite.Dispose()
			daPictureComposite = Nothing
			Return False

		Catch
			Return False
		End Try
	End Function

	''' <summary>
	''' Shows the picture chosen in List3, and the order of steps matters. The name typed for the
	''' previous picture is saved while List3_1 still selects that picture. Only then is List3_1
	''' moved to the same index, so that its ID picks the new row.
	''' </summary>
	Private Sub List3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles List3.SelectedIndexChanged
		UpdatePictureRecords()
		ClearPictureRecords()
		' Keeps the ID list on the same row as the name list. When List3 is at -1 this clears
		' List3_1's selection too, and the query below then uses 0.
		List3_1.SelectedIndex = List3.SelectedIndex
		strSql = "SELECT * FROM ButtonPictures WHERE CLng(ButtonPictureID) ="
		strSql = strSql & Chr(34) & CLng(List3_1.SelectedItem) & Chr(34)

		Dim daPictureComposite As OleDbDataAdapter
		daPictureComposite = New OleDbDataAdapter(strSql, ConCigars)
		Dim dsPictureComposite As DataSet
		dsPictureComposite = New DataSet
		daPictureComposite.Fill(dsPictureComposite, "Pictures")

		If dsPictureComposite.Tables("Pictures").Rows.Count > 0 Then
			txtBackPictureName.Text = dsPictureComposite.Tables("Pictures").Rows(0)("Picturename").ToString & ""

			If dsPictureComposite.Tables("Pictures").Rows(0)("ButtonPicture") IsNot DBNull.Value Then
				Dim imdata1() As Byte
				imdata1 = dsPictureComposite.Tables("Pictures").Rows(0)("ButtonPicture")
				Dim streamimage1 As New IO.MemoryStream(imdata1)
				Dim picImage As Image = Image.FromStream(streamimage1)
				Picture3.Image = picImage

				' A copy of the decoded image, which no longer needs the stream once it is closed.
				Dim bm As New Bitmap(picImage)
				streamimage1.Close()

				Picture3.Image = bm
			Else
				Picture3.Image = Nothing
			End If
		End If
	End Sub

	''' <summary>
	''' Shows row 0 of dsButtonPictures in the name box and in Picture3. It needs SelectThisBackPic
	''' to have returned True, since with no row Rows(0) throws.
	''' </summary>
	Private Sub ShowPictureRecords()
		txtBackPictureName.Text = dsButtonPictures.Tables("Pictures").Rows(0)("PictureName").ToString & ""

		If dsButtonPictures.Tables("Pictures").Rows(0)("ButtonPicture") IsNot DBNull.Value Then
			Dim imdata() As Byte
			imdata = dsButtonPictures.Tables("Pictures").Rows(0)("ButtonPicture")
			Dim streamimage As New IO.MemoryStream(imdata)
			Dim picImage As Image = Image.FromStream(streamimage)
			Picture3.Image = picImage

			Dim bm As New Bitmap(streamimage)
			streamimage.Close()

			Picture3.Image = bm
		Else
			Picture3.Image = Nothing
		End If
	End Sub

	''' <summary>
	''' Previews the button text colour on the two sample buttons, using the colour SelectColors
	''' gives for the chosen name.
	''' </summary>
	Private Sub cboButtonForeColor_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboButtonForeColor.SelectedIndexChanged
		cmdButtonSetUp.ForeColor = SelectColors(cboButtonForeColor.Text)
		cmdDefault.ForeColor = SelectColors(cboButtonForeColor.Text)
	End Sub

	''' <summary>
	''' Creates the row for a new picture only while m_NewRecord is set. The name is stored trimmed
	''' and ButtonPicture stays empty until an image is pasted. The lists are then rebuilt and the
	''' last entry is selected, which shows it.
	''' </summary>
	Private Sub txtBackPictureName_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtBackPictureName.LostFocus
		If m_NewRecord Then
			strSql = "SELECT * FROM ButtonPictures"
			Dim daPictures As OleDbDataAdapter
			Dim drPicturesRow As DataRow
			Dim dsPictures As New DataSet
			daPictures = New OleDbDataAdapter(strSql, ConCigars)
			daPictures.Fill(dsPictures, "Pictures")
			drPicturesRow = dsPictures.Tables("Pictures").NewRow
			drPicturesRow("Picturename") = Trim(txtBackPictureName.Text)
			dsPictures.Tables("Pictures").Rows.Add(drPicturesRow)
			Dim cmdbground As New OleDbCommandBuilder(daPictures)
			daPictures.Update(dsPictures, "Pictures")
			dsPictures.Dispose()
			dsPictures = Nothing
			daPictures.Dispose()
			daPictures = Nothing

			' Ordered by ID here, unlike LoadList3's name order, so the list positions differ from
			' that order until LoadList3 runs again.
			strSql = "SELECT * FROM ButtonPictures ORDER BY ButtonPictureID"
			dsPictures = New DataSet
			daPictures = New OleDbDataAdapter(strSql, ConCigars)
			daPictures.Fill(dsPictures, "Pictures")

			List3.Items.Clear()
			List3_1.Items.Clear()
			Dim iRow As Integer
			For iRow = 0 To dsPictures.Tables("Pictures").Rows.Count - 1
				List3.Items.Add(dsPictures.Tables("Pictures").Rows(iRow)("Picturename").ToString)
				List3_1.Items.Add(CLng(dsPictures.Tables("Pictures").Rows(iRow)("ButtonPictureID")))
			Next

			' Selecting the last entry raises List3_SelectedIndexChanged. List3_1 was just
			' refilled with no selection, so nothing is saved there, and the row is then read back
			' and shown.
			List3.SelectedIndex = List3.Items.Count - 1
			' Cleared only after the row exists, so leaving the name box again does not add a
			' second row.
			m_NewRecord = False
		End If
	End Sub

	''' <summary>
	''' Saves the name typed for the picture shown. The lists still point at that picture when another
	''' is chosen; with none chosen there is nothing to save.
	''' </summary>
	Private Sub UpdatePictureRecords()
		If List3_1.SelectedIndex < 0 Then Exit Sub
		' Positional parameters again: the name first, then the ID, matching the placeholder
		' order.
		Dim myCommand As New OleDbCommand("UPDATE ButtonPictures SET PictureName = ? WHERE ButtonPictureID = ?", ConCigars)
		myCommand.Parameters.AddWithValue("@PictureName", Trim(txtBackPictureName.Text))
		myCommand.Parameters.AddWithValue("@ButtonPictureID", CLng(List3_1.SelectedItem))
		myCommand.ExecuteNonQuery()
	End Sub

	''' <summary>
	''' The choice lists are filled before ShowSettings sets their Text, so a stored value matches
	''' an item and its SelectedIndexChanged previews it. Any failure shows the message and closes
	''' the form.
	''' </summary>
	Private Sub frmUser_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		Try
			LoadColors()
			LoadCountryList("CountryLanguage", cboLanguageScreen, cboLanguagePrint)
			LoadCountryList("Currency", cboCurrency)
			ShowSettings()
			LoadList3()
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Information, "")
			Err.Clear()
			Me.Close()
		End Try
	End Sub

	''' <summary>
	''' Saves the picture name, then all settings, then has the main window apply the colours. With
	''' On Error Resume Next, a failing step is skipped and the next still runs.
	''' </summary>
	Private Sub frmUser_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Closing goes on whatever fails, also when the main window and its connections are gone.
		On Error Resume Next
		UpdatePictureRecords()
		UpdateSettings()
		' The main window shows the new colours at once.
		frmMyCigars.ShowColors()
	End Sub

	''' <summary>
	''' frmHelp learns which form asked through its Label1 text before it is shown.
	''' </summary>
	Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
		With frmHelp
			.Label1.Text = "frmUser"
			.Show()
		End With
	End Sub

	''' <summary>
	''' Adds every KnownColor name, in enum order, to each of the nine colour combos, so all of them
	''' offer the same list. Nothing is cleared first, so a second call would list each name twice.
	''' </summary>
	Private Sub LoadColors()
		For Each strColor As String In [Enum].GetNames(GetType(KnownColor))
			For Each cboColor As ComboBox In New ComboBox() {cboMenu1Color, cboToolStrip1Color, cboFormBackColor, cboFormForegroundColor, _
					cboFrameBackgroundColor, cboFrameForegroundColor, cboTextForeColor, cboButtonForeColor, cboStatus1Color}
				cboColor.Items.Add(strColor)
			Next
		Next
	End Sub

	''' <summary>
	''' Each value of a Country column once (languages, currencies): ORDER BY puts equal values next
	''' to each other.
	''' </summary>
	Private Sub LoadCountryList(ByVal strColumn As String, ByVal ParamArray cboList() As ComboBox)
		Dim strRecord As String = ""
		' strColumn is spliced into the SQL and also used as the row key below, so it must be a
		' real column of Country.
		strSql = "SELECT * FROM Country ORDER BY " & strColumn
		Dim daCountry As New OleDbDataAdapter(strSql, ConCigars)
		Dim dsCountry As New DataSet
		daCountry.Fill(dsCountry, "Country")
		For Each drCountry As DataRow In dsCountry.Tables("Country").Rows
			' Example: values English, English, French arrive in that order, strRecord moves from
			' English to French, and each is added once. Blank values are never added.
			If drCountry(strColumn).ToString <> "" And drCountry(strColumn).ToString <> strRecord Then
				strRecord = drCountry(strColumn).ToString
				For Each cboCountry As ComboBox In cboList
					cboCountry.Items.Add(strRecord)
				Next
			End If
		Next
	End Sub

	''' <summary>
	''' MyRecord row 1 and the FormSetUp row in the fields. A colour shown in its combo colours its
	''' part of the preview through the combo's SelectedIndexChanged.
	''' </summary>
	Private Sub ShowSettings()
		strSql = "SELECT * FROM MyRecord WHERE RecID = ?"
		Dim daSettings As New OleDbDataAdapter(strSql, ConCigars)
		' The ? placeholder receives RecID 1, the only MyRecord row this form edits.
		daSettings.SelectCommand.Parameters.AddWithValue("@RecID", 1)
		' A fresh DataSet replaces any earlier one, then receives the MyRecord and FormSetUp
		' tables under those names.
		dsMyRec = New DataSet
		daSettings.Fill(dsMyRec, "MyRecord")
		' Rows(0) throws when MyRecord has no row with RecID 1, and frmUser_Load then reports the
		' error and closes the form.
		With dsMyRec.Tables("MyRecord").Rows(0)
			Text0.Text = .Item("FirstName").ToString
			Text1.Text = .Item("LastName").ToString
			Text2.Text = .Item("Address1").ToString
			Text3.Text = .Item("Address2").ToString
			Text4.Text = .Item("PostalCode").ToString
			Text5.Text = .Item("Town").ToString
			Text19.Text = .Item("County").ToString
			Text6.Text = .Item("Country").ToString
			Text7.Text = .Item("PhoneNumber").ToString
			Text8.Text = .Item("FaxNumber").ToString
			cboLanguageScreen.Text = .Item("LanguageScreen").ToString
			cboLanguagePrint.Text = .Item("LanguagePrint").ToString
			cboCurrency.Text = .Item("Currency").ToString
			' CBool throws on a DBNull column, so these Yes/No fields must hold a value.
			Check1.Checked = CBool(.Item("UseWord"))
			Check5.Checked = CBool(.Item("UseWordView"))
			Text9.Text = .Item("MailAdresse").ToString
			Text10.Text = .Item("SMTPserver").ToString
			Check4.Checked = CBool(.Item("SMTPlogin"))
			Text16.Text = .Item("UserName").ToString
			Text17.Text = .Item("Password").ToString
			Text18.Text = .Item("SMTPport").ToString
		End With

		strSql = "SELECT * FROM FormSetUp"
		daSettings = New OleDbDataAdapter(strSql, ConCigars)
		daSettings.Fill(dsMyRec, "FormSetUp")
		' The query has no WHERE, so only the first FormSetUp row is shown.
		With dsMyRec.Tables("FormSetUp").Rows(0)
			cboMenu1Color.Text = .Item("Menu1Color").ToString
			cboToolStrip1Color.Text = .Item("ToolStrip1Color").ToString
			cboFormBackColor.Text = .Item("FormBackColor").ToString
			cboFormForegroundColor.Text = .Item("FormForegroundColor").ToString
			cboFrameBackgroundColor.Text = .Item("FrameBackgroundColor").ToString
			cboFrameForegroundColor.Text = .Item("FrameForegroundColor").ToString
			cboTextForeColor.Text = .Item("FormTextForeColor").ToString
			cboButtonForeColor.Text = .Item("ButtonForeColor").ToString
			cboStatus1Color.Text = .Item("Status1Color").ToString
			txtToolStrip1BackPic.Text = .Item("ToolStrip1PictureName").ToString
			txtToolStrip1BackPicID.Text = .Item("ToolStrip1PictureID").ToString
			txtButtonPictureName.Text = .Item("ButtonPictureName").ToString
			txtButtonPictureID.Text = .Item("ButtonPictureID").ToString
			txtStatus1PictureName.Text = .Item("StatusStrip1PictureName").ToString
			txtStatus1PictureID.Text = .Item("StatusStrip1PictureID").ToString
		End With
		FilesToolStripMenuItem.ForeColor = SelectColors(cboMenu1Color.Text)
		For Each tsItem As ToolStripItem In ToolStrip1.Items
			tsItem.ForeColor = SelectColors(cboToolStrip1Color.Text)
		Next
		' The preview images come from the main window. The button picture is taken as shown
		' there, and the toolstrip and status pictures are read by the IDs just loaded.
		cmdButtonSetUp.BackgroundImage = frmMyCigars.picButtonBackPicture.Image
		ToolStrip1.BackgroundImage = frmMyCigars.ReadPicture(txtToolStrip1BackPicID.Text)
		Status1.BackgroundImage = frmMyCigars.ReadPicture(txtStatus1PictureID.Text)
		ToolStripStatusLabel1.BackgroundImage = Status1.BackgroundImage
		ToolStripStatusLabel2.BackgroundImage = Status1.BackgroundImage
	End Sub

	''' <summary>
	''' The fields back into MyRecord row 1 and the FormSetUp row, both read again first, since
	''' frmSelectBackPic writes FormSetUp (the chosen pictures) while this form is open.
	''' </summary>
	Private Sub UpdateSettings()
		strSql = "SELECT * FROM MyRecord WHERE RecID = ?"
		Dim da As New OleDbDataAdapter(strSql, ConCigars)
		da.SelectCommand.Parameters.AddWithValue("@RecID", 1)
		Dim ds As New DataSet
		' AddWithKey loads the primary key, which the command builder needs to generate the UPDATE
		' for the changed row.
		da.MissingSchemaAction = MissingSchemaAction.AddWithKey
		da.Fill(ds, "MyRecord")
		With ds.Tables("MyRecord").Rows(0)
			.Item("FirstName") = Text0.Text
			.Item("LastName") = Text1.Text
			.Item("Address1") = Text2.Text
			.Item("Address2") = Text3.Text
			.Item("PostalCode") = Text4.Text
			.Item("Town") = Text5.Text
			.Item("County") = Text19.Text
			.Item("Country") = Text6.Text
			.Item("PhoneNumber") = Text7.Text
			.Item("FaxNumber") = Text8.Text
			.Item("LanguageScreen") = cboLanguageScreen.Text
			.Item("LanguagePrint") = cboLanguagePrint.Text
			.Item("Currency") = cboCurrency.Text
			.Item("UseWord") = Check1.Checked
			.Item("UseWordView") = Check5.Checked
			.Item("MailAdresse") = Text9.Text
			.Item("SMTPserver") = Text10.Text
			.Item("SMTPlogin") = Check4.Checked
			.Item("UserName") = Text16.Text
			.Item("Password") = Text17.Text
			' Val reads the leading number, so "25x" gives 25 and empty text gives 0, and the port
			' field never fails conversion.
			.Item("SMTPport") = Val(Text18.Text)
		End With
		' Attached as in cmdImportPic_Click, here so that Update gets an UPDATE command.
		Dim cbMyRecord As New OleDbCommandBuilder(da)
		da.Update(ds, "MyRecord")

		strSql = "SELECT * FROM FormSetUp"
		' A new adapter fills the second table into the same DataSet. The first builder stays with
		' the old adapter, so each Update uses commands for its own table.
		da = New OleDbDataAdapter(strSql, ConCigars)
		da.MissingSchemaAction = MissingSchemaAction.AddWithKey
		da.Fill(ds, "FormSetUp")
		With ds.Tables("FormSetUp").Rows(0)
			.Item("Menu1Color") = cboMenu1Color.Text
			.Item("ToolStrip1Color") = cboToolStrip1Color.Text
			.Item("FormBackColor") = cboFormBackColor.Text
			.Item("FormForegroundColor") = cboFormForegroundColor.Text
			.Item("FrameBackgroundColor") = cboFrameBackgroundColor.Text
			.Item("FrameForegroundColor") = cboFrameForegroundColor.Text
			.Item("FormTextForeColor") = cboTextForeColor.Text
			.Item("ButtonForeColor") = cboButtonForeColor.Text
			.Item("Status1Color") = cboStatus1Color.Text
		End With
		Dim cbFormSetUp As New OleDbCommandBuilder(da)
		da.Update(ds, "FormSetUp")
	End Sub

	Private Sub cboLanguageScreen_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboLanguageScreen.SelectedIndexChanged
		' The chosen language is the screen language at once, and the main window shows it.
		m_FileExt = cboLanguageScreen.Text
		frmMyCigars.ReadText()
	End Sub

	''' <summary>
	''' Each colour combo previews its choice on one part of this form; UpdateSettings stores the
	''' values when the form closes.
	''' </summary>
	Private Sub cboFormBackColor_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFormBackColor.SelectedIndexChanged
		Panel1.BackColor = SelectColors(cboFormBackColor.Text)
	End Sub

	Private Sub cboFormForegroundColor_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFormForegroundColor.SelectedIndexChanged
		Panel1.ForeColor = SelectColors(cboFormForegroundColor.Text)
	End Sub

	Private Sub cboFrameBackgroundColor_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFrameBackgroundColor.SelectedIndexChanged
		Frame4.BackColor = SelectColors(cboFrameBackgroundColor.Text)
	End Sub

	Private Sub cboFrameForegroundColor_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFrameForegroundColor.SelectedIndexChanged
		Frame4.ForeColor = SelectColors(cboFrameForegroundColor.Text)
	End Sub

	Private Sub cboTextForeColor_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboTextForeColor.SelectedIndexChanged
		Label64.ForeColor = SelectColors(cboTextForeColor.Text)
	End Sub

	Private Sub cboStatus1Color_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboStatus1Color.SelectedIndexChanged
		ToolStripStatusLabel1.ForeColor = SelectColors(cboStatus1Color.Text)
		ToolStripStatusLabel2.ForeColor = SelectColors(cboStatus1Color.Text)
	End Sub

	Private Sub cmdLoadToolStrip1BackPic_Click(sender As System.Object, e As System.EventArgs) Handles cmdLoadToolStrip1BackPic.Click
		' frmSelectBackPic's txtField names the target: 1 the toolstrip, 2 the buttons, 3 the status bar.
		frmSelectBackPic.txtField.Text = "1"
		' Show is not modal, so this form stays open and usable while the picture is chosen.
		frmSelectBackPic.Show()
	End Sub

	Private Sub cmdLoadButtonPicture_Click(sender As System.Object, e As System.EventArgs) Handles cmdLoadButtonPicture.Click
		frmSelectBackPic.txtField.Text = "2"
		frmSelectBackPic.Show()
	End Sub

	Private Sub cmdLoadStatus1Picture_Click(sender As System.Object, e As System.EventArgs) Handles cmdLoadStatus1Picture.Click
		frmSelectBackPic.txtField.Text = "3"
		frmSelectBackPic.Show()
	End Sub

End Class
