Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class frmUser
	Inherits System.Windows.Forms.Form

	Private strSql As String
	Private dsButtonPictures As DataSet

	Private Sub cmdImportPic_Click(sender As System.Object, e As System.EventArgs)
		Try
			Dim SourcePicFileName As String
			Dim filebytearray() As Byte
			With CMD1
				.FileName = ""
				.Title = "Load Picture from disk"
				.ShowDialog()
				' A cancelled dialog leaves FileName empty, so nothing is loaded or saved.
				If Len(.FileName) = 0 Then Exit Sub

				Picture3.Image = Bitmap.FromFile(.FileName)

				SourcePicFileName = m_Path & "\" & "TempPicture.jpeg"
				' The picture is re-encoded as JPEG whatever its source format, so the bytes
				' stored in ButtonPicture are always JPEG.
				Picture3.Image.Save(SourcePicFileName, ImageFormat.Jpeg)

				Dim big As New IO.FileStream(SourcePicFileName, _
				   IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

				' VB array bounds are inclusive, so Length - 1 gives exactly one slot per byte of
				' the file.
				ReDim filebytearray(big.Length - 1)
				big.Read(filebytearray, 0, filebytearray.Length)
				big.Close()

				strSql = "SELECT * FROM ButtonPictures"

				Dim dsButtonPictures As New DataSet
				Dim daButtonPictures As New OleDbDataAdapter(strSql, ConCigars)
				' The whole table is filled only to get its schema for NewRow and the builder.
				daButtonPictures.Fill(dsButtonPictures, "Pictures")

				Dim drButtonPicturesRow As DataRow
				drButtonPicturesRow = dsButtonPictures.Tables("Pictures").NewRow

				' The full path of the chosen file becomes the picture name.
				drButtonPicturesRow("ButtonPictureName") = CMD1.FileName
				drButtonPicturesRow("ButtonPicture") = filebytearray

				dsButtonPictures.Tables("Pictures").Rows.Add(drButtonPicturesRow)
				' The builder takes the INSERT command for Update from the SELECT * above. It must
				' exist before Update runs.
				Dim cmdbground As New OleDbCommandBuilder(daButtonPictures)
				daButtonPictures.Update(dsButtonPictures, "Pictures")
				dsButtonPictures.Dispose()
				dsButtonPictures = Nothing
				daButtonPictures.Dispose()
				daButtonPictures = Nothing
			End With

		Catch ex As Exception
			' Errors go only to debug output, so the user sees nothing when an import fails.
			Debug.Print(Err.Number & vbCrLf & ex.Message & vbCrLf & ex.StackTrace & " - " & "frmUser: cmdImportPic")
		End Try

	End Sub

	Private Sub cmdDeleteBackPic_Click(sender As System.Object, e As System.EventArgs)
		Dim res As Integer = MessageBox.Show("Do you really want to delete this Screen Picture ?", Text, _
				MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

		' Only Yes deletes. No and Cancel both leave the record alone.
		If res = vbYes Then
			Dim cmd As OleDbCommand

			strSql = "DELETE * from ButtonPictures WHERE CLng(ButtonPictureID) = '" & (CLng(List3_1.SelectedItem)) & "'"
			' execute SQL.
			cmd = New OleDbCommand(strSql, ConCigars)
			cmd.ExecuteNonQuery()

			Picture3.Image = Nothing
		End If
	End Sub

	Private Sub cmdCopyBackPic_Click(sender As System.Object, e As System.EventArgs)
		My.Computer.Clipboard.Clear()
		' SetImage throws if Picture3 has no image.
		My.Computer.Clipboard.SetImage(Me.Picture3.Image)
	End Sub

	Private Sub cmdPasteBackPic_Click(sender As System.Object, e As System.EventArgs)
		Dim stream As New MemoryStream

		Try

			If My.Computer.Clipboard.ContainsImage Then
				If File.Exists(My.Application.Info.DirectoryPath & "\" & "TempPicture.bmp") Then
					Kill(My.Application.Info.DirectoryPath & "\" & "TempPicture.bmp")
				End If

				Picture3.Image = My.Computer.Clipboard.GetImage
				Picture3.Image.Save(m_Path & "\" & "TempPicture.jpeg", ImageFormat.Jpeg)
				Dim NewPath = m_Path & "\" & "TempPicture.jpeg"

				Dim fsImage As New IO.FileStream(NewPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
				Dim mySr As New StreamReader(fsImage)

				' load the picture file into memory
				Dim myImage(fsImage.Length - 1) As Byte
				fsImage.Read(myImage, 0, fsImage.Length)
				fsImage.Close()

				Dim myCommand As New OleDb.OleDbCommand("Select * from ButtonPictures")

				myCommand.Connection = ConCigars
				' OleDb binds parameters by position, not by name, so the values must be added in
				' the same order as the ? marks: picture first, then ID.
				myCommand.CommandText = "UPDATE ButtonPictures SET ButtonPicture = ? WHERE ButtonPictureID = ?"
				myCommand.Parameters.AddWithValue("@ButtonPicture", myImage)
				' The paste replaces the picture of the selected existing record. It never adds a
				' row.
				myCommand.Parameters.AddWithValue("@ButtonPictureID", CLng(List3_1.SelectedItem))

				myCommand.ExecuteNonQuery()

			Else
				MsgBox("The Clipbord does not contain any valid image!")
			End If

			' The clipboard is cleared in both branches, even when it held no image.
			My.Computer.Clipboard.Clear()

		Catch ex As Exception
			Debug.Print(Err.Number & vbCrLf & ex.Message & vbCrLf & ex.StackTrace & " - " & "frmUser: cmdPasteBackPic_Click")
		End Try
	End Sub

	Private Sub cmdNewBackgroundPicRecord_Click(sender As System.Object, e As System.EventArgs)
		UpdatePictureRecords()
		ClearPictureRecords()
		' The flag is set after the fields are cleared, so the next name typed goes to a new row.
		m_NewRecord = True
		txtBackPictureName.Focus()
	End Sub

	Private Sub ClearPictureRecords()
		txtBackPictureName.Text = ""
		Picture3.Image = Nothing
	End Sub

	Private Sub cmdDeleteBackgroundPic_Click(sender As System.Object, e As System.EventArgs)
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

		' The list is reloaded only when rows remain. Setting SelectedIndex to 0 on an empty list
		' would throw. This runs whatever the answer to the prompt was.
		If SelectSortBackPic() Then
			LoadList3()
			List3.SelectedIndex = 0
		End If
	End Sub

	Private Function SelectSortBackPic() As Boolean
		Try
			Dim dsComposite As DataSet
			Dim daComposite As OleDbDataAdapter

			strSql = "SELECT * FROM ButtonPictures ORDER BY PictureName"
			daComposite = New OleDbDataAdapter(strSql, ConCigars)
			dsComposite = New DataSet
			daComposite.Fill(dsComposite, "Pictures")

			' True means the table has at least one row.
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
				List3_1.Items.Add(CLng(dsButtonPicture.Tables("ButtonPictures").Rows(iRow)("ButtonPictureID")))
			Next
		End If
	End Sub

	Private Function SelectThisBackPic() As Boolean
		Try
			Dim dsPictureComposite As DataSet
			Dim daPictureComposite As OleDbDataAdapter

			strSql = "SELECT * FROM ButtonPictures WHERE CLng(ButtonPictureID) ="
			strSql = strSql & Chr(34) & CLng(List3_1.SelectedItem) & Chr(34)

			daPictureComposite = New OleDbDataAdapter(strSql, ConCigars)
			dsPictureComposite = New DataSet
			daPictureComposite.Fill(dsPictureComposite, "Pictures")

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

	Private Sub List3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
		UpdatePictureRecords()
		ClearPictureRecords()
		' List3_1 holds the ButtonPictureID for the name at the same index in List3. Both lists
		' must be filled in the same order.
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

			' A record made in txtBackPictureName_LostFocus has a name but no picture, so
			' ButtonPicture can be DBNull.
			If dsPictureComposite.Tables("Pictures").Rows(0)("ButtonPicture") IsNot DBNull.Value Then
				Dim imdata1() As Byte
				imdata1 = dsPictureComposite.Tables("Pictures").Rows(0)("ButtonPicture")
				Dim streamimage1 As New IO.MemoryStream(imdata1)
				Dim image11 As Image = Image.FromStream(streamimage1)
				Picture3.Image = image11

				Dim bm As New Bitmap(streamimage1)
				streamimage1.Close()

				Picture3.Image = bm
			Else
				Picture3.Image = Nothing
			End If
		End If
	End Sub

	Private Sub ShowPictureRecords()
		txtBackPictureName.Text = dsButtonPictures.Tables("Pictures").Rows(0)("ButtonPictureName").ToString & ""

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

	Private Sub cboButtonForeColor_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboButtonForeColor.SelectedIndexChanged
		' Both buttons show the chosen colour as a preview.
		cmdButtonSetUp.ForeColor = SelectColors(cboButtonForeColor.Text)
		cmdDefault.ForeColor = SelectColors(cboButtonForeColor.Text)
	End Sub

	''' <summary>
	''' Only when m_NewRecord is set does leaving the name box insert a row, and that row holds only
	''' the trimmed name. A picture can be added to it later through paste, which updates by ID.
	''' </summary>
	Private Sub txtBackPictureName_LostFocus(sender As System.Object, e As System.EventArgs)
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

			strSql = "SELECT * FROM ButtonPictures ORDER BY ButtonPictureID"
			dsPictures = New DataSet
			daPictures = New OleDbDataAdapter(strSql, ConCigars)
			daPictures.Fill(dsPictures, "Pictures")

			Dim iRow As Integer
			For iRow = 0 To dsPictures.Tables("Pictures").Rows.Count - 1
				List3.Items.Add(dsPictures.Tables("Pictures").Rows(iRow)("Picturename").ToString)
				List3_1.Items.Add(CLng(dsPictures.Tables("Pictures").Rows(iRow)("ButtonPictureID")))
			Next

			' This selects the last row in ButtonPictureID order. Clearing m_NewRecord afterwards
			' stops a second insert on the next focus loss.
			List3.SelectedIndex = List3.Items.Count - 1
			m_NewRecord = False
		End If
	End Sub

End Class
