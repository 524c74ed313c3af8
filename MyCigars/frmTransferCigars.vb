' Copies cigar records from one database file to another, choosing the source rows by language,
' country, type, group, brand or a single cigar. Load fills the captions and colours from lookup
' tables. The first Activated fills the country, language and brand lists, and picking a file in
' either database combo opens FromCon or ToCon and fills the cigar, type and group lists. Each
' source selection handler runs a Select method, which replaces dsCigarFrom with the matching rows
' and shows their count, and enables one start button. That button's handler calls a Write method,
' which reruns the selection and passes each row index to WriteTransferCigars; that method inserts
' a copy into the target Cigars table through ToCon.
Imports System.Data.OleDb
Imports System.Data.DataSet
Imports System.IO
Imports System.Management
Public Class frmTransferCigars
    Dim strNameFrom As String
    Dim strNameTo As String
    ''' <summary>
    ''' Scratch text for the current SQL statement or connection string, shared by every method.
    ''' Each use overwrites it, so its value only means something right after it is built.
    ''' </summary>
    Dim strSql As String
    ''' <summary>
    ''' Set only after captions and colours load without error. Activated checks it before loading
    ''' the lists and clears it once they are loaded.
    ''' </summary>
    Dim boolFirst As Boolean

    ''' <summary>
    ''' Connection to the source file, opened when a file is picked in cboDatabase0. LoadCigarFrom
    ''' and every Select method read through it. It stays open until another source file is picked
    ''' or the form closes.
    ''' </summary>
    Dim FromCon As OleDbConnection
    ''' <summary>
    ''' Connection to the target file, opened from cboDatabase1. LoadCigarTo reads through it and
    ''' WriteTransferCigars inserts through it, so no transfer can save until a target file has been
    ''' opened.
    ''' </summary>
    Dim ToCon As OleDbConnection

    Dim dsCigarGroupFrom As DataSet
    Dim dsCigarGroupTo As DataSet
    Dim dsMyRec As DataSet
    ''' <summary>
    ''' Holds the source rows of the latest selection in table CigarFrom. LoadCigarFrom and each
    ''' Select method replace it, and WriteTransferCigars copies from it by row index, so a write
    ''' must follow the Select that built it.
    ''' </summary>
    Dim dsCigarFrom As DataSet
    ''' <summary>
    ''' Target cigars kept by LoadCigarTo in table CigarTo; WriteTransferCigars reads it only when
    ''' it exists and has rows.
    ''' </summary>
    Dim dsCigarTo As DataSet
    Dim dsCigarType As DataSet
    Dim dsCigarBrand As DataSet
    Dim dsCigarGroup As DataSet
    Dim dsCountry As DataSet
    Dim dsLanguage As DataSet
    ''' <summary>
    ''' Applies colours from the first FormSetUp row read through ConCigars: first the form back
    ''' colour and the label text colour, then the frame colours. Each stored value goes through
    ''' SelectColors. With no rows, every control keeps its designer colours.
    ''' </summary>
    Private Sub ShowColors()
        Dim strBackColor As String
        Dim strForeColor As String

        strSql = "SELECT * FROM FormSetUp"
        Dim da = New OleDbDataAdapter(strSql, ConCigars)
        Dim ds = New DataSet
        da.Fill(ds, "FormSetUp")

        If ds.Tables("FormSetUp").Rows.Count > 0 Then
            Dim dr As DataRow

            dr = ds.Tables("FormSetUp").Rows(0)

            strBackColor = dr.Item("FormBackColor").ToString
            strForeColor = dr.Item("FormTextForeColor").ToString

            Me.BackColor = SelectColors(strBackColor)
            Me.Label1.ForeColor = SelectColors(strForeColor)
            Me.Label2.ForeColor = SelectColors(strForeColor)
            Me.Label3.ForeColor = SelectColors(strForeColor)
            Me.Label4.ForeColor = SelectColors(strForeColor)
            Me.Label5.ForeColor = SelectColors(strForeColor)
            Me.Label6.ForeColor = SelectColors(strForeColor)
            Me.Label7.ForeColor = SelectColors(strForeColor)
            Me.Label8.ForeColor = SelectColors(strForeColor)
            Me.Label9.ForeColor = SelectColors(strForeColor)
            Me.Label10.ForeColor = SelectColors(strForeColor)
            Me.Label11.ForeColor = SelectColors(strForeColor)
            Me.Label12.ForeColor = SelectColors(strForeColor)
            Me.Label13.ForeColor = SelectColors(strForeColor)
            Me.Label14.ForeColor = SelectColors(strForeColor)
            Me.Label15.ForeColor = SelectColors(strForeColor)
            Me.lblDone.ForeColor = SelectColors(strForeColor)


            ' The frame columns are read into the same two variables, so the label colours have to
            ' be applied before this overwrite.
            strBackColor = dr.Item("FrameBackgroundColor").ToString
            strForeColor = dr.Item("FrameForegroundColor").ToString


            Me.Frame1.ForeColor = SelectColors(strForeColor)
            Me.Frame1.BackColor = SelectColors(strBackColor)

            Me.Frame2.ForeColor = SelectColors(strForeColor)
            Me.Frame2.BackColor = SelectColors(strBackColor)

            dr = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Loads captions from the row whose MyLanguage equals m_FileExt and falls back to the English
    ''' row when none matches. Only the first row returned is used.
    ''' </summary>
    Private Sub ShowText()
        strSql = "SELECT * FROM frmTransferCigars WHERE CStr(MyLanguage) ="
        strSql = strSql & "'" & m_FileExt & "'"
        Dim da = New OleDbDataAdapter(strSql, ConLanguage)
        dsLanguage = New DataSet
        da.Fill(dsLanguage, "Language")
        ' No row matched the current language, so the query is retried with English. If English
        ' has no row either, Rows(0) below throws, and Load catches the error, shows the message
        ' and closes the form.
        If dsLanguage.Tables("Language").Rows.Count <= 0 Then

            strSql = "SELECT * FROM frmTransferCigars WHERE CStr(MyLanguage) ="
            strSql = strSql & "'English'"
            da = New OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage = New DataSet
            da.Fill(dsLanguage, "Language")
        End If
        Dim dr As DataRow
        dr = dsLanguage.Tables("Language").Rows(0)
        Me.Text = dr.Item("Form").ToString
        Me.Label1.Text = dr.Item("Label1").ToString
        Me.Label2.Text = dr.Item("Label2").ToString
        Me.Label3.Text = dr.Item("Label3").ToString
        Me.Label4.Text = dr.Item("Label4").ToString
        Me.Label5.Text = dr.Item("Label5").ToString
        Me.Label6.Text = dr.Item("Label6").ToString
        Me.Label7.Text = dr.Item("Label7").ToString
        Me.Label8.Text = dr.Item("Label8").ToString
        Me.Label9.Text = dr.Item("Label9").ToString
        Me.Label10.Text = dr.Item("Label10").ToString
        Me.Label11.Text = dr.Item("Label11").ToString
        Me.Label12.Text = dr.Item("Label12").ToString
        Me.Label13.Text = dr.Item("Label13").ToString
        Me.Label14.Text = dr.Item("Label14").ToString
        Me.Label15.Text = dr.Item("Label15").ToString
        Me.lblDone.Text = dr.Item("lblDone").ToString

        'GroupBox1
        Me.Frame1.Text = dr.Item("Frame1").ToString

        'GroupBox2
        Me.Frame2.Text = dr.Item("Frame2").ToString

        dr = Nothing
    End Sub
    ''' <summary>
    ''' Fills both country combos from the Country table, then both language combos from the same
    ''' table ordered by language, so the source and target sides offer the same choices.
    ''' </summary>
    Private Sub LoadCountry()
        Dim da As OleDbDataAdapter

        Me.cboCountry0.Items.Clear()
        Me.cboCountry1.Items.Clear()

        strSql = "SELECT * FROM Country ORDER BY Country"
        Dim ds As DataSet = New DataSet
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "Country")
        Dim intCount As Integer
        If ds.Tables("Country").Rows.Count > 0 Then

            For intCount = 0 To ds.Tables("Country").Rows.Count - 1
                Me.cboCountry0.Items.Add(ds.Tables("Country").Rows(intCount).Item("Country").ToString)
                Me.cboCountry1.Items.Add(ds.Tables("Country").Rows(intCount).Item("Country").ToString)
            Next
        End If

        Me.cboLanguage0.Items.Clear()
        Me.cboLanguage1.Items.Clear()

        strSql = "SELECT * FROM Country ORDER BY CountryLanguage"
        ds = New DataSet
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "Country")

        If ds.Tables("Country").Rows.Count > 0 Then
            Dim strName As String
            strName = ""
            ' Because the rows are sorted by language, equal languages arrive together, and
            ' comparing each one with the last value added drops the repeats. Blank languages are
            ' skipped and do not reset strName. Example: blank, English, English, French adds
            ' English and then French.
            For intCount = 0 To ds.Tables("Country").Rows.Count - 1
                If ds.Tables("Country").Rows(intCount).Item("CountryLanguage").ToString <> "" Then
                    If strName <> ds.Tables("Country").Rows(intCount).Item("CountryLanguage").ToString Then
                        Me.cboLanguage0.Items.Add(ds.Tables("Country").Rows(intCount).Item("CountryLanguage").ToString)
                        Me.cboLanguage1.Items.Add(ds.Tables("Country").Rows(intCount).Item("CountryLanguage").ToString)
                        strName = ds.Tables("Country").Rows(intCount).Item("CountryLanguage").ToString
                    End If
                End If
            Next
        End If

        ds.Dispose()
        ds = Nothing

        da.Dispose()
        da = Nothing
    End Sub

    ''' <summary>
    ''' Offers one fixed file name on both sides. The database handlers pass the chosen text
    ''' unchanged as the Data Source.
    ''' </summary>
    Private Sub LoadDatabase()
        On Error Resume Next

        Me.cboDatabase0.Items.Clear()
        Me.cboDatabase1.Items.Clear()
        Me.cboDatabase0.Items.Add("Cigars.db2")
        Me.cboDatabase1.Items.Add("Cigars.db2")

    End Sub
    ''' <summary>
    ''' Fills cboCigar0 with names and lstCigar0 with each row's CigarCounter in the same order, so
    ''' index i of the combo and index i of the list describe the same row.
    ''' cboCigar0_SelectedIndexChanged relies on this to turn a name into a key.
    ''' </summary>
    Private Sub LoadCigarFrom()
        Dim da As OleDbDataAdapter

        Me.cboCigar0.Items.Clear()
        Me.lstCigar0.Items.Clear()
        strSql = "SELECT * FROM Cigars ORDER BY CigarName"
        dsCigarFrom = New DataSet
        da = New OleDbDataAdapter(strSql, FromCon)
        da.Fill(dsCigarFrom, "CigarFrom")
        Dim intCount As Integer
        If dsCigarFrom.Tables("CigarFrom").Rows.Count > 0 Then
            For intCount = 0 To dsCigarFrom.Tables("CigarFrom").Rows.Count - 1
                Me.cboCigar0.Items.Add(dsCigarFrom.Tables("CigarFrom").Rows(intCount).Item("CigarName").ToString)
                ' CLng throws on a null counter. The error reaches the Try in
                ' cboDatabase0_SelectedIndexChanged, which leaves both lists partly filled and
                ' skips LoadType and LoadGroup.
                Me.lstCigar0.Items.Add(CLng(dsCigarFrom.Tables("CigarFrom").Rows(intCount).Item("CigarCounter")))
            Next
        End If
        da.Dispose()
        da = Nothing
    End Sub
    ''' <summary>
    ''' Target-side counterpart of LoadCigarFrom, reading through ToCon. The dataset it keeps in
    ''' dsCigarTo is the one WriteTransferCigars looks at.
    ''' </summary>
    Private Sub LoadCigarTo()
        Dim da As OleDbDataAdapter

        Me.cboCigar1.Items.Clear()
        Me.lstCigar1.Items.Clear()
        strSql = "SELECT * FROM Cigars ORDER BY CigarName"
        dsCigarTo = New DataSet
        da = New OleDbDataAdapter(strSql, ToCon)
        da.Fill(dsCigarTo, "CigarTo")
        Dim intCount As Integer
        If dsCigarTo.Tables("CigarTo").Rows.Count > 0 Then
            For intCount = 0 To dsCigarTo.Tables("CigarTo").Rows.Count - 1
                Me.cboCigar1.Items.Add(dsCigarTo.Tables("CigarTo").Rows(intCount).Item("CigarName").ToString)
                Me.lstCigar1.Items.Add(CLng(dsCigarTo.Tables("CigarTo").Rows(intCount).Item("CigarCounter")))
            Next
        End If
        da.Dispose()
        da = Nothing
    End Sub
    ''' <summary>
    ''' Fills both group combos and their hidden key lists from CigarGroup through ConCigars, not
    ''' through either chosen file. RecordNo is the key, at the same index as each name. Clearing
    ''' both sides drops any group already chosen on either side.
    ''' </summary>
    Private Sub LoadGroup()
        Dim da As OleDbDataAdapter

        Me.cboGroup0.Items.Clear()
        Me.lstGroup0.Items.Clear()
        Me.cboGroup1.Items.Clear()
        Me.lstGroup1.Items.Clear()

        strSql = "SELECT * FROM CigarGroup ORDER BY CigarGroup"
        Dim ds As DataSet = New DataSet
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "CigarGroup")
        Dim intCount As Integer
        If ds.Tables("CigarGroup").Rows.Count > 0 Then
            For intCount = 0 To ds.Tables("CigarGroup").Rows.Count - 1
                Me.cboGroup0.Items.Add(ds.Tables("CigarGroup").Rows(intCount).Item("CigarGroup").ToString)
                Me.lstGroup0.Items.Add(CLng(ds.Tables("CigarGroup").Rows(intCount).Item("RecordNo")))
                Me.cboGroup1.Items.Add(ds.Tables("CigarGroup").Rows(intCount).Item("CigarGroup").ToString)
                Me.lstGroup1.Items.Add(CLng(ds.Tables("CigarGroup").Rows(intCount).Item("RecordNo")))
            Next
        End If

        ds.Dispose()
        ds = Nothing

        da.Dispose()
        da = Nothing
    End Sub
    ''' <summary>
    ''' Same name and key pairing as LoadGroup, for CigarType. Both database handlers call it, so
    ''' picking a file on either side clears the type choices on both sides.
    ''' </summary>
    Private Sub LoadType()
        Dim da As OleDbDataAdapter

        Me.cboType0.Items.Clear()
        Me.lstType0.Items.Clear()
        Me.cboType1.Items.Clear()
        Me.lstType1.Items.Clear()
        strSql = "SELECT * FROM CigarType ORDER BY CigarType"

        Dim ds As DataSet = New DataSet
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "CigarType")
        Dim intCount As Integer
        If ds.Tables("CigarType").Rows.Count > 0 Then
            For intCount = 0 To ds.Tables("CigarType").Rows.Count - 1
                Me.cboType0.Items.Add(ds.Tables("CigarType").Rows(intCount).Item("CigarType").ToString)
                Me.lstType0.Items.Add(CLng(ds.Tables("CigarType").Rows(intCount).Item("RecordNo")))
                Me.cboType1.Items.Add(ds.Tables("CigarType").Rows(intCount).Item("CigarType").ToString)
                Me.lstType1.Items.Add(CLng(ds.Tables("CigarType").Rows(intCount).Item("RecordNo")))
            Next
        End If

        ds.Dispose()
        ds = Nothing

        da.Dispose()
        da = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds the target-side group key list from CigarGroup through ConCigars and keeps the
    ''' fetched rows in dsCigarGroupTo.
    ''' </summary>
    Private Sub LoadGroupTo()

        Me.cboGroup1.Items.Clear()
        Me.lstGroup1.Items.Clear()

        strSql = "SELECT * FROM CigarGroup ORDER BY CigarGroup"
        dsCigarGroupTo = New DataSet
        Dim da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(dsCigarGroupTo, "CigarGroupTo")

        Dim intCount As Integer

        If dsCigarGroupTo.Tables("CigarGroupTo").Rows.Count > 0 Then
            For intCount = 0 To dsCigarGroupTo.Tables("CigarGroupTo").Rows.Count - 1
                Me.cboType1.Items.Add(dsCigarGroupTo.Tables("CigarGroupTo").Rows(intCount).Item("CigarGroup").ToString)
                Me.lstGroup1.Items.Add(CLng(dsCigarGroupTo.Tables("CigarGroupTo").Rows(intCount).Item("RecordNo")))
            Next
        End If
        da.Dispose()
        da = Nothing
    End Sub
    ''' <summary>
    ''' Replaces dsCigarFrom with the source rows whose counter equals the key in lstCigar0 and
    ''' shows how many there are. The key goes into the SQL text as a quoted number. With nothing
    ''' selected, CLng of Nothing gives 0.
    ''' </summary>
    Private Sub SelectCigar()
        Try
            strSql = "SELECT * FROM Cigars WHERE CLng(CigarCounter) ="

            strSql = strSql & Chr(34) & CLng(Me.lstCigar0.SelectedItem) & Chr(34)
            ' dsCigarFrom is replaced before the query runs, so after a failed Fill it holds no
            ' CigarFrom table.
            dsCigarFrom = New DataSet

            Dim da = New OleDbDataAdapter(strSql, FromCon)
            da.Fill(dsCigarFrom, "CigarFrom")

            txtTransfer.Text = dsCigarFrom.Tables("CigarFrom").Rows.Count

        Catch
            MsgBox(Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Selects source rows by country with a positional ? placeholder. OLE DB binds parameters by
    ''' order and ignores their names, so the single AddWithValue must match the single placeholder.
    ''' Both the column and the combo text are trimmed, so trailing spaces on either side do not
    ''' stop a match.
    ''' </summary>
    Private Sub SelectCountry()
        Try
            strSql = "SELECT * FROM Cigars WHERE Trim(CigarCountry) ="

            strSql = strSql & " ?"
            dsCigarFrom = New DataSet

            Dim da = New OleDbDataAdapter(strSql, FromCon)
            da.SelectCommand.Parameters.AddWithValue("@CigarCountry", Trim(cboCountry0.Text))
            da.Fill(dsCigarFrom, "CigarFrom")

            txtTransfer.Text = dsCigarFrom.Tables("CigarFrom").Rows.Count

        Catch
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Same parameterised pattern as SelectCountry, matching CigarLanguage against the trimmed
    ''' source language text.
    ''' </summary>
    Private Sub SelectLanguage()
        Try
            strSql = "SELECT * FROM Cigars WHERE Trim(CigarLanguage) ="

            strSql = strSql & " ?"
            dsCigarFrom = New DataSet

            Dim da = New OleDbDataAdapter(strSql, FromCon)
            da.SelectCommand.Parameters.AddWithValue("@CigarLanguage", Trim(Me.cboLanguage0.Text))
            da.Fill(dsCigarFrom, "CigarFrom")

            txtTransfer.Text = dsCigarFrom.Tables("CigarFrom").Rows.Count
        Catch
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Selects source rows whose CigarTypeID equals the RecordNo at the selected index of lstType0.
    ''' cboType0_SelectedIndexChanged keeps that index aligned with the type name.
    ''' </summary>
    Private Sub SelectType()
        Try
            strSql = "SELECT * FROM Cigars WHERE CLng(CigarTypeID) ="

            strSql = strSql & Chr(34) & CLng(lstType0.SelectedItem) & Chr(34)

            dsCigarFrom = New DataSet

            Dim da = New OleDbDataAdapter(strSql, FromCon)
            da.Fill(dsCigarFrom, "CigarFrom")

            txtTransfer.Text = dsCigarFrom.Tables("CigarFrom").Rows.Count
        Catch
            MsgBox(Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Same as SelectType, for CigarGroupID keyed by lstGroup0.
    ''' </summary>
    Private Sub SelectGroup()
        Try
            strSql = "SELECT * FROM Cigars WHERE CLng(CigarGroupID) ="

            strSql = strSql & Chr(34) & CLng(lstGroup0.SelectedItem) & Chr(34)
            dsCigarFrom = New DataSet

            Dim da = New OleDbDataAdapter(strSql, FromCon)
            da.Fill(dsCigarFrom, "CigarFrom")

            txtTransfer.Text = dsCigarFrom.Tables("CigarFrom").Rows.Count
        Catch
            MsgBox(Err.Description)
        End Try

    End Sub


    ''' <summary>
    ''' Reruns the country selection so that dsCigarFrom matches the current combo text, then copies
    ''' each row in order and steps the progress bar once per row. The result of WriteTransferCigars
    ''' is ignored, so a failing row shows its message and the loop goes on to the next row.
    ''' </summary>
    Private Sub WriteCountry()
        Dim intCount As Integer

        SelectCountry()
        For intCount = 0 To dsCigarFrom.Tables("CigarFrom").Rows.Count - 1
            Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
            WriteTransferCigars(intCount)
        Next
    End Sub
    ''' <summary>
    ''' Same pattern as WriteCountry, using the group selection.
    ''' </summary>
    Private Sub WriteGroup()
        Dim intCount As Integer

        SelectGroup()
        For intCount = 0 To dsCigarFrom.Tables("CigarFrom").Rows.Count - 1
            Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
            WriteTransferCigars(intCount)
        Next
    End Sub
    ''' <summary>
    ''' Same pattern as WriteCountry, using the brand selection.
    ''' </summary>
    Private Sub WriteBrand()
        Dim intCount As Integer

        SelectBrand()
        For intCount = 0 To dsCigarFrom.Tables("CigarFrom").Rows.Count - 1
            Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
            WriteTransferCigars(intCount)
        Next
    End Sub
    Private Sub WriteDatabaseType(ByVal sType As String)
        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Same loop as WriteCountry, over the language selection.
    ''' </summary>
    Private Sub WriteLanguage()
        Dim intCount As Integer


        SelectLanguage()
        For intCount = 0 To dsCigarFrom.Tables("CigarFrom").Rows.Count - 1
            Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
            WriteTransferCigars(intCount)
        Next

    End Sub

    ''' <summary>
    ''' Builds one new Cigars record from row intRow of dsCigarFrom and saves it. It returns True
    ''' once the update succeeds. On any exception it shows the message and returns False, and
    ''' nothing is written for that call.
    ''' </summary>
    Private Function WriteTransferCigars(ByVal intRow As Integer) As Boolean

        Try
            ' The whole target table is read only so that the adapter has a schema for NewRow and
            ' a SELECT from which the command builder can derive the INSERT. The fetched rows
            ' themselves are not changed.
            strSql = "SELECT * FROM Cigars"
            Dim da = New OleDbDataAdapter(strSql, ToCon)
            Dim ds = New DataSet
            da.Fill(ds, "CigarTo")
            Dim dr As DataRow

            dr = ds.Tables("CigarTo").NewRow
            Dim dz As DataRow
            Dim myCommandBuilder As OleDb.OleDbCommandBuilder

            If dsCigarTo IsNot Nothing AndAlso dsCigarTo.Tables("CigarTo").Rows.Count > 0 Then dz = dsCigarTo.Tables("CigarTo").Rows(0)

            ' ToString turns a null column into empty text, so text columns copy as empty text.
            ' The ID, price and stock columns go through CLng, CDbl and CInt, which throw on null
            ' and send the whole row to the Catch.
            dr("CigarLanguage") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarLanguage").ToString & ""
            dr("CigarCountry") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarCountry").ToString & ""
            dr("CigarGroup") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarGroup").ToString & ""
            dr("CigarGroupID") = CLng(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarGroupID"))
            dr("CigarBrand") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarBrand").ToString & ""
            dr("CigarBrandID") = CLng(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarBrandID"))
            dr("CigarType") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarType").ToString & ""
            dr("CigarTypeID") = CLng(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarTypeID"))
            dr("CigarName") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarName").ToString & ""
            dr("CigarRating") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarRating").ToString & ""
            dr("CigarRingSize") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarRingSize").ToString
            dr("CigarRingSizeDim") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarRingSizeDim").ToString & ""
            dr("CigarSize") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarSize").ToString & ""
            dr("CigarSizeDim") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarSizeDim").ToString & ""
            dr("CigarColor") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarColor").ToString & ""
            dr("CigarFlavor") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarFlavor").ToString & ""
            dr("CigarCrafted") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarCrafted").ToString & ""
            dr("CigarStore") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarStore").ToString & ""
            dr("CigarStoreID") = CLng(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarStoreID"))
            dr("CigarPurchasePrice") = CDbl(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarPurchasePrice"))
            dr("CigarPurchasePriceDim") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarPurchasePriceDim").ToString & ""
            dr("CigarStoreComments") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarStoreComments").ToString & ""
            ' A date is copied as text in m_strDateFormat only when the source value parses as a
            ' date. Otherwise the new row keeps the column's default.
            If IsDate(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarLastSmoked")) Then dr("CigarLastSmoked") = Format(CDate(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarLastSmoked")), m_strDateFormat)
            dr("CigarComments") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarComments").ToString & ""
            dr("CigarHistory") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarHistory").ToString & ""
            dr("CigarHistoryAuthor") = dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarHistoryAuthor").ToString & ""
            dr("CigarsInStock") = CInt(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarsInStock"))
            If IsDate(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarDateInDatabase")) Then dr("CigarDateInDatabase") = Format(CDate(dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarDateInDatabase")), m_strDateFormat)

            Dim b() As Byte
            ' A byte array's ToString is its type name and a null's is empty text, so a stored
            ' picture passes this test and a null one does not.
            If dsCigarFrom.Tables("CigarFrom").Rows(intRow).Item("CigarLabelPicture").ToString <> "" Then

                b = dsCigarFrom.Tables("CigarFrom").Rows(intRow)("CigarLabelPicture")
                Dim ms As New IO.MemoryStream(b)
                Dim img As Image = System.Drawing.Image.FromStream(ms)
                ImageFrom.Image = img
                ' The decoded image is copied into a Bitmap so the memory stream can be closed. An
                ' image read from a stream needs that stream for as long as it is in use.
                Dim bm As New Bitmap(img)

                ms.Close()

                Me.ImageFrom.Image = bm
                img.Dispose()
                ImageFrom.Refresh()
                ' The bitmap is passed to StretchSourcePictureFromPicture with ImageFrom. Whatever
                ' ImageFrom then shows is saved to TempPicture.jpeg under m_Path and read back, so
                ' the target receives the bytes of the saved file, not the source bytes.
                StretchSourcePictureFromPicture(bm, ImageFrom)
                Me.ImageFrom.Image.Save(IO.Path.Combine(m_Path, "TempPicture.jpeg"))
                Dim fs2 As New FileStream(IO.Path.Combine(m_Path, "TempPicture.jpeg"), FileMode.Open, FileAccess.Read, FileShare.Read)
                ' VB array bounds are upper indexes. A 2048-byte file gives imageData2(2047),
                ' which holds 2048 elements, one for each byte of the file.
                Dim imageData2(CInt(fs2.Length - 1)) As Byte
                fs2.Read(imageData2, 0, imageData2.Length)
                fs2.Close()
                dr("CigarLabelPicture") = imageData2
            End If

            ' After this Add the new row is in the Added state, and Update inserts only rows in
            ' that state. The unchanged fetched rows are left alone, so this one row is the only
            ' change written.
            ds.Tables("CigarTo").Rows.Add(dr)
            ' The builder attaches to da and supplies the INSERT command that Update needs.
            ' Without it Update has no command for the added row and throws.
            myCommandBuilder = New OleDb.OleDbCommandBuilder(da)
            da.Update(ds, "CigarTo")
            WriteTransferCigars = True
        Catch
            MsgBox(Err.Description)
            WriteTransferCigars = False
        End Try

    End Function
    ''' <summary>
    ''' Needs a type on both sides. If either is empty, it beeps, focuses the empty combo (the
    ''' source one first) and copies nothing. Under On Error Resume Next a failing step is skipped
    ''' instead of stopping the method. After the loop it passes the target type text to
    ''' WriteDatabaseType.
    ''' </summary>
    Private Sub WriteType()
        Dim intCount As Integer
        On Error Resume Next
        If Len(cboType0.Text) <> 0 And Len(cboType1.Text) <> 0 Then

            SelectType()
            For intCount = 0 To dsCigarFrom.Tables("CigarFrom").Rows.Count - 1
                Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
                WriteTransferCigars(intCount)
            Next
        Else
            Beep()
            If Len(cboType0.Text) = 0 Then
                cboType0.Focus()
                Exit Sub
            Else
                cboType1.Focus()
                Exit Sub
            End If
        End If

        WriteDatabaseType(Me.cboType1.Text)

    End Sub

    ''' <summary>
    ''' Starts a language transfer. Only the source file is checked; without an opened target, each
    ''' row's save fails inside WriteTransferCigars and shows a message. The bar is reset to 0
    ''' before the copy, then hidden afterwards while the done label is shown.
    ''' </summary>
    Private Sub btnStart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart1.Click
        Me.lblDone.Visible = False

        If Len(cboDatabase0.Text) = 0 Then
            cboDatabase0.Focus()
            Exit Sub
        End If
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        WriteLanguage()
        Me.ProgressBar1.Visible = False
        Me.lblDone.Visible = True
    End Sub
    ''' <summary>
    ''' Country transfer, with the same check and progress handling as btnStart1_Click.
    ''' </summary>
    Private Sub btnStart2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart2.Click
        Me.lblDone.Visible = False

        If Len(cboDatabase0.Text) = 0 Then
            cboDatabase0.Focus()
            Exit Sub
        End If
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        WriteCountry()
        Me.ProgressBar1.Visible = False
        Me.lblDone.Visible = True

    End Sub

    ''' <summary>
    ''' Type transfer. WriteType adds its own check that both type combos are filled.
    ''' </summary>
    Private Sub btnStart3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart3.Click
        Me.lblDone.Visible = False

        If Len(cboDatabase0.Text) = 0 Then
            cboDatabase0.Focus()
            Exit Sub
        End If
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        WriteType()
        Me.ProgressBar1.Visible = False
        Me.lblDone.Visible = True

    End Sub

    ''' <summary>
    ''' Copies only row 0 of dsCigarFrom, which cboCigar0_SelectedIndexChanged filled with the rows
    ''' for the chosen counter. Unlike the other start buttons it checks the result: on failure the
    ''' bar stays visible and the done label stays hidden.
    ''' </summary>
    Private Sub btnStart4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart4.Click
        Dim Rtn As Boolean
        Me.lblDone.Visible = False

        If Len(cboDatabase0.Text) = 0 Then
            cboDatabase0.Focus()
            Exit Sub
        End If
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        Rtn = WriteTransferCigars(0)
        If Rtn = True Then
            Me.ProgressBar1.Visible = False
            Me.lblDone.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Each source selection handler enables the one start button for its kind and disables the
    ''' others, copies the choice into the matching target combo and runs its Select method to show
    ''' the row count. Buttons: language 1, country 2, type 3, cigar 4, group 5, brand 6.
    ''' </summary>
    Private Sub cboCountry0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCountry0.SelectedIndexChanged
        Me.lblDone.Visible = False
        If Len(cboCountry0.Text) = 0 Then Exit Sub

        Me.btnStart1.Enabled = False
        Me.btnStart2.Enabled = True
        Me.btnStart3.Enabled = False
        Me.btnStart4.Enabled = False
        Me.btnStart5.Enabled = False
        Me.btnStart6.Enabled = False

        Me.cboCountry1.Text = Me.cboCountry0.Text
        SelectCountry()
    End Sub

    ''' <summary>
    ''' Closes any earlier source connection, opens the chosen file, then reloads the source cigars
    ''' and the shared type and group lists. Any error is cleared silently: the lists stay as they
    ''' were, and FromCon holds the connection that failed to open.
    ''' </summary>
    Private Sub cboDatabase0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase0.SelectedIndexChanged
        Me.lblDone.Visible = False
        Try
            strSql = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
            "Data Source=" & cboDatabase0.Text & ";" & "Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;"
            If FromCon IsNot Nothing Then FromCon.Close()
            FromCon = New OleDbConnection(strSql)
            FromCon.Open()

            LoadCigarFrom()
            LoadType()
            LoadGroup()
        Catch
            Err.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Target counterpart: opens ToCon, then reloads the target cigars and the shared type and
    ''' group lists, which also clears the source-side type and group choices.
    ''' </summary>
    Private Sub cboDatabase1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase1.SelectedIndexChanged
        Me.lblDone.Visible = False

        Try
            strSql = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
            "Data Source=" & cboDatabase1.Text & ";" & "Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;"
            If ToCon IsNot Nothing Then ToCon.Close()
            ToCon = New OleDbConnection(strSql)
            ToCon.Open()
            LoadCigarTo()
            LoadType()
            LoadGroup()
        Catch
            Err.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' A language selection enables btnStart1 only.
    ''' </summary>
    Private Sub cboLanguage0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLanguage0.SelectedIndexChanged
        Me.lblDone.Visible = False
        If Len(cboLanguage0.Text) = 0 Then Exit Sub

        Me.btnStart1.Enabled = True
        Me.btnStart2.Enabled = False
        Me.btnStart3.Enabled = False
        Me.btnStart4.Enabled = False
        Me.btnStart5.Enabled = False
        Me.btnStart6.Enabled = False

        Me.cboLanguage1.Text = Me.cboLanguage0.Text
        SelectLanguage()

    End Sub

    ''' <summary>
    ''' Aligns lstCigar0 with the combo so that SelectCigar reads the counter at the same index, and
    ''' enables btnStart4 only.
    ''' </summary>
    Private Sub cboCigar0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCigar0.SelectedIndexChanged
        Me.lblDone.Visible = False
        If Len(cboCigar0.Text) = 0 Then Exit Sub

        Me.lstCigar0.SelectedIndex = Me.cboCigar0.SelectedIndex


        Me.btnStart1.Enabled = False
        Me.btnStart2.Enabled = False
        Me.btnStart3.Enabled = False
        Me.btnStart4.Enabled = True
        Me.btnStart5.Enabled = False
        Me.btnStart6.Enabled = False

        Me.cboCigar1.Text = Me.cboCigar0.Text
        SelectCigar()
    End Sub

    ''' <summary>
    ''' Aligns lstType0 so that SelectType reads the matching RecordNo, and enables btnStart3 only.
    ''' </summary>
    Private Sub cboType0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType0.SelectedIndexChanged
        Me.lblDone.Visible = False
        If Len(cboType0.Text) = 0 Then Exit Sub

        Me.lstType0.SelectedIndex = Me.cboType0.SelectedIndex

        Me.btnStart1.Enabled = False
        Me.btnStart2.Enabled = False
        Me.btnStart3.Enabled = True
        Me.btnStart4.Enabled = False
        Me.btnStart5.Enabled = False
        Me.btnStart6.Enabled = False

        Me.cboType1.Text = Me.cboType0.Text
        SelectType()
    End Sub

    ''' <summary>
    ''' Activated can fire many times. The lists load only on the first activation after Load has set
    ''' boolFirst, so later ones keep the selections, and a form whose Load failed and is closing loads
    ''' nothing.
    ''' </summary>
    Private Sub frmTransferCigars_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        If boolFirst = False Then
            Exit Sub
        End If
        ' Only the fixed database name, the countries, the languages and the brands load here; the
        ' cigar, type and group lists wait until a file is picked. Under On Error Resume Next a
        ' failing load is skipped and boolFirst is still cleared, so that load is not retried.
        LoadDatabase()

        LoadCountry()

        LoadBrand()
        boolFirst = False
        Me.lblDone.Visible = False
        Exit Sub

    End Sub

    ''' <summary>
    ''' Captions load before colours. If either fails, the form shows the message and closes with
    ''' boolFirst still False.
    ''' </summary>
    Private Sub frmTransferCigars_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowText()
            ShowColors()

            boolFirst = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Load frmTransferCigars")
            Err.Clear()
            Me.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Closes whichever connections were opened. Either one is still Nothing if no file was picked
    ''' on that side.
    ''' </summary>
    Private Sub frmTransferCigars_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If FromCon IsNot Nothing Then FromCon.Close()
        If ToCon IsNot Nothing Then ToCon.Close()
    End Sub

    ''' <summary>
    ''' A group selection aligns lstGroup0 for SelectGroup and enables btnStart5 only.
    ''' </summary>
    Private Sub cboGroup0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGroup0.SelectedIndexChanged

        Me.lblDone.Visible = False
        If Len(cboGroup0.Text) = 0 Then Exit Sub

        Me.lstGroup0.SelectedIndex = Me.cboGroup0.SelectedIndex

        Me.btnStart1.Enabled = False
        Me.btnStart2.Enabled = False
        Me.btnStart3.Enabled = False
        Me.btnStart4.Enabled = False
        Me.btnStart5.Enabled = True
        Me.btnStart6.Enabled = False

        Me.cboGroup1.Text = Me.cboGroup0.Text
        SelectGroup()
    End Sub

    ''' <summary>
    ''' Group transfer through WriteGroup, with the same check and progress handling as the other
    ''' start buttons.
    ''' </summary>
    Private Sub btnStart5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart5.Click
        Me.lblDone.Visible = False

        If Len(cboDatabase0.Text) = 0 Then
            cboDatabase0.Focus()
            Exit Sub
        End If
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        WriteGroup()
        Me.ProgressBar1.Visible = False
        Me.lblDone.Visible = True
    End Sub

    ''' <summary>
    ''' Brand transfer through WriteBrand, with the same check and progress handling.
    ''' </summary>
    Private Sub btnStart6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart6.Click
        Me.lblDone.Visible = False

        If Len(cboDatabase0.Text) = 0 Then
            cboDatabase0.Focus()
            Exit Sub
        End If
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        WriteBrand()
        Me.ProgressBar1.Visible = False
        Me.lblDone.Visible = True
    End Sub

    ''' <summary>
    ''' Selecting a brand aligns the hidden list, arms the brand start button and shows the count of
    ''' matching cigars.
    ''' </summary>
    Private Sub cboBrand0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBrand0.SelectedIndexChanged
        Me.lblDone.Visible = False
        If Len(cboBrand0.Text) = 0 Then Exit Sub

        Me.lstBrand0.SelectedIndex = Me.cboBrand0.SelectedIndex

        Me.btnStart1.Enabled = False
        Me.btnStart2.Enabled = False
        Me.btnStart3.Enabled = False
        Me.btnStart4.Enabled = False
        Me.btnStart5.Enabled = False
        Me.btnStart6.Enabled = True

        Me.cboBrand1.Text = Me.cboBrand0.Text
        SelectBrand()
    End Sub
    ''' <summary>
    ''' Same quoted-key pattern as SelectType, using the RecordNo at the selected index of
    ''' lstBrand0.
    ''' </summary>
    Private Sub SelectBrand()
        Try
            strSql = "SELECT * FROM Cigars WHERE CLng(CigarBrandID) ="

            strSql = strSql & Chr(34) & CLng(lstBrand0.SelectedItem) & Chr(34)
            dsCigarFrom = New DataSet

            Dim da = New OleDbDataAdapter(strSql, FromCon)
            da.Fill(dsCigarFrom, "CigarFrom")

            txtTransfer.Text = CStr(dsCigarFrom.Tables("CigarFrom").Rows.Count)

        Catch
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Fills both brand combos and their key lists from CigarBrand through ConCigars. There is no
    ''' row-count check, but on an empty table the loop runs For 0 To -1 and adds nothing.
    ''' </summary>
    Private Sub LoadBrand()
        Dim da As OleDbDataAdapter

        Me.cboBrand0.Items.Clear()
        Me.lstBrand0.Items.Clear()
        Me.cboBrand1.Items.Clear()
        Me.lstBrand1.Items.Clear()

        strSql = "SELECT * FROM CigarBrand ORDER BY CigarBrand"
        Dim ds As DataSet = New DataSet
        da = New OleDbDataAdapter(strSql, ConCigars)
        da.Fill(ds, "CigarBrand")
        Dim intCount As Integer

        For intCount = 0 To ds.Tables("CigarBrand").Rows.Count - 1
            Me.cboBrand0.Items.Add(ds.Tables("CigarBrand").Rows(intCount).Item("CigarBrand").ToString)
            Me.lstBrand0.Items.Add(CLng(ds.Tables("CigarBrand").Rows(intCount).Item("RecordNo")))
            Me.cboBrand1.Items.Add(ds.Tables("CigarBrand").Rows(intCount).Item("CigarBrand").ToString)
            Me.lstBrand1.Items.Add(CLng(ds.Tables("CigarBrand").Rows(intCount).Item("RecordNo")))
        Next

    End Sub
End Class
