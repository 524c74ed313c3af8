' Lets the user pick one of the pictures stored in the ButtonPictures table, previews it, and
' records it in the FormSetUp settings row as the background for one of three parts of frmUser. On
' load, Me_Activate sets the form text for the current language and the stored colors, then fills
' two parallel lists: List1 shows the names and List1_1 holds the matching IDs at the same index.
' Choosing a name moves List1_1 to that index, and ShowPictureRecords loads that ID's image into
' Picture1. cmdUsePicture takes the target number from txtField, saves the preview to disk,
' updates FormSetUp and frmUser, and closes the dialog.
Imports System.Data.OleDb
Public Class frmSelectBackPic
    ''' <summary>
    ''' Each method assigns its own query here before using it, so no query carries over from one
    ''' call to the next.
    ''' </summary>
    Dim strSql As String
    ''' <summary>
    ''' Filled by SelectSortBackPic with the rows sorted by PictureName and read by LoadList1, so it
    ''' must be loaded before the lists are built.
    ''' </summary>
    Dim dsButtonPictures As DataSet
    Private Sub cmdUsePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUsePicture.Click

        ' The number in txtField picks the target: 1 is the main toolstrip, 2 the buttons and 3
        ' the status bar. Text that is not a number makes CInt throw.
        ' With no picture shown there is nothing to use, and the dialog stays open.
        If Picture1.Image Is Nothing Then Exit Sub
        Select Case CInt(txtField.Text)
            Case 1

                frmUser.txtToolStrip1BackPic.Text = txtName.Text
                ' List1_1 holds the Long ID at the same index as the chosen name; with nothing
                ' selected, CLng(Nothing) gives 0.
                frmUser.txtToolStrip1BackPicID.Text = CStr(CLng(List1_1.SelectedItem)) 'ButtonPictureID 

                'Save backpicture as Picture1.jpg
                Me.Picture1.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "Picture1.jpg"))

                'Update FormSetUp
                strSql = "SELECT * FROM FormSetUp"
                Dim da As New OleDb.OleDbDataAdapter(strSql, ConCigars)
                Dim ds As New DataSet
                ' AddWithKey loads the primary key, which the command builder needs to generate an
                ' UPDATE; without a key, Update fails.
                da.MissingSchemaAction = MissingSchemaAction.AddWithKey
                da.Fill(ds, "FormSetUp")
                ' Only the first FormSetUp row holds settings; an empty table makes Rows(0) throw.
                With ds.Tables("FormSetUp").Rows(0)
                    .Item("ToolStrip1PictureName") = txtName.Text 'PictureName
                    .Item("ToolStrip1PictureID") = CLng(List1_1.SelectedItem) 'PictureID 
                End With
                ' The builder attaches to da and supplies its UPDATE command when Update runs; the
                ' variable is never read otherwise.
                Dim custCB As OleDbCommandBuilder = New OleDbCommandBuilder(da)
                ' Update sends only modified rows, here the single edited settings row.
                da.Update(ds, "FormSetUp")

                ds.Dispose()
                ds = Nothing
                da.Dispose()
                da = Nothing

                'Show backpicture
                frmUser.ToolStrip1.BackgroundImage = Picture1.Image


            Case 2

                frmUser.txtButtonPictureName.Text = txtName.Text
                frmUser.txtButtonPictureID.Text = CStr(CLng(List1_1.SelectedItem)) 'ButtonPictureID 

                'Save backpicture as Picture1.jpg
                Me.Picture1.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "Picture1.jpg"))

                'Update FormSetUp
                strSql = "SELECT * FROM FormSetUp"
                ' The same steps as case 1, applied to the button picture columns.
                Dim da As New OleDb.OleDbDataAdapter(strSql, ConCigars)
                Dim ds As New DataSet
                da.MissingSchemaAction = MissingSchemaAction.AddWithKey
                da.Fill(ds, "FormSetUp")
                With ds.Tables("FormSetUp").Rows(0)
                    .Item("ButtonPictureName") = txtName.Text 'PictureName
                    .Item("ButtonPictureID") = CLng(List1_1.SelectedItem) 'PictureID 
                End With
                Dim custCB As OleDbCommandBuilder = New OleDbCommandBuilder(da)
                da.Update(ds, "FormSetUp")

                ds.Dispose()
                ds = Nothing
                da.Dispose()
                da = Nothing

                'Show the button picture in the main form, from which the other forms take it
                frmMyCigars.ShowColors()

            Case 3

                frmUser.txtStatus1PictureName.Text = txtName.Text
                frmUser.txtStatus1PictureID.Text = CStr(CLng(List1_1.SelectedItem)) 'StatusPictureID 

                'Save backpicture as Picture1.jpg
                Me.Picture1.Image.Save(IO.Path.Combine(My.Application.Info.DirectoryPath, "Picture1.jpg"))

                strSql = "SELECT * FROM FormSetUp"
                ' The same steps again, for the status bar columns.
                Dim da As New OleDb.OleDbDataAdapter(strSql, ConCigars)
                Dim ds As New DataSet
                da.MissingSchemaAction = MissingSchemaAction.AddWithKey
                da.Fill(ds, "FormSetUp")
                With ds.Tables("FormSetUp").Rows(0)
                    .Item("StatusStrip1PictureName") = txtName.Text 'PictureName
                    .Item("StatusStrip1PictureID") = CLng(List1_1.SelectedItem) 'PictureID 
                End With
                Dim custCB As OleDbCommandBuilder = New OleDbCommandBuilder(da)
                da.Update(ds, "FormSetUp")

                'Show backpicture
                frmUser.Status1.BackgroundImage = Picture1.Image
                ' Both status labels get the image as well, so they match the strip behind them.
                frmUser.ToolStripStatusLabel1.BackgroundImage = Picture1.Image
                frmUser.ToolStripStatusLabel2.BackgroundImage = Picture1.Image

        End Select
        ' Runs after every case, so a number other than 1, 2 or 3 closes the dialog without
        ' changing anything.
        Me.Close()

    End Sub
    Private Sub frmSelectBackPic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' An error while reading text, colors or pictures shows its message, and the dialog
            ' then closes.
            Me_Activate()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Err.Clear()
            Me.Close()
            Exit Sub
        End Try
    End Sub
    Private Sub LoadList1() 'ButtonPictures
        List1.Items.Clear()
        List1_1.Items.Clear()
        ' An empty table leaves both lists cleared.
        If dsButtonPictures.Tables("ButtonPictures").Rows.Count <= 0 Then Exit Sub
        For X As Integer = 0 To dsButtonPictures.Tables("ButtonPictures").Rows.Count - 1
            With dsButtonPictures.Tables("ButtonPictures").Rows(X)
                List1.Items.Add(.Item("PictureName").ToString())
                ' Names and IDs are added in the same order, so indexes match: if row 0 is "Alpha"
                ' with ID 7, then List1(0) is "Alpha" and List1_1(0) is 7.
                List1_1.Items.Add(CLng(.Item("ButtonPictureID").ToString()))
            End With
        Next
    End Sub
    Private Sub ShowPictureRecords() 'ButtonPictureID 
        ' The ID is compared as a converted number against a quoted value; ID 7 gives ... = "7".
        strSql = "SELECT * FROM ButtonPictures WHERE CLng(ButtonPictureID) ="
        strSql = strSql & """" & CStr(CLng(List1_1.SelectedItem)) & """" 'ButtonPictureID 
        Dim da As New OleDb.OleDbDataAdapter(strSql, ConCigars)
        Dim ds As New DataSet
        da.Fill(ds, "ButtonPictures")
        ' Assumes the ID matches a row; with none, Rows(0) throws.
        txtName.Text = ds.Tables("ButtonPictures").Rows(0).Item("PictureName").ToString()
        ' An empty ButtonPicture field leaves the previous preview on screen.
        If ds.Tables("ButtonPictures").Rows(0).Item("ButtonPicture").ToString = "" Then Exit Sub
        With ds.Tables("ButtonPictures").Rows(0)
            If .Item("ButtonPicture").ToString = "" Then Picture1.Image = Nothing : Exit Sub
            Dim data As Byte() = CType(.Item("ButtonPicture"), Byte())
            If data Is Nothing Then Me.Picture1.Image = Nothing : Exit Sub
            Dim ms As New System.IO.MemoryStream(data)
            ' The previous preview is let go before the new picture replaces it.
            If Me.Picture1.Image IsNot Nothing Then Me.Picture1.Image.Dispose()
            Me.Picture1.Image = System.Drawing.Image.FromStream(ms)
            ' The bitmap is a copy of the decoded image, built while the stream is still open, so
            ' it no longer needs the stream; it then replaces the image taken from the stream.
            Dim MyBitmap As New Bitmap(Me.Picture1.Image)
            Me.Picture1.Image.Dispose()
            ms.Close()
            Me.Picture1.Image = MyBitmap
            Picture1.Refresh()
            StretchSourcePictureFromPicture(MyBitmap, Picture1)
        End With
    End Sub
    Private Sub Me_Activate()
        'Show form Language
        ReadText()

        'Show form colors
        ShowColors()

        ' The lists are built only when the query succeeded and returned rows; on a query error
        ' they stay as the designer left them, with no message shown.
        If SelectSortBackPic() = True Then LoadList1() 'ButtonPictures
    End Sub
    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged
        ' Keeps the ID list on the same index, so the lookups that read List1_1.SelectedItem get
        ' the ID of the chosen name.
        List1_1.SelectedIndex = List1.SelectedIndex
        ' The check only confirms that the table still has rows; it does not depend on which name
        ' was chosen.
        If SelectThisBackPic() = True Then ShowPictureRecords() 'ButtonPictures
    End Sub
    Private Function SelectSortBackPic() As Boolean 'ButtonPictures
        Try
            strSql = "SELECT * FROM ButtonPictures ORDER BY PictureName"
            Dim da As New OleDb.OleDbDataAdapter(strSql, ConCigars)
            Dim ds As New DataSet
            da.Fill(ds, "ButtonPictures")
            dsButtonPictures = ds
            If ds.Tables("ButtonPictures").Rows.Count > 0 Then Return True Else Return False
        Catch ex As Exception
            Err.Clear()
            ' A failed query reports False instead of raising, so Me_Activate skips filling the
            ' list.
            Return False
        End Try
    End Function
    Private Function SelectThisBackPic() As Boolean 'ButtonPictures
        Try
            strSql = "SELECT * FROM ButtonPictures ORDER BY PictureName"
            Dim da As New OleDb.OleDbDataAdapter(strSql, ConCigars)
            Dim ds As New DataSet
            da.Fill(ds, "ButtonPictures")
            If ds.Tables("ButtonPictures").Rows.Count > 0 Then Return True Else Return False
        Catch ex As Exception
            Err.Clear()
            Return False
        End Try
    End Function
    Private Sub ReadText()
        'Show form text
        strSql = "SELECT * FROM frmSelectBackPic WHERE CStr(MyLanguage) = ?"
        Dim da As New OleDb.OleDbDataAdapter(strSql, ConLanguage)
        ' OleDb binds the ? placeholder by position, so the parameter name has no effect;
        ' appending "" turns a Nothing extension into an empty string.
        da.SelectCommand.Parameters.AddWithValue("@MyLanguage", m_FileExt & "")
        Dim ds As New DataSet
        da.Fill(ds, "Language")
        ' When the current language has no row, the English row is loaded instead.
        If ds.Tables("Language").Rows.Count <= 0 Then
            'No records, load default English
            ds.Dispose() : ds = Nothing
            da.Dispose() : da = Nothing
            strSql = "SELECT * FROM frmSelectBackPic WHERE CStr(MyLanguage) ="
            strSql = strSql & """" & "English" & """"
            da = New OleDb.OleDbDataAdapter(strSql, ConLanguage)
            ds = New DataSet
            da.Fill(ds, "Language")
        End If

        ' If English is missing too, Rows(0) throws, and the Load handler reports the error and
        ' closes the form.
        With ds.Tables("Language").Rows(0)
            Me.Text = .Item("Form").ToString
            Label1.Text = .Item("label1").ToString
            cmdUsePicture.Text = .Item("cmdUsePicture").ToString
        End With
    End Sub
    Private Sub ShowColors()
        strSql = "SELECT * FROM FormSetUp"
        Dim da As New OleDb.OleDbDataAdapter(strSql, ConCigars)
        Dim ds As New DataSet
        da.Fill(ds, "FormSetUp")
        ' With no settings row, the designer colors stay in place.
        If ds.Tables("FormSetUp").Rows.Count > 0 Then
            Me.BackColor = mCigar.SelectColors(ds.Tables("FormSetUp").Rows(0).Item("FormBackColor").ToString) : 'Form Back Color
            Label1.ForeColor = mCigar.SelectColors(ds.Tables("FormSetUp").Rows(0).Item("FormTextForeColor").ToString()) 'Form forecolor
            cmdUsePicture.ForeColor = mCigar.SelectColors(ds.Tables("FormSetUp").Rows(0).Item("ButtonForeColor").ToString) : 'Button fore color 
            ' Uses whatever image frmMyCigars currently shows for buttons, so this button follows
            ' the main form's button picture.
            cmdUsePicture.BackgroundImage = frmMyCigars.picButtonBackPicture.Image 'Button Back picture
        End If
    End Sub

End Class
