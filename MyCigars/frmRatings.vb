Option Explicit On

Imports System.Data
Imports System.Data.OleDb

Public Class frmRatings

  '*** Class Level variables and Objects needed for Procedures:
  Dim strSql As String
  Dim boolFirst As Boolean

  'Instantiate DataSet Object
  Dim dsCigarRatings As DataSet
  'Language Object:
  Dim dsLanguage As DataSet


  Private Sub LoadList1()
    '*** Read Ratings: 
    Dim MyDataSet As New DataSet

    'Setup command object to get Ratings:
    strSql = "SELECT * FROM CigarRatings ORDER BY RatingNo"
    Dim myCommand As New OleDbDataAdapter(strSql, ConCigars)

    ' Fill the DataSet.
    myCommand.Fill(MyDataSet, "CigarRatings")

    '*** Fill ListBox:
    ' The lists are cleared even when the table is empty, so a deleted last rating goes too.
    List1.Items.Clear()
    List1_1.Items.Clear()
    If MyDataSet.Tables("CigarRatings").Rows.Count > 0 Then
      Dim i As Integer
      For i = 0 To MyDataSet.Tables("CigarRatings").Rows.Count - 1
        List1.Items.Add(MyDataSet.Tables("CigarRatings").Rows(i).Item("RatingNo"))
        ' List1_1 is a hidden list of RatingIDs kept index-for-index with List1; every add or
        ' clear must touch both lists in the same order.
        List1_1.Items.Add(CLng(MyDataSet.Tables("CigarRatings").Rows(i).Item("RatingID")))
      Next i
    End If


  End Sub

  Private Sub ShowColors()
    Dim strBackColor As String, strTextForeColor As String

    'Read User form Set Up data:
    strSql = "SELECT * FROM FormSetUp"
    'Get data reader
    Dim myCommand As New OleDbDataAdapter(strSql, ConCigars)
    'Create empty data set
    Dim ds As New DataSet
    'Fill data set
    myCommand.Fill(ds, "FormSetUp")
    ' Only the first FormSetUp row is used; with no rows, the designer colours stay.
    If ds.Tables("FormSetUp").Rows.Count > 0 Then
      Dim dr As DataRow = ds.Tables("FormSetUp").Rows(0)

      '*** The Form:
      strBackColor = dr("FormBackColor").ToString
      strTextForeColor = dr("FormTextForeColor").ToString
      Me.BackColor = SelectColors(strBackColor)

      Label1.ForeColor = SelectColors(strTextForeColor)
      Label2.ForeColor = SelectColors(strTextForeColor)
      Label3.ForeColor = SelectColors(strTextForeColor)

      Frame1.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
      Frame1.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)

      'Close Data Reader:
      dr = Nothing
      ds.Dispose()
      ds = Nothing
      myCommand.Dispose()
      myCommand = Nothing
    End If 'If ds.Tables
  End Sub

  Private Sub ReadText()
    'Read Language and set up form text
    strSql = "SELECT * FROM frmRatings " & "WHERE CStr(MyLanguage) = ?"

    'Get data reader
    Dim myCommand As New OleDbDataAdapter(strSql, ConLanguage)
    ' Appending an empty string turns a Nothing extension into "" so the parameter always has a
    ' value.
    myCommand.SelectCommand.Parameters.AddWithValue("@MyLanguage", m_FileExt & "")
    'Create empty data set
    dsLanguage = New DataSet
    'Fill data set
    myCommand.Fill(dsLanguage, "Language")

    'Check if there are form in this language
    If dsLanguage.Tables("Language").Rows.Count <= 0 Then
      'No Language form, English is default
      strSql = "SELECT * FROM frmRatings " & "WHERE CStr(MyLanguage) =" & _
        "'" & "English" & "'"
      ' English is the fallback when no rows match the chosen language; if English has no rows
      ' either, Rows(0) throws and Load shows the message and closes the form.
      myCommand = New OleDbDataAdapter(strSql, ConLanguage)
      dsLanguage = New DataSet
      myCommand.Fill(dsLanguage, "Language")
    End If

    '*** Fill form with language text:
    Dim dr As DataRow = dsLanguage.Tables("Language").Rows(0)
    'Form
    Me.Text = dr("Form").ToString
    'Labels
    Label1.Text = dr("Label1").ToString
    Label2.Text = dr("Label2").ToString
    Label3.Text = dr("Label3").ToString

    Frame1.Text = dr("Frame1").ToString

    'Close Data Reader:
    dr = Nothing
  End Sub

  Private Sub frmRatings_Activated(ByVal sender As Object, _
                           ByVal e As System.EventArgs) Handles MyBase.Activated


    ' Load sets boolFirst, so the list is filled and the first rating selected only on the first
    ' activation, not each time the form regains focus.
    If boolFirst = False Then Exit Sub

    LoadList1()
    'Select first index:
    If List1.Items.Count > 0 Then List1.SelectedIndex = 0
    'reset flag:
    boolFirst = False
  End Sub

  Private Sub frmRatings_FormClosing(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                Handles MyBase.FormClosing
    'Save Ratings.
    UpdateRatings()
  End Sub

  Private Sub frmRatings_Load(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      'Read Language and set up form text
      ReadText()

      'Read User form Set Up data:
      ShowColors()

      'Set flag:
      boolFirst = True

    Catch ex As Exception
      ' Any failure reading text or colours ends with the form closing, so the ratings are never
      ' loaded.
      MsgBox(ex.Message, MsgBoxStyle.Information, "")
      Me.Close()
    End Try
  End Sub

  Private Sub UpdateRatings()
    '*** Update CigarRatings:

    'Check for no data errors:

    If Len(TextBox1.Text) = 0 Then
      ' An empty rating is never written; the user only hears a beep and gets focus back,
      ' including when the form is closing.
      Beep()
      TextBox1.Focus()
      Exit Sub
    End If

    '*** Update CigarRatings:
    Dim myDataSet As DataSet
    Dim myCommand As OleDbDataAdapter
    Dim myCBuilder As OleDbCommandBuilder
    Dim mydatarow As DataRow

    ' The ID comes from the hidden list's selection, which is the rating whose text is in the
    ' boxes.
    strSql = "SELECT * FROM CigarRatings WHERE CLng(RatingID) =" & _
   """" & CLng(List1_1.SelectedItem) & """"

    myDataSet = New DataSet
    myCommand = New OleDbDataAdapter(strSql, ConCigars)
    myCommand.Fill(myDataSet, "CigarRatings")
    If myDataSet.Tables("CigarRatings").Rows.Count > 0 Then
      mydatarow = myDataSet.Tables("CigarRatings").Rows(0)

      'Save Rating:
      mydatarow("RatingNo") = TextBox1.Text

      mydatarow("RatingText") = TextBox2.Text

      ' The command builder must exist before Update so the adapter can generate the UPDATE from
      ' the SELECT.
      myCBuilder = New OleDbCommandBuilder(myCommand)
      myCommand.Update(myDataSet, "CigarRatings")

      'Close data row
      mydatarow = Nothing
    End If

    myDataSet.Dispose()
    myDataSet = Nothing
    myCommand.Dispose()
    myCommand = Nothing
  End Sub


  Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged

    ' UpdateRatings runs before the hidden list is synced, so List1_1 still points at the previous
    ' rating and the text boxes' edits are saved to that record before they are overwritten.
    On Error Resume Next


    '*** Update Ratings if necessary:
    UpdateRatings()
    If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, Me.Text)

    TextBox1.Text = ""
    TextBox2.Text = ""

    'Sync listbox indexes:
    List1_1.SelectedIndex = List1.SelectedIndex

    If SelectRating() Then
      Dim dr As DataRow = dsCigarRatings.Tables("CigarRatings").Rows(0)

      TextBox1.Text = dr("RatingNo").ToString
      TextBox2.Text = dr("RatingText").ToString & ""
      dr = Nothing
    End If
  End Sub

  Private Function SelectRating() As Boolean
    Try

      'Setup command object to get Ratings:
      strSql = "SELECT * FROM CigarRatings WHERE CLng(RatingID) =" & _
        """" & CLng(List1_1.SelectedItem) & """"


      'Create empty data set
      dsCigarRatings = New DataSet
      'Fill data set
      Dim myCommand As New OleDbDataAdapter(strSql, ConCigars)
      myCommand.Fill(dsCigarRatings, "CigarRatings")
      If dsCigarRatings.Tables("CigarRatings").Rows.Count > 0 Then
        Return True
      Else
        ' No match or any error returns False, and the caller leaves both text boxes blank.
        Return False
      End If
      'Catch exception
    Catch ex As Exception
      Return False
    End Try
  End Function

  Private Sub btnHelp_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnHelp.Click
    'Show Help Screen
    With frmHelp
      ' The help form reads this form's name from its Label1 to choose what to show.
      .Label1.Text = "frmRatings"
      .Show()
    End With
  End Sub


  Private Sub btnDelete_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnDelete.Click
    '*** Delete Rating
    'Ask user first
    Dim value As Integer
    value = MessageBox.Show("Do you really want to delete this Cigar Rating ?", _
                     Me.Text, MessageBoxButtons.YesNoCancel, _
                              MessageBoxIcon.Question)
    ' Only Yes deletes; No and Cancel still reload the list and select the first rating.
    If value = DialogResult.Yes Then
      'Delete record
      strSql = "DELETE * from CigarRatings WHERE CLng(RatingID) = " & _
       "'" & CLng(List1_1.SelectedItem) & "'"
      Dim myCommand As New OleDbCommand(strSql, ConCigars)
      myCommand.ExecuteNonQuery()
    End If

    LoadList1()
    ' Setting the index fires SelectedIndexChanged, which fills the text boxes for that rating.
    If List1.Items.Count > 0 Then List1.SelectedIndex = 0
  End Sub


  Private Sub btnNew_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles btnNew.Click

    '*** Insert New Rating:
    Dim MyDataSet As DataSet
    Dim myCommand As OleDbDataAdapter
    Dim myCBuilder As OleDbCommandBuilder
    Dim mydatarow_base As DataRow
    Dim x As Integer

    '*** Update Rating if necessary:
    UpdateRatings()

    '*** Insert Rating:
    strSql = "SELECT * FROM CigarRatings"

    'Create empty data set
    MyDataSet = New DataSet
    myCommand = New OleDbDataAdapter(strSql, ConCigars)
    myCommand.Fill(MyDataSet, "CigarRatings")

    'Get rating:
    mydatarow_base = MyDataSet.Tables("CigarRatings").NewRow

    'Default rating:
    mydatarow_base("RatingNo") = "???"

    'Update table:
    MyDataSet.Tables("CigarRatings").Rows.Add(mydatarow_base)

    ' Saving the current edit first keeps it from being lost when the lists are rebuilt below.
    myCBuilder = New OleDbCommandBuilder(myCommand)
    myCommand.Update(MyDataSet, "CigarRatings")

    '*** Read Ratings: Again:

    'Setup command object to get Ratings:
    strSql = "SELECT * FROM CigarRatings ORDER BY RatingID"

    'Create empty data set
    MyDataSet = New DataSet
    ' Retrieves the records from the CigarRatings Table.
    myCommand = New OleDbDataAdapter(strSql, ConCigars)
    ' Fill the DataSet.
    myCommand.Fill(myDataSet, "CigarRatings")

    '*** Fill ListBox:
    'Empty list box first:
    List1.Items.Clear()
    List1_1.Items.Clear()
    ' Ordered by RatingID, not RatingNo, so the last entry selected below is the row with the
    ' highest ID.
    For x = 0 To myDataSet.Tables("CigarRatings").Rows.Count - 1
      List1.Items.Add(myDataSet.Tables("CigarRatings").Rows(x).Item("RatingNo"))
      'The following is hidden:
      List1_1.Items.Add(CLng(myDataSet.Tables("CigarRatings").Rows(x).Item("RatingID")))
    Next x

    '*** Set Last Rating as selected:
    List1.SelectedIndex = List1.Items.Count - 1

    TextBox1.Text = "???"
    TextBox1.Focus()

  End Sub 'btnNew_Click

End Class
