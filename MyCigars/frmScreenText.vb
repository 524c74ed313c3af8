''' <summary>
''' Lets the user browse and edit the tables of the language database in a grid. On its first
''' activation the form lists that database's tables, loads its own label text for the current
''' language, applies the colours stored in FormSetUp and fills the language list from Country.
''' Double-clicking a table loads it into Grid1 through the shared adapter and dataset fields. The
''' update button writes Grid1's edits back through that same adapter, so a table has to be opened
''' before saving.
''' </summary>
Public Class frmScreenText

	''' <summary>
	''' Gates the Activated handler so the setup runs once, not every time the form regains focus.
	''' </summary>
	Dim boolFirst As Boolean = True
#Region "grid 1"
	Dim tableName As String
	Dim BindingSource1 As New BindingSource

	''' <summary>
	''' myAdapter, ds and tableName are set together by the table double-click and read together by
	''' the update button.
	''' </summary>
	Dim myAdapter As New OleDb.OleDbDataAdapter
	Dim ds As DataSet
	Dim strSql As String
	Dim intLanguage As Integer

	Dim dsLanguage As DataSet
#End Region


	Private Sub LoadCountry()
		lstLanguage.Items.Clear()

		Try
			strSql = "SELECT * FROM Country ORDER BY CountryLanguage"
			Dim myAdapterData As New OleDb.OleDbDataAdapter(strSql, ConCigars)
			Dim DsData As New DataSet()
			myAdapterData.Fill(DsData, "Country")

			Dim ValCompare As String = ""
			' Rows arrive sorted by CountryLanguage, so ValCompare drops adjacent repeats:
			' English, English, French gives English, French. Blank and "N/A" entries are skipped
			' without resetting ValCompare.
			For i As Integer = 0 To DsData.Tables("Country").Rows.Count - 1
				If DsData.Tables("Country").Rows(i)("CountryLanguage").ToString <> "" Then
					If ValCompare <> DsData.Tables("Country").Rows(i)("CountryLanguage").ToString Then
						If DsData.Tables("Country").Rows(i)("CountryLanguage").ToString <> "N/A" Then
							lstLanguage.Items.Add(DsData.Tables("Country").Rows(i)("CountryLanguage").ToString)
							ValCompare = DsData.Tables("Country").Rows(i)("CountryLanguage").ToString
						End If
					End If
				End If
			Next

		Catch ex As Exception
			Debug.Print(Err.Number & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - LoadCountry")
		End Try
	End Sub

	Private Function TableNames() As Boolean
		Try
			Dim restrictions(3) As String
			restrictions(0) = Nothing
			restrictions(1) = Nothing
			restrictions(2) = Nothing
			' The fourth restriction is the table type, so only user tables are listed, not views
			' or system tables.
			restrictions(3) = "TABLE"

			Dim schemaTable As DataTable = ConLanguage.GetSchema("tables", restrictions)
			dgvTables.DataSource = schemaTable

			Return True

		Catch ex As Exception
			Dim trace As New StackTrace(ex, True)
			Dim frame As StackFrame = trace.GetFrame(trace.FrameCount - 1)
			Dim method As System.Reflection.MemberInfo = frame.GetMethod()
			Debug.Print(method.Name + ": " + ex.ToString())
			Return False
		End Try
	End Function

	Private Sub ShowColors()
		strSql = "SELECT * FROM FormSetUp"
		Dim myAdapterData As New OleDb.OleDbDataAdapter(strSql, ConCigars)
		Dim ds As New DataSet()
		myAdapterData.Fill(ds, "FormSetUp")

		' Only the first FormSetUp row is used; with no rows the designer colours stay.
		If ds.Tables("FormSetUp").Rows.Count > 0 Then
			Dim BackColor As String = ds.Tables("FormSetUp").Rows(0)("FormBackColor").ToString
			Dim TextColor As String = ds.Tables("FormSetUp").Rows(0)("FormTextForeColor").ToString

			Me.BackColor = SelectColors(BackColor)
			Label1.ForeColor = SelectColors(TextColor)
			Label2.ForeColor = SelectColors(TextColor)
			Label3.ForeColor = SelectColors(TextColor)
			btnUpdateRecordset.ForeColor = SelectColors(ds.Tables("FormSetUp").Rows(0)("ButtonForeColor").ToString & "")
			btnUpdateRecordset.BackgroundImage = frmMyCigars.picButtonBackPicture.Image
			Grid1.BackgroundColor = SelectColors(BackColor)
		End If

		ds.Dispose() : ds = Nothing
		myAdapterData.Dispose() : myAdapterData = Nothing
	End Sub

	Private Sub ReadText()
		strSql = "SELECT * FROM frmScreenText WHERE CStr(MyLanguage) = ?"

		Dim myAdapterData As New OleDb.OleDbDataAdapter(strSql, ConLanguage)
		' The language key comes from m_FileExt, and CStr in the query compares it as text.
		myAdapterData.SelectCommand.Parameters.AddWithValue("MyLanguage", m_FileExt & "")
		dsLanguage = New DataSet()
		myAdapterData.Fill(dsLanguage, "Language")

		' When the current language has no row, the English row supplies the labels instead.
		If dsLanguage.Tables("Language").Rows.Count <= 0 Then
			strSql = "SELECT * FROM frmScreenText WHERE CStr(MyLanguage) ="
			strSql &= """English"""
			myAdapterData = New OleDb.OleDbDataAdapter(strSql, ConLanguage)
			dsLanguage = New DataSet()
			myAdapterData.Fill(dsLanguage, "Language")
		End If

		With dsLanguage.Tables("Language").Rows(0)
			Label1.Text = .Item("Label1").ToString & ""
			Label2.Text = .Item("Label2").ToString & ""
			Label3.Text = .Item("Label3").ToString & ""
		End With

		dsLanguage.Dispose() : dsLanguage = Nothing
		myAdapterData.Dispose() : myAdapterData = Nothing

	End Sub

	Private Sub frmScreenText_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		' Any failing step is skipped rather than stopping the handler, so boolFirst is still
		' cleared at the end.
		On Error Resume Next
		If boolFirst = False Then Exit Sub

        If TableNames() Then
            ReadText()
            ShowColors()
            LoadCountry()
        Else
            ShowColors()
            ReadText()
            Beep()
            MsgBox(dsLanguage.Tables("Language").Rows(0)("Msg1").ToString)
        End If

		Grid1.EnableHeadersVisualStyles = False
		Grid1.DefaultCellStyle.WrapMode = DataGridViewTriState.True

		boolFirst = False
	End Sub

#Region "Datagrid 1"
	Private Sub dgvTables_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
	  dgvTables.CellDoubleClick
		Try
			' Commits any pending cell edit on the previously shown table before the grid is
			' rebound.
			Grid1.EndEdit()
			Grid1.Refresh()

			' point to new table 
			tableName = dgvTables.Rows(dgvTables.SelectedCells(0).RowIndex).Cells(2).Value
			myAdapter = New OleDb.OleDbDataAdapter

			' modify select command 
			Dim StrSelect As String = "SELECT * FROM [" & tableName.Replace("]", "]]") & "]"
			myAdapter.SelectCommand = New OleDb.OleDbCommand(StrSelect, mCigar.ConLanguage)

			' set to new DataSet
			ds = New DataSet(tableName)

			' fill with data
			myAdapter.Fill(ds, tableName)
			Grid1.DataSource = ds
			Grid1.DataMember = tableName

		Catch ex As Exception
			Debug.Print(ex.Message & vbNewLine & ex.StackTrace & " - dgvTables_CellDoubleClick")
		End Try
	End Sub

#End Region
	Private Sub btnUpdateRecordset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateRecordset.Click
		Try
			' The builder derives insert, update and delete commands from the select set by the
			' double-click; Update then sends only rows changed since Fill.
			Dim cb As New OleDb.OleDbCommandBuilder(myAdapter)
			' The row still holding the cursor keeps its edit pending until it is ended here.
			Grid1.BindingContext(Grid1.DataSource, Grid1.DataMember).EndCurrentEdit()
			myAdapter.Update(ds, tableName)

		Catch ex As Exception
			Debug.Print(ex.Message & vbNewLine & ex.StackTrace & " - btnUpdateRecordset_Click")
			' On failure the edits stay in ds, so the user can correct them and save again.
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
		End Try
	End Sub
End Class
