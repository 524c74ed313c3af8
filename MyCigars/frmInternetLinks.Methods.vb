' Loads, filters, edits and prints internet links kept in an OleDb database, on a form whose lists
' come in pairs: a list of texts and a list of numbers filled in the same loop, so the same index
' in both points at one record. LoadGroup and LoadType fill the group and type pairs. One of the
' Select functions then replaces the shared dsInternetLinks with the matching links, and LoadList1
' shows them after UpdateLinks has saved the link shown before. The Select functions read the
' chosen group and type from listGroup0 and lstType0, so those must be selected first, and every
' query overwrites the shared strSql field. ShowColors and ReadText style and caption the form,
' and PrintWord sends the current links to Word.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Partial Public Class frmInternetLinks
    Inherits System.Windows.Forms.Form

#Region " Methods "
    ''' <summary>
    ''' Fills three text lists (cboGroup_0, cboGroup_1, lstGroup) and three number lists
    ''' (listGroup0, ListGroup1, lstGroup_1) from one read of InternetGroup. Each list gets its item
    ''' in the same loop step, so item i of a text list and item i of its number list describe the
    ''' same group. The dataset is kept in dsInternetGroup.
    ''' </summary>
    Private Sub LoadGroup()

        ' Load the comboboxes and list boxes with the link groups
        cboGroup_0.Items.Clear()
        listGroup0.Items.Clear()
        cboGroup_1.Items.Clear()
        ListGroup1.Items.Clear()
        lstGroup.Items.Clear()
        lstGroup_1.Items.Clear()
        ' Under Mono clearing the items leaves the combo's text, so it is emptied too.
        cboGroup_0.Text = ""
        Dim i As Integer
        Dim iLast As Integer

        ' Ordering by GroupNumber fixes the list order; with groups 3, 1, 2 stored, listGroup0
        ' holds 1, 2, 3 and the combos show group 1 first.
        strSql = "SELECT * FROM InternetGroup ORDER BY GroupNumber"
        dsInternetGroup = New DataSet
        Dim oAdapt As New OleDbDataAdapter(strSql, ConCigars)
        oAdapt.Fill(dsInternetGroup, "InternetGroup")

        ' Make upper limit equal to last record in the array
        iLast = dsInternetGroup.Tables("InternetGroup").Rows.Count - 1

        ' Loop thru array into last upper bound
        For i = 0 To iLast
            ' Only the exact value "English" selects the English column; any other value of
            ' m_FileExt shows GroupTextYourLanguage, while the numbers added are the same in both
            ' branches.
            If m_FileExt = "English" Then
                cboGroup_0.Items.Add(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupTextEnglish").ToString)
                ' A null GroupNumber makes CLng throw, and the exception leaves LoadGroup because
                ' it catches nothing.
                listGroup0.Items.Add(CLng(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupNumber")))
                cboGroup_1.Items.Add(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupTextEnglish").ToString)
                ListGroup1.Items.Add(CLng(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupNumber")))
                lstGroup.Items.Add(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupTextEnglish").ToString)
                lstGroup_1.Items.Add(CLng(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupNumber")))
            Else
                cboGroup_0.Items.Add(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupTextYourLanguage").ToString)
                listGroup0.Items.Add(CLng(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupNumber")))
                cboGroup_1.Items.Add(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupTextYourLanguage").ToString)
                ListGroup1.Items.Add(CLng(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupNumber")))
                lstGroup.Items.Add(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupTextYourLanguage").ToString)
                lstGroup_1.Items.Add(CLng(dsInternetGroup.Tables("InternetGroup").Rows(i).Item("GroupNumber")))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills the two language combos with each distinct non-empty CountryLanguage and the two
    ''' country combos with every Country row, from two separate reads of the Country table. All
    ''' four combos are cleared first, so a second call does not double the items.
    ''' </summary>
    Private Sub LoadLanguage()
        ' With this handler any failing statement is skipped and the next one runs, so a failed
        ' read leaves the combos partly or wholly unfilled instead of raising an error.
        On Error Resume Next
        cboLanguage_0.Items.Clear()
        cboLanguage_1.Items.Clear()
        cboCountry_0.Items.Clear()
        cboCountry_1.Items.Clear()
        Dim oAdapt As OleDbDataAdapter
        Dim ds As DataSet
        ' temp holds the last language added; starting it as a single space makes it differ from
        ' the first real language.
        Dim temp As String = " "

        ' Sorting by CountryLanguage puts equal languages next to each other, which is what lets
        ' the comparison with the single remembered value below drop duplicates.
        strSql = "SELECT * FROM Country ORDER BY CountryLanguage"
        ds = New DataSet
        oAdapt = New OleDbDataAdapter(strSql, ConCigars)
        oAdapt.Fill(ds, "Country")
        Dim i As Integer
        Dim iLast As Integer
        If ds.Tables("Country").Rows.Count > 0 Then
            iLast = ds.Tables("Country").Rows.Count - 1
            For i = 0 To iLast
                If ds.Tables("Country").Rows(i).Item("CountryLanguage").ToString <> "" Then
                    ' Rows English, English, French, French give two items, English and French:
                    ' each row is compared only with the language added last.
                    If temp <> ds.Tables("Country").Rows(i).Item("CountryLanguage").ToString Then
                        cboLanguage_0.Items.Add(ds.Tables("Country").Rows(i).Item("CountryLanguage").ToString)
                        cboLanguage_1.Items.Add(ds.Tables("Country").Rows(i).Item("CountryLanguage").ToString)
                        temp = ds.Tables("Country").Rows(i).Item("CountryLanguage").ToString
                    End If
                End If

            Next i
        End If
        ' Countries are not deduplicated: a country stored in two rows appears twice in each
        ' country combo.
        strSql = "SELECT * FROM Country ORDER BY Country"
        ds = New DataSet
        oAdapt = New OleDbDataAdapter(strSql, ConCigars)
        oAdapt.Fill(ds, "Country")

        If ds.Tables("Country").Rows.Count > 0 Then
            iLast = ds.Tables("Country").Rows.Count - 1
            For i = 0 To iLast
                cboCountry_0.Items.Add(ds.Tables("Country").Rows(i).Item("Country").ToString)
                cboCountry_1.Items.Add(ds.Tables("Country").Rows(i).Item("Country").ToString)
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Loads the types of the group chosen in cboGroup_0 (through SelectType). Returns True when
    ''' every type was added. It returns False when an error was caught and its message shown.
    ''' </summary>
    Private Function LoadType() As Boolean
        ' Load the comboboxes and list boxes with the link types
        cboType_0.Items.Clear()
        cboType_1.Items.Clear()
        List1.Items.Clear()
        lstType0.Items.Clear()
        lstType1.Items.Clear()
        lstType.Items.Clear()
        lstType_1.Items.Clear()
        ' Under Mono clearing the items leaves the combo's text, so it is emptied too.
        cboType_0.Text = ""

        Dim i As Integer
        Dim iLast As Integer

        Try
            ' SelectType replaces dsInternetType with the types of the group selected in
            ' listGroup0; with zero types the loop below runs from 0 to -1 and adds nothing.
            SelectType()
            ' Make upper limit equal to last record in the array
            iLast = dsInternetType.Tables("InternetType").Rows.Count - 1

            ' Loop thru array into last upper bound
            For i = 0 To iLast
                ' As in LoadGroup, only "English" picks TypeTextEnglish; both branches add the
                ' same TypeID to lstType0, lstType1 and lstType_1, keeping them index-aligned with
                ' cboType_0, cboType_1 and lstType.
                If m_FileExt = "English" Then
                    cboType_0.Items.Add(dsInternetType.Tables("InternetType").Rows(i).Item("TypeTextEnglish").ToString & "")
                    lstType0.Items.Add(CLng(dsInternetType.Tables("InternetType").Rows(i).Item("TypeID")))
                    cboType_1.Items.Add(dsInternetType.Tables("InternetType").Rows(i).Item("TypeTextEnglish").ToString & "")
                    lstType1.Items.Add(CLng(dsInternetType.Tables("InternetType").Rows(i).Item("TypeID")))
                    lstType.Items.Add(dsInternetType.Tables("InternetType").Rows(i).Item("TypeTextEnglish").ToString & "")
                    lstType_1.Items.Add(CLng(dsInternetType.Tables("InternetType").Rows(i).Item("TypeID")))
                Else
                    cboType_0.Items.Add(dsInternetType.Tables("InternetType").Rows(i).Item("TypeTextYourLanguage").ToString & "")
                    lstType0.Items.Add(CLng(dsInternetType.Tables("InternetType").Rows(i).Item("TypeID")))
                    cboType_1.Items.Add(dsInternetType.Tables("InternetType").Rows(i).Item("TypeTextYourLanguage").ToString & "")
                    lstType1.Items.Add(CLng(dsInternetType.Tables("InternetType").Rows(i).Item("TypeID")))
                    lstType.Items.Add(dsInternetType.Tables("InternetType").Rows(i).Item("TypeTextYourLanguage").ToString & "")
                    lstType_1.Items.Add(CLng(dsInternetType.Tables("InternetType").Rows(i).Item("TypeID")))
                End If
            Next
            Return True
        Catch
            ' Inside a Catch the Err object holds the caught exception, so its text is shown
            ' before False is returned; the lists then hold only the rows added before the error.
            MsgBox(Err.Description)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Colours the form, both tab pages, the labels, frames, option buttons, check boxes and the
    ''' two buttons from the first FormSetUp row, turning each stored text into a colour through
    ''' SelectColors.
    ''' </summary>
    Private Sub ShowColors()
        Dim ds As DataSet
        Dim oAdapt As OleDbDataAdapter
        Dim dr As DataRow
        Dim BackColor As String
        Dim ForeColor As String
        ' Get the back colors from the Table and set the form properties
        strSql = "SELECT * FROM FormSetUp"
        oAdapt = New OleDbDataAdapter(strSql, ConCigars)
        ds = New DataSet
        oAdapt.Fill(ds, "FormSetUp")
        ' With no FormSetUp row nothing changes and the form keeps its designer colours; rows
        ' after the first are ignored.
        If ds.Tables("FormSetUp").Rows.Count > 0 Then
            dr = ds.Tables("FormSetUp").Rows(0)
            ' Labels, option buttons and check boxes share FormTextForeColor, while frames and
            ' buttons use their own columns of the same row.
            BackColor = dr("FormBackColor").ToString
            ForeColor = dr("FormTextForeColor").ToString
            Me.BackColor = SelectColors(BackColor)
            TabPage1.BackColor = SelectColors(BackColor)
            TabPage2.BackColor = SelectColors(BackColor)
            Label1.ForeColor = SelectColors(ForeColor)
            Label2.ForeColor = SelectColors(ForeColor)
            Label3.ForeColor = SelectColors(ForeColor)
            Label4.ForeColor = SelectColors(ForeColor)
            Label5.ForeColor = SelectColors(ForeColor)
            Label6.ForeColor = SelectColors(ForeColor)
            Label7.ForeColor = SelectColors(ForeColor)
            Label8.ForeColor = SelectColors(ForeColor)
            Label9.ForeColor = SelectColors(ForeColor)
            Label10.ForeColor = SelectColors(ForeColor)
            Label11.ForeColor = SelectColors(ForeColor)
            Label12.ForeColor = SelectColors(ForeColor)
            Label13.ForeColor = SelectColors(ForeColor)
            Label14.ForeColor = SelectColors(ForeColor)
            Label15.ForeColor = SelectColors(ForeColor)
            Label16.ForeColor = SelectColors(ForeColor)
            Label17.ForeColor = SelectColors(ForeColor)
            Label18.ForeColor = SelectColors(ForeColor)
            Label19.ForeColor = SelectColors(ForeColor)
            Label20.ForeColor = SelectColors(ForeColor)
            Label21.ForeColor = SelectColors(ForeColor)
            Frame1.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
            Frame1.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)
            Frame2.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
            Frame2.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)
            Frame3.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
            Frame3.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)
            Frame4.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
            Frame4.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)
            Frame5.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
            Frame5.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)
            Frame6.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
            Frame6.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)
            Frame7.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
            Frame7.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)
            Frame8.ForeColor = SelectColors(dr("FrameForegroundColor").ToString)
            Frame8.BackColor = SelectColors(dr("FrameBackgroundColor").ToString)
            radPrintShown.ForeColor = SelectColors(ForeColor)
            radPrintAll.ForeColor = SelectColors(ForeColor)
            chckDefault.ForeColor = SelectColors(ForeColor)
            chckWord.ForeColor = SelectColors(ForeColor)
            ' My.Forms returns the default instance of frmMyCigars, so both buttons reuse the
            ' image that its picButtonBackPicture currently holds.
            btnFavourites.BackgroundImage = My.Forms.frmMyCigars.picButtonBackPicture.Image
            btnFavourites.ForeColor = SelectColors(dr("ButtonForeColor").ToString & "")
            btnStartPrint.BackgroundImage = My.Forms.frmMyCigars.picButtonBackPicture.Image
            btnStartPrint.ForeColor = SelectColors(dr("ButtonForeColor").ToString & "")
            dr = Nothing
            ds.Dispose()
            ds = Nothing
            oAdapt.Dispose()
            oAdapt = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Captions the form, its labels, several frames, the option buttons, check boxes, tab pages
    ''' and buttons from one row of the frmInternetLinks table reached through ConLanguage, chosen
    ''' by MyLanguage. The row's dataset stays in dsLanguage.
    ''' </summary>
    Private Sub ReadText()
        Dim oAdapt As OleDbDataAdapter
        Dim dr As DataRow
        ' Read the language from  the language table and set up the form
        strSql = "SELECT * FROM frmInternetLinks WHERE CStr(MyLanguage) ="
        strSql = strSql & " ?"
        oAdapt = New OleDbDataAdapter(strSql, ConLanguage)
        ' OleDb matches placeholders by position, not by name, so the single ? receives m_FileExt
        ' whatever name is passed here.
        oAdapt.SelectCommand.Parameters.AddWithValue("?", m_FileExt)
        dsLanguage = New DataSet
        oAdapt.Fill(dsLanguage, "Language")
        ' When no row matches m_FileExt the English row is read instead, so an unknown language
        ' still gets captions.
        If dsLanguage.Tables("Language").Rows.Count <= 0 Then
            ' No language found load English as default
            strSql = "SELECT * FROM frmInternetLinks WHERE CStr(MyLanguage) ="
            strSql = strSql & "'English'"
            oAdapt = New OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage = New DataSet
            oAdapt.Fill(dsLanguage, "Language")
        End If

        ' Rows(0) needs at least one row; if neither the requested language nor English exists,
        ' this line throws and no caption is set.
        dr = dsLanguage.Tables("Language").Rows(0)
        '-- Load the text in this form
        Me.Text = dr("Form").ToString
        Label1.Text = dr("label1").ToString
        Label2.Text = dr("label2").ToString
        Label3.Text = dr("label3").ToString
        Label4.Text = dr("label4").ToString
        Label5.Text = dr("label5").ToString
        Label6.Text = dr("label6").ToString
        Label7.Text = dr("label7").ToString
        Label8.Text = dr("label8").ToString
        Label9.Text = dr("label9").ToString
        Label10.Text = dr("label10").ToString
        Label11.Text = dr("label11").ToString
        Label12.Text = dr("label12").ToString
        Label13.Text = dr("label13").ToString
        Label14.Text = dr("label14").ToString
        Label15.Text = dr("label15").ToString
        Label16.Text = dr("label16").ToString
        Label17.Text = dr("label17").ToString
        Label18.Text = dr("label18").ToString
        Label19.Text = dr("label19").ToString
        Label20.Text = dr("label20").ToString
        Label21.Text = dr("label21").ToString


        Frame2.Text = dr("Frame2").ToString
        Frame4.Text = dr("Frame4").ToString
        Frame5.Text = dr("Frame5").ToString
        Frame6.Text = dr("Frame6").ToString
        Frame7.Text = dr("Frame7").ToString
        radPrintShown.Text = dr("radPrintShown").ToString
        radPrintAll.Text = dr("radPrintAll").ToString
        chckDefault.Text = dr("chckDefault").ToString
        chckWord.Text = dr("chckWord").ToString

        TabPage1.Text = dr("Tab10").ToString
        TabPage2.Text = dr("Tab11").ToString
        btnFavourites.Text = dr("btnFavourites").ToString
        btnStartPrint.Text = dr("btnStartPrint").ToString

        dr = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds List1 (link names) and List1_1 (LinkIDs) from dsInternetLinks, which one of the
    ''' Select functions must have filled just before.
    ''' </summary>
    Private Sub LoadList1()
        ' Clearing the lists raises no selection change, so the shown link is saved here first.
        UpdateLinks()
        ' Clearing List1_1 also removes its selection, so a later UpdateLinks finds no link to
        ' write until a new item is chosen.
        List1.Items.Clear()
        List1_1.Items.Clear()
        ' Load the combobox and list box with Link
        Dim i As Integer
        Dim iLast As Integer

        ' Make upper limit equal to last record in the array
        iLast = dsInternetLinks.Tables("InternetLinks").Rows.Count - 1

        ' Loop thru array into last upper bound
        For i = 0 To iLast
            ' Both lists receive row i in the same step, so List1 item i and List1_1 item i are
            ' the same link, in the order of the query that filled the dataset.
            List1.Items.Add(dsInternetLinks.Tables("InternetLinks").Rows(i).Item("LinkName").ToString)
            List1_1.Items.Add(CLng(dsInternetLinks.Tables("InternetLinks").Rows(i).Item("LinkID")))

        Next i
    End Sub
    ''' <summary>
    ''' Reads the links whose LinkCountry equals the trimmed text of cboCountry_0 into
    ''' dsInternetLinks, sorted by name; True means at least one link was found.
    ''' </summary>
    Private Function SelectCountry() As Boolean
        Dim oAdapt As OleDbDataAdapter
        Try
            ' Make a dataset to hold the fields from the InternetLinks table
            strSql = "SELECT * FROM InternetLinks WHERE LinkCountry ="
            strSql = strSql & " ?"
            strSql = strSql & " ORDER BY LinkName"

            ' Dataset for holding the links
            dsInternetLinks = New DataSet

            oAdapt = New OleDbDataAdapter(strSql, ConCigars)
            oAdapt.SelectCommand.Parameters.AddWithValue("?", Trim(cboCountry_0.Text))
            oAdapt.Fill(dsInternetLinks, "InternetLinks")
            ' dsInternetLinks is replaced before Fill, so a False result leaves an empty link set,
            ' not the previous one.
            If dsInternetLinks.Tables("InternetLinks").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            ' Any exception from building or running the query is reported only as False; no
            ' message is shown.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the favourite links of the group selected in listGroup0 into dsInternetLinks, sorted
    ''' by name; True when any exist.
    ''' </summary>
    Private Function SelectFavourites() As Boolean
        Dim oAdapt As OleDbDataAdapter
        Try
            ' Make a dataset to hold the fields from the InternetLinks table
            strSql = "SELECT * FROM InternetLinks WHERE CLng(LinkGroupID) ="
            ' The group number is written into the SQL text between double quotes: group 7 gives
            ' the condition CLng(LinkGroupID) ="7". With nothing selected, CLng(Nothing) gives 0.
            strSql = strSql & """" & CLng(listGroup0.SelectedItem) & """"
            ' CBool turns the stored flag into a Boolean, so only rows whose favourite flag is
            ' true pass.
            strSql = strSql & " AND CBool(LinkFavourite) = True"
            strSql = strSql & " ORDER BY LinkName"

            ' Dataset for holding the links
            dsInternetLinks = New DataSet

            oAdapt = New OleDbDataAdapter(strSql, ConCigars)
            oAdapt.Fill(dsInternetLinks, "InternetLinks")
            If dsInternetLinks.Tables("InternetLinks").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads into dsInternetLinks the links of the selected group in the language shown in
    ''' cboLanguage_0, narrowed to the selected type only when cboType_0 shows text. No ORDER BY is
    ''' added, so rows come in the order the database returns them.
    ''' </summary>
    Private Function SelectLanguage() As Boolean
        Dim oAdapt As OleDbDataAdapter
        Try
            ' Make a dataset to hold the fields from the InternetLinks table
            strSql = "SELECT * FROM InternetLinks WHERE CLng(LinkGroupID) ="
            strSql = strSql & """" & CLng(listGroup0.SelectedItem) & """"
            ' An empty cboType_0 text means any type; LoadType empties that text, so after the
            ' types are reloaded the filter covers all types until one is chosen.
            If Len(cboType_0.Text) <> 0 Then
                strSql = strSql & " AND CLng(LinkTypeID) ="
                strSql = strSql & """" & CLng(lstType0.SelectedItem) & """"
            End If

            strSql = strSql & " AND Trim(LinkLanguage) ="
            ' This is the only placeholder, because group and type are embedded as literals; the
            ' one parameter added below fills it.
            strSql = strSql & " ?"

            ' Dataset for holding the links
            dsInternetLinks = New DataSet

            oAdapt = New OleDbDataAdapter(strSql, ConCigars)
            ' Both the column (through Trim in the SQL) and the combo text are trimmed, so spaces
            ' around either side do not block a match.
            oAdapt.SelectCommand.Parameters.AddWithValue("?", Trim(cboLanguage_0.Text))

            ' Open the InternetLinks table in the database
            oAdapt.Fill(dsInternetLinks, "InternetLinks")
            If dsInternetLinks.Tables("InternetLinks").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads every link of the group selected in listGroup0, whatever its type, sorted by name;
    ''' True when the group has links.
    ''' </summary>
    Private Function SelectLinksWoType() As Boolean
        Dim oAdapt As OleDbDataAdapter
        Try
            ' Make a dataset to hold the fields from the InternetLinks table
            strSql = "SELECT * FROM InternetLinks WHERE CLng(LinkGroupID) ="
            strSql = strSql & """" & CLng(listGroup0.SelectedItem) & """"
            strSql = strSql & " ORDER BY LinkName"

            ' Dataset for holding the links
            dsInternetLinks = New DataSet

            oAdapt = New OleDbDataAdapter(strSql, ConCigars)
            oAdapt.Fill(dsInternetLinks, "InternetLinks")
            If dsInternetLinks.Tables("InternetLinks").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the types of the group selected in listGroup0 into dsInternetType for LoadType; True
    ''' when the group has at least one type.
    ''' </summary>
    Private Function SelectType() As Boolean
        Dim oAdapt As OleDbDataAdapter
        Try
            ' Make a dataset to hold the fields from the InternetType table
            strSql = "SELECT * FROM InternetType WHERE CLng(GroupNumber) ="
            strSql = strSql & """" & CLng(listGroup0.SelectedItem) & """"
            ' The order follows TypeTextYourLanguage in both language modes, also when LoadType
            ' shows the English texts.
            strSql = strSql & " ORDER BY TypeTextYourLanguage"

            ' Dataset for holding the type
            dsInternetType = New DataSet

            oAdapt = New OleDbDataAdapter(strSql, ConCigars)
            oAdapt.Fill(dsInternetType, "InternetType")
            If dsInternetType.Tables("InternetType").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the links matching both the selected group (listGroup0) and the selected type
    ''' (lstType0), sorted by name; group 2 and type 5 give CLng(LinkGroupID) ="2" AND
    ''' CLng(LinkTypeID) ="5".
    ''' </summary>
    Private Function SelectLinks() As Boolean
        Dim oAdapt As OleDbDataAdapter
        Try
            ' Make a dataset to hold the fields from the InternetLinks table
            strSql = "SELECT * FROM InternetLinks WHERE CLng(LinkGroupID) ="
            strSql = strSql & """" & CLng(listGroup0.SelectedItem) & """"
            strSql = strSql & " AND CLng(LinkTypeID) ="
            strSql = strSql & """" & CLng(lstType0.SelectedItem) & """"
            strSql = strSql & " ORDER BY LinkName"

            ' Dataset for holding the InternetLinks
            dsInternetLinks = New DataSet

            oAdapt = New OleDbDataAdapter(strSql, ConCigars)
            oAdapt.Fill(dsInternetLinks, "InternetLinks")
            If dsInternetLinks.Tables("InternetLinks").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the two texts of the group that lstGroup_1 points at. Nothing is written when no
    ''' group is chosen.
    ''' </summary>
    Private Sub UpdateGroup()
        strSql = "SELECT * FROM InternetGroup WHERE CLng(GroupNumber) = ?"
        Dim oAdapt As New OleDbDataAdapter(strSql, ConCigars)
        ' CLng(Nothing) is 0, so with no selection the query asks for group number 0.
        oAdapt.SelectCommand.Parameters.AddWithValue("?", CLng(lstGroup_1.SelectedItem))
        Dim ds As New DataSet
        oAdapt.Fill(ds, "InternetGroup")
        If ds.Tables("InternetGroup").Rows.Count > 0 Then
            ' Only the two text columns change, and Trim drops surrounding spaces before saving.
            ds.Tables("InternetGroup").Rows(0)("GroupTextEnglish") = Trim(txtGroup_0.Text)
            ds.Tables("InternetGroup").Rows(0)("GroupTextYourLanguage") = Trim(txtGroup_1.Text)
            ' Creating the builder is what lets the adapter write the changed row.
            Dim cb As New OleDbCommandBuilder(oAdapt)
            ' Update sends the changed row back through the UPDATE that the builder generates from
            ' the SELECT; generating it needs the table to carry a primary key.
            oAdapt.Update(ds, "InternetGroup")
        End If
    End Sub
    ''' <summary>
    ''' Saves the two texts of the type that lstType_1 points at. Nothing is written when no type
    ''' is chosen.
    ''' </summary>
    Private Sub UpdateType()
        ' Same pattern as UpdateGroup: read the single row by key, change two columns, write back
        ' through a command builder.
        strSql = "SELECT * FROM InternetType WHERE CLng(TypeID) = ?"
        Dim oAdapt As New OleDbDataAdapter(strSql, ConCigars)
        oAdapt.SelectCommand.Parameters.AddWithValue("?", CLng(lstType_1.SelectedItem))
        Dim ds As New DataSet
        oAdapt.Fill(ds, "InternetType")
        If ds.Tables("InternetType").Rows.Count > 0 Then
            ds.Tables("InternetType").Rows(0)("TypeTextEnglish") = Trim(txtType_0.Text)
            ds.Tables("InternetType").Rows(0)("TypeTextYourLanguage") = Trim(txtType_1.Text)
            Dim cb As New OleDbCommandBuilder(oAdapt)
            oAdapt.Update(ds, "InternetType")
        End If
    End Sub
    ''' <summary>
    ''' Saves the shown fields to the link that List1_1 points at. Nothing is written when no link
    ''' is shown. The two dates are set by the program (insert, SiteConnect) and not saved here;
    ''' group and type are saved only when one is chosen in cboGroup_1 / cboType_1.
    ''' </summary>
    Private Sub UpdateLinks()
        ' Reads the one link with the LinkID held by the selected List1_1 item, copies the form
        ' fields into it and writes it back.
        strSql = "SELECT * FROM InternetLinks WHERE CLng(LinkID) = ?"
        Dim oAdapt As New OleDbDataAdapter(strSql, ConCigars)
        oAdapt.SelectCommand.Parameters.AddWithValue("?", CLng(List1_1.SelectedItem))
        Dim ds As New DataSet
        oAdapt.Fill(ds, "InternetLinks")
        If ds.Tables("InternetLinks").Rows.Count > 0 Then
            Dim dRow As DataRow = ds.Tables("InternetLinks").Rows(0)
            ' Name and address are trimmed; note, user name and password are saved as typed,
            ' keeping any leading or trailing spaces.
            dRow("LinkName") = Trim(Text1_0.Text)
            dRow("LinkHyper") = Trim(Text1_1.Text)
            dRow("LinkNote") = Text1_2.Text
            dRow("LinkUserName") = Text1_3.Text
            dRow("LinkPassword") = Text1_4.Text
            dRow("LinkFavourite") = Check1.Checked
            dRow("LinkOwnBrowser") = Check2.Checked
            ' LoadGroup fills ListGroup1 and cboGroup_1 in the same order, so the selected number
            ' and the shown text belong to one group; both are stored on the link.
            If ListGroup1.SelectedIndex >= 0 Then
                dRow("LinkGroupID") = CLng(ListGroup1.SelectedItem)
                dRow("LinkGroupName") = cboGroup_1.Text
            End If
            If lstType1.SelectedIndex >= 0 Then
                dRow("LinkTypeID") = CLng(lstType1.SelectedItem)
                dRow("LinkTypeName") = cboType_1.Text
            End If
            ' Language and country are always written, so an empty combo clears the stored value.
            dRow("LinkLanguage") = cboLanguage_1.Text
            dRow("LinkCountry") = cboCountry_1.Text
            Dim cb As New OleDbCommandBuilder(oAdapt)
            oAdapt.Update(ds, "InternetLinks")
        End If
    End Sub
    ''' <summary>
    ''' Empties the link fields. List1_1 is deselected first, so that UpdateLinks cannot write the
    ''' empty fields over the link shown before.
    ''' </summary>
    Private Sub ClearLinks()
        List1_1.SelectedIndex = -1
        Text1_0.Text = ""
        Text1_1.Text = ""
        Text1_2.Text = ""
        Text1_3.Text = ""
        Text1_4.Text = ""
        ' Text1_5 and Text1_6 are emptied too, although UpdateLinks never saves them.
        Text1_5.Text = ""
        Text1_6.Text = ""
        Check1.Checked = False
        Check2.Checked = False
    End Sub
    ''' <summary>
    ''' Prints the links in dsInternetLinks through Word: one paragraph per field, a blank one
    ''' between links, then Word prints the document and closes.
    ''' </summary>
    Private Sub PrintWord()
        ' Each call starts a new Word instance and keeps it in m_wdApp only until printing ends.
        Dim wdDoc As Word.Document
        m_wdApp = New Word.Application
        wdDoc = m_wdApp.Documents.Add()
        For Each dRow As DataRow In dsInternetLinks.Tables("InternetLinks").Rows
            ' The label captions set by ReadText serve as headings, so the printout uses the
            ' form's current language; TypeText writes at the selection, which moves past each
            ' insert.
            m_wdApp.Selection.TypeText(Label11.Text & " " & dRow("LinkName").ToString)
            m_wdApp.Selection.TypeParagraph()
            m_wdApp.Selection.TypeText(Label12.Text & " " & dRow("LinkHyper").ToString)
            m_wdApp.Selection.TypeParagraph()
            m_wdApp.Selection.TypeText(Label15.Text & " " & dRow("LinkNote").ToString)
            m_wdApp.Selection.TypeParagraph()
            ' Each link adds four paragraph breaks: three text lines and one blank line, so two
            ' links give eight.
            m_wdApp.Selection.TypeParagraph()
        Next
        wdDoc.PrintOut()
        ' Close(False) discards the document without saving or asking, and Quit then ends the Word
        ' process started above.
        wdDoc.Close(False)
        m_wdApp.Quit()
        m_wdApp = Nothing
    End Sub

#End Region


End Class
