' Runs the events of the form that keeps internet links, sorted into groups and types, in the
' InternetLinks, InternetGroup and InternetType tables through the shared connection ConCigars.
' Parallel list boxes hold database IDs at the same indexes as the texts shown in the combos and
' lists, so each selection handler first copies the selected index to its ID list and then reads
' the ID from there. The shared flag boolNewRecord, set by the New buttons, makes the next
' LostFocus of the matching text box insert a row and rebuild the lists. Activated does the
' one-time setup while boolFirst, set in Load, is still True, and closing the form calls the three
' Update routines. Printing gathers links into dsInternetLinks and pages through them with iReport
' in the PrintPage handler.
Imports System.Data.OleDb

Partial Public Class frmInternetLinks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when a row of InternetLinks matches the LinkID selected in List1_1, and leaves
    ''' that row in dsInternetLinks for List1_SelectedIndexChanged to read; any error returns False.
    ''' </summary>
    Private Function SelectThisLink() As Boolean

        '*******************************************
        '***** SELECT the Links                *****
        '*******************************************
        Dim da As OleDbDataAdapter

        Try
            strSql = "SELECT * FROM InternetLinks WHERE CLng(LinkID) ="
            strSql = strSql + Chr(34) & CLng(List1_1.SelectedItem) & Chr(34)
            ' A new DataSet replaces dsInternetLinks on each call, so rows of an earlier selection
            ' or print never remain; after a failed fill it holds no InternetLinks table.
            dsInternetLinks = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(dsInternetLinks, "InternetLinks")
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
    ''' Stamps the selected link's LinkLastUsed with today's date and writes it back, then opens the
    ''' address in Text1_1, either in frmWeb or in the system browser, as MyRecord's
    ''' ShowWebInOwnBrowser decides. The address comes from the text box, not from LinkHyper, so an
    ''' address edited on screen is the one opened.
    ''' </summary>
    Private Sub SiteConnect()


        Try

            strSql = "SELECT * FROM InternetLinks WHERE CLng(LinkID) ="
            strSql = strSql + Chr(34) & CLng(List1_1.SelectedItem) & Chr(34)

            Dim da As OleDbDataAdapter
            Dim ds As New DataSet

            '*******************************************
            '***** SELECT Records into DataSet     *****
            '*******************************************
            da = New OleDbDataAdapter(strSql, ConCigars)
            ' The query is for the single LinkID selected in List1_1, and only its first row is
            ' changed below.
            da.Fill(ds, "InternetLinks")

            '*******************************************
            '***** Updating Database               *****
            '*******************************************
            If ds.Tables("InternetLinks").Rows.Count > 0 Then
                Dim dRow As DataRow
                dRow = ds.Tables("InternetLinks").Rows(0)
                ' The date is stored as short-date text in the current culture's format, the same
                ' form Text1_0_LostFocus uses for LinkInDatabase.
                dRow("LinkLastUsed") = Now.ToShortDateString()
                Text1_6.Text = dRow("LinkLastUsed").ToString()

                ' The builder must exist before Update, because it derives the UPDATE command from
                ' the adapter's SELECT; that needs the table's primary key among the selected
                ' columns.
                Dim cb As New OleDbCommandBuilder(da)
                da.Update(ds, "InternetLinks")

                dRow = Nothing
            End If

            '*******************************************
            '***** Now we start the Internet       *****
            '*******************************************
            If CBool(dsMyRec.Tables("MyRecord").Rows(0)("ShowWebInOwnBrowser")) Then
                ' The combo's text is set to the link being opened, and every link address of the
                ' whole table becomes a choice in its list.
                frmWeb.cboURL.Text = Text1_1.Text
                ' ds and da are replaced here, so the adapter and command builder used for the
                ' update above are no longer referenced.
                strSql = "SELECT * FROM InternetLinks"
                ds = New DataSet
                da = New OleDbDataAdapter(strSql, ConCigars)
                da.Fill(ds, "InternetLinks")
                For i As Integer = 0 To ds.Tables("InternetLinks").Rows.Count - 1
                    ' The emptiness test runs on the untrimmed text, so an address of only spaces
                    ' passes it and is added as an empty item after Trim.
                    If ds.Tables("InternetLinks").Rows(i)("LinkHyper").ToString() <> "" Then
                        frmWeb.cboURL.Items.Add(Trim(ds.Tables("InternetLinks").Rows(i)("LinkHyper").ToString()))
                    End If
                Next i
                ' The combo keeps its own strings, so the DataSet can be released before frmWeb is
                ' shown.
                ds.Dispose()
                ds = Nothing
                da.Dispose()
                da = Nothing
                ' cboURL is filled without being cleared first in this method, so each call adds
                ' the full address list to the items it already holds.
                frmWeb.Show()
            Else
                If Len(Text1_1.Text) <> 0 Then
                    ' Mono cannot hand a URL to the shell as FileName ("Cannot find the specified
                    ' file"), so xdg-open passes it to the system's default browser. An empty
                    ' address opens nothing.
                    Dim MyHyperProcess As New Process()
                    MyHyperProcess.StartInfo.FileName = "xdg-open"
                    ' The quotes keep an address containing spaces or ampersands together as one
                    ' argument for xdg-open.
                    MyHyperProcess.StartInfo.Arguments = Chr(34) & Text1_1.Text & Chr(34)
                    MyHyperProcess.Start()
                End If
            End If
        Catch
            ' The bare Catch leaves the caught error in Err, so Err.Description shows its message.
            Beep()
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Internet")
        End Try

    End Sub

    ''' <summary>
    ''' Reads the whole MyRecord table into dsMyRec, from which the rest of the form reads its
    ''' settings in the first row.
    ''' </summary>
    Private Sub LoadMyRec()

        Try
            strSql = "SELECT * from MyRecord"
            Dim da As New OleDbDataAdapter(strSql, ConCigars)
            ' dsMyRec is replaced before the fill, so after a failure it is a new DataSet rather
            ' than Nothing, which lets Activated test its MyRecord table against Nothing.
            dsMyRec = New DataSet
            ' The table is named "MyRecord" in the dataset as in the database, and every reader
            ' uses that name.
            da.Fill(dsMyRec, "MyRecord")
        Catch ex As Exception
            ' The error is shown and dsMyRec holds no MyRecord table. Callers read Rows(0) directly,
            ' so MyRecord must hold at least one row.
            Debug.Print(Err.Number & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - frmMyCigars: LoadMyRece")
            ' Debug.Print only takes effect in debug builds; the message box is what the user
            ' sees.
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
        End Try

    End Sub

    ''' <summary>
    ''' Activated is raised whenever the form gains focus, but the setup runs only while boolFirst
    ''' is True. boolFirst is cleared only at the very end, so any early exit leaves the whole setup
    ''' to be tried again at the next activation.
    ''' </summary>
    Private Sub frmInternetLinks_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Load sets boolFirst to True, so the first activation after the form loads does the
        ' setup.
        If boolFirst = False Then
            Exit Sub
        End If

        ' Settings are loaded first because every later step here reads dsMyRec's first row.
        LoadMyRec()
        ' Without MyRecord the setup waits for the next activation.
        If dsMyRec.Tables("MyRecord") Is Nothing Then Exit Sub

        '*******************************************
        '***** Read the Text of the Form       *****
        '*******************************************
        ReadText()

        ' ReadText and ShowColors run before the lists are filled; LoadLanguage runs before
        ' cboLanguage_0 is set so the combo already holds the languages.
        ShowColors()

        '*******************************************
        '***** Load the Group and Type         *****
        '*******************************************
        LoadGroup()
        LoadLanguage()

        ' An empty LanguageScreen falls back to the first language; SelectedIndex 0 needs
        ' LoadLanguage to have added at least one item, or it throws.
        If dsMyRec.Tables("MyRecord").Rows(0)("LanguageScreen").ToString() <> "" Then
            cboLanguage_0.Text = dsMyRec.Tables("MyRecord").Rows(0)("LanguageScreen").ToString()
        Else
            cboLanguage_0.SelectedIndex = 0
        End If
        ' chckWord is enabled only when both UseWord and UseWordView are true; if either is false,
        ' printing goes through mPD instead of PrintWord.
        If Not CBool(dsMyRec.Tables("MyRecord").Rows(0)("UseWord")) Or Not CBool(dsMyRec.Tables("MyRecord").Rows(0)("UseWordView")) Then
            chckWord.Enabled = False
        Else
            chckWord.Enabled = True
        End If

        boolFirst = False

    End Sub

    ''' <summary>
    ''' The Update routines run in the order group, type, link each time the form closes, whatever
    ''' was last shown; an exception from them is not caught here.
    ''' </summary>
    Private Sub frmInternetLinks_FormClosed( _
      ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        UpdateGroup()
        UpdateType()
        UpdateLinks()

    End Sub

    ''' <summary>
    ''' Load only sets boolFirst; the setup itself waits for Activated, when the form is on screen.
    ''' </summary>
    Private Sub frmInternetLinks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            boolFirst = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Err.Clear()
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' While a new type is pending, inserts into InternetType a row for the group selected in
    ''' lstGroup_1 with both texts trimmed, then rebuilds every type list and selects the new type
    ''' in lstType.
    ''' </summary>
    Private Sub txtType_1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType_1.LostFocus

        Dim intCounter As Integer
        Dim da As OleDbDataAdapter
        Dim dRow As DataRow
        Dim ds As DataSet

        If boolNewRecord = True Then

            ' An empty text beeps and pulls focus back, so the user cannot leave the box empty
            ' while the new type is pending.
            If Len(txtType_1.Text) = 0 Then
                Beep()
                txtType_1.Focus()
                Exit Sub
            End If

            '*******************************************
            '***** SELECT the current values       *****
            '*******************************************
            strSql = "SELECT * FROM InternetType"
            ' The whole table is read so that NewRow gets its columns and the command builder gets
            ' a SELECT to derive the INSERT from; TypeID is not set here.
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetType")


            dRow = ds.Tables("InternetType").NewRow()
            dRow("GroupNumber") = CLng(lstGroup_1.SelectedItem)
            dRow("TypeTextEnglish") = Trim(txtType_0.Text)
            dRow("TypeTextYourLanguage") = Trim(txtType_1.Text)
            ds.Tables("InternetType").Rows.Add(dRow)
            Dim cb As New OleDbCommandBuilder(da)
            da.Update(ds, "InternetType")

            ' Reading again in TypeID order brings back the new row with the TypeID the database
            ' gave it.
            strSql = "SELECT * FROM InternetType ORDER BY TypeID"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetType")

            ' Every type list is emptied before the rebuild; List1, the link name list, is emptied
            ' as well.
            cboType_0.Items.Clear()
            cboType_1.Items.Clear()
            List1.Items.Clear()
            lstType0.Items.Clear()
            lstType1.Items.Clear()
            lstType.Items.Clear()
            lstType_1.Items.Clear()

            For intCounter = 0 To ds.Tables("InternetType").Rows.Count - 1
                ' m_FileExt equal to "English" shows TypeTextEnglish; any other value shows
                ' TypeTextYourLanguage. Both combos get the same text and both ID lists the same
                ' TypeID, index for index.
                If m_FileExt = "English" Then
                    Me.cboType_0.Items.Add(ds.Tables("InternetType").Rows(intCounter)("TypeTextEnglish").ToString() & "")
                    Me.lstType0.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                    Me.cboType_1.Items.Add(ds.Tables("InternetType").Rows(intCounter)("TypeTextEnglish").ToString() & "")
                    Me.lstType1.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                Else
                    Me.cboType_0.Items.Add(ds.Tables("InternetType").Rows(intCounter)("TypeTextYourLanguage").ToString() & "")
                    Me.lstType0.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                    Me.cboType_1.Items.Add(ds.Tables("InternetType").Rows(intCounter)("TypeTextYourLanguage").ToString() & "")
                    Me.lstType1.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                End If
                ' lstType lists the types of the group chosen in lstGroup, with their TypeIDs in
                ' lstType_1, so the new type is its last item.
                If CLng(ds.Tables("InternetType").Rows(intCounter)("GroupNumber")) = CLng(lstGroup_1.SelectedItem) Then
                    ' lstType takes its text from cboType_0 at the same index, so it follows the
                    ' same language choice.
                    Me.lstType.Items.Add(Me.cboType_0.Items(intCounter))
                    Me.lstType_1.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                End If
            Next intCounter

            ' Selecting the item raises lstType_SelectedIndexChanged while boolNewRecord is still
            ' True; the flag is reset only after that handler has loaded the new type's texts.
            lstType.SelectedIndex = lstType.Items.Count - 1

            ds.Dispose()
            ds = Nothing
            da.Dispose()
            da = Nothing

            boolNewRecord = False
        End If

    End Sub

    ''' <summary>
    ''' English counterpart of txtType_1_LostFocus: inserts the untrimmed English text with "????"
    ''' as the other language's text, rebuilds the type lists, then moves focus to txtType_1 showing
    ''' the same placeholder.
    ''' </summary>
    Private Sub txtType_0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType_0.LostFocus

        Dim intCounter As Integer
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim dRow As DataRow

        If boolNewRecord = True Then

            If Len(txtType_0.Text) = 0 Then
                Beep()
                txtType_0.Focus()
                Exit Sub
            End If

            '*******************************************
            '***** SELECT the current values       *****
            '*******************************************
            strSql = "SELECT * FROM InternetType"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetType")

            dRow = ds.Tables("InternetType").NewRow()
            dRow("GroupNumber") = CLng(lstGroup_1.SelectedItem)
            ' Unlike txtType_1_LostFocus, the English text is stored without Trim and the other
            ' language gets the fixed "????".
            dRow("TypeTextEnglish") = txtType_0.Text
            dRow("TypeTextYourLanguage") = "????"
            ds.Tables("InternetType").Rows.Add(dRow)
            Dim cb As New OleDbCommandBuilder(da)
            da.Update(ds, "InternetType")

            strSql = "SELECT * FROM InternetType ORDER BY TypeID"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetType")

            cboType_0.Items.Clear()
            cboType_1.Items.Clear()

            List1.Items.Clear()
            lstType0.Items.Clear()
            lstType1.Items.Clear()
            lstType.Items.Clear()
            lstType_1.Items.Clear()

            For intCounter = 0 To ds.Tables("InternetType").Rows.Count - 1
                If m_FileExt = "English" Then
                    Me.cboType_0.Items.Add(ds.Tables("InternetType").Rows(intCounter)("TypeTextEnglish").ToString() & "")
                    Me.lstType0.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                    Me.cboType_1.Items.Add(ds.Tables("InternetType").Rows(intCounter)("TypeTextEnglish").ToString() & "")
                    Me.lstType1.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                Else
                    Me.cboType_0.Items.Add(ds.Tables("InternetType").Rows(intCounter)("TypeTextYourLanguage").ToString() & "")
                    Me.lstType0.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                    Me.cboType_1.Items.Add(ds.Tables("InternetType").Rows(intCounter)("TypeTextYourLanguage").ToString() & "")
                    Me.lstType1.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                End If
                ' lstType lists the types of the group chosen in lstGroup, with their TypeIDs in
                ' lstType_1, so the new type is its last item.
                If CLng(ds.Tables("InternetType").Rows(intCounter)("GroupNumber")) = CLng(lstGroup_1.SelectedItem) Then
                    Me.lstType.Items.Add(Me.cboType_0.Items(intCounter))
                    Me.lstType_1.Items.Add(CLng(ds.Tables("InternetType").Rows(intCounter)("TypeID")))
                End If
            Next intCounter

            lstType.SelectedIndex = lstType.Items.Count - 1

            ds.Dispose()
            ds = Nothing
            da.Dispose()
            da = Nothing

            boolNewRecord = False
            ' boolNewRecord is already False here, so leaving txtType_1 afterwards inserts no
            ' second row.
            txtType_1.Text = "????"
            txtType_1.Focus()

        End If

    End Sub

    ''' <summary>
    ''' While a new group is pending, inserts into InternetGroup a row with both texts trimmed, then
    ''' rebuilds all six group lists in GroupNumber order; GroupNumber itself is not set here.
    ''' </summary>
    Private Sub txtGroup_1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup_1.LostFocus

        Dim da As OleDbDataAdapter
        Dim dRow As DataRow
        Dim ds As DataSet

        If boolNewRecord = True Then

            If Len(txtGroup_1.Text) = 0 Then
                Beep()
                txtGroup_1.Focus()
                Exit Sub
            End If

            '*******************************************
            '***** SELECT the Current Numbers      *****
            '*******************************************
            strSql = "SELECT * FROM InternetGroup"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetGroup")

            '*******************************************
            '***** Writing this Record             *****
            '*******************************************
            dRow = ds.Tables("InternetGroup").NewRow()
            dRow("GroupTextEnglish") = Trim(txtGroup_0.Text)
            dRow("GroupTextYourLanguage") = Trim(txtGroup_1.Text)
            ds.Tables("InternetGroup").Rows.Add(dRow)
            Dim cb As New OleDbCommandBuilder(da)
            da.Update(ds, "InternetGroup")

            ' Ordering by GroupNumber keeps each list's index matching the index of the ID lists
            ' rebuilt with it.
            strSql = "SELECT * FROM InternetGroup ORDER BY GroupNumber"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetGroup")

            '*******************************************
            '***** Reread the Group Boxes          *****
            '*******************************************
            cboGroup_0.Items.Clear()
            listGroup0.Items.Clear()
            cboGroup_1.Items.Clear()
            ListGroup1.Items.Clear()
            lstGroup.Items.Clear()
            lstGroup_1.Items.Clear()
            For i As Integer = 0 To ds.Tables("InternetGroup").Rows.Count - 1
                ' The same language rule as for types: "English" shows GroupTextEnglish, any other
                ' m_FileExt shows GroupTextYourLanguage.
                If m_FileExt = "English" Then
                    cboGroup_0.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextEnglish").ToString())
                    listGroup0.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                    cboGroup_1.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextEnglish").ToString())
                    ListGroup1.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                    lstGroup.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextEnglish").ToString())
                    lstGroup_1.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                Else
                    cboGroup_0.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextYourLanguage").ToString())
                    listGroup0.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                    cboGroup_1.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextYourLanguage").ToString())
                    ListGroup1.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                    lstGroup.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextYourLanguage").ToString())
                    lstGroup_1.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                End If
                ' This runs inside the loop, so every pass selects the item just added and raises
                ' lstGroup_SelectedIndexChanged once per row; with three groups it runs for
                ' indexes 0, 1 and 2, and the last group stays selected.
                lstGroup.SelectedIndex = lstGroup.Items.Count - 1
            Next i

            ds.Dispose()
            ds = Nothing
            da.Dispose()
            da = Nothing

            boolNewRecord = False

        End If

    End Sub

    ''' <summary>
    ''' English counterpart of txtGroup_1_LostFocus: stores the untrimmed English text with "????"
    ''' for the other language; unlike the type version, it neither fills txtGroup_1 nor moves focus
    ''' there.
    ''' </summary>
    Private Sub txtGroup_0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup_0.LostFocus

        Dim da As OleDbDataAdapter
        Dim dRow As DataRow
        Dim ds As DataSet

        If boolNewRecord = True Then

            If Len(txtGroup_0.Text) = 0 Then
                Beep()
                txtGroup_0.Focus()
                Exit Sub
            End If

            '*******************************************
            '***** SELECT the Current Numbers      *****
            '*******************************************
            strSql = "SELECT * FROM InternetGroup"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetGroup")

            '*******************************************
            '***** Writing this Record             *****
            '*******************************************
            dRow = ds.Tables("InternetGroup").NewRow()
            dRow("GroupTextEnglish") = txtGroup_0.Text
            dRow("GroupTextYourLanguage") = "????"
            ds.Tables("InternetGroup").Rows.Add(dRow)
            Dim cb As New OleDbCommandBuilder(da)
            da.Update(ds, "InternetGroup")

            strSql = "SELECT * FROM InternetGroup ORDER BY GroupNumber"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetGroup")

            '*******************************************
            '***** Reread the Group Boxes          *****
            '*******************************************
            cboGroup_0.Items.Clear()
            listGroup0.Items.Clear()
            cboGroup_1.Items.Clear()
            ListGroup1.Items.Clear()
            lstGroup.Items.Clear()
            lstGroup_1.Items.Clear()
            For i As Integer = 0 To ds.Tables("InternetGroup").Rows.Count - 1
                If m_FileExt = "English" Then
                    cboGroup_0.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextEnglish").ToString())
                    listGroup0.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                    cboGroup_1.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextEnglish").ToString())
                    ListGroup1.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                    lstGroup.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextEnglish").ToString())
                    lstGroup_1.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                Else
                    cboGroup_0.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextYourLanguage").ToString())
                    listGroup0.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                    cboGroup_1.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextYourLanguage").ToString())
                    ListGroup1.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                    lstGroup.Items.Add(ds.Tables("InternetGroup").Rows(i)("GroupTextYourLanguage").ToString())
                    lstGroup_1.Items.Add(CLng(ds.Tables("InternetGroup").Rows(i)("GroupNumber")))
                End If
                lstGroup.SelectedIndex = lstGroup.Items.Count - 1
            Next i

            ds.Dispose()
            ds = Nothing
            da.Dispose()
            da = Nothing

            boolNewRecord = False

        End If

    End Sub

    ''' <summary>
    ''' While a new link is pending, inserts an InternetLinks row with the selected group and type,
    ''' their shown names, the language, the trimmed name and today's date, then lists all links
    ''' again and selects the last. There is no Try, so a database error reaches the caller.
    ''' </summary>
    Private Sub Text1_0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1_0.LostFocus

        If boolNewRecord = True Then

            If Len(Text1_0.Text) = 0 Then
                Beep()
                Text1_0.Focus()
                Exit Sub
            End If

            '*******************************************
            '***** SELECT the current values       *****
            '*******************************************
            strSql = "SELECT * FROM InternetLinks"
            Dim da As OleDbDataAdapter
            Dim dRow As DataRow
            Dim ds As New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetLinks")

            dRow = ds.Tables("InternetLinks").NewRow()
            ' The IDs come from listGroup0 and lstType0, which cboGroup_0 and cboType_0 keep in
            ' step; with nothing selected SelectedItem is Nothing and CLng gives 0.
            dRow("LinkGroupID") = CLng(listGroup0.SelectedItem)
            dRow("LinkGroupName") = cboGroup_0.Text
            dRow("LinkTypeID") = CLng(lstType0.SelectedItem)
            dRow("LinkTypeName") = cboType_0.Text
            dRow("LinkLanguage") = cboLanguage_0.Text
            dRow("LinkName") = Trim(Text1_0.Text)
            dRow("LinkInDatabase") = Now.ToShortDateString
            ds.Tables("InternetLinks").Rows.Add(dRow)
            Dim cb As New OleDbCommandBuilder(da)
            da.Update(ds, "InternetLinks")

            '*******************************************
            '***** Write the Combo and Lists again *****
            '*******************************************
            strSql = "SELECT * FROM InternetLinks ORDER BY LinkID"
            ds = New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetLinks")
            List1.Items.Clear()
            List1_1.Items.Clear()
            ' All links are listed here, not only those of the chosen group or type, and List1_1
            ' gets their LinkIDs at the same indexes.
            For i As Integer = 0 To ds.Tables("InternetLinks").Rows.Count - 1
                List1.Items.Add(ds.Tables("InternetLinks").Rows(i)("LinkName").ToString())
                List1_1.Items.Add(CLng(ds.Tables("InternetLinks").Rows(i)("LinkID")))
            Next i
            ' Selecting the last item raises List1_SelectedIndexChanged while boolNewRecord is
            ' still True; it is cleared only after that handler has loaded the link.
            List1.SelectedIndex = List1.Items.Count - 1

            boolNewRecord = False

        End If

    End Sub

    ''' <summary>
    ''' Runs on both Click and SelectedIndexChanged of cboType_0, and reloads the links for the
    ''' chosen type.
    ''' </summary>
    Private Sub cboType_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboType_0.Click, cboType_0.SelectedIndexChanged

        ' lstType0 holds the TypeIDs at the same indexes as the texts in cboType_0.
        lstType0.SelectedIndex = cboType_0.SelectedIndex
        Me.List1.Items.Clear()

        ' List1.SelectedIndex 0 is set only after SelectLinks returns True, and it throws if
        ' LoadList1 added no item.
        If SelectLinks() Then
            LoadList1()
            List1.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Unlike cboType_0_Click, List1 is not emptied before the search, so it keeps its items when
    ''' nothing is found.
    ''' </summary>
    Private Sub btnSearch_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch_0.Click

        If SelectLanguage() Then
            LoadList1()
            List1.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' The same pattern as btnSearch_0, with SelectCountry choosing the links.
    ''' </summary>
    Private Sub btnSearch_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch_1.Click

        If SelectCountry() Then
            LoadList1()
            List1.SelectedIndex = 0
        End If

    End Sub

    Private Sub btnNewType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewType.Click

        ' The shown type is saved before its texts are typed over for the new one.
        UpdateType()
        ' boolNewRecord is shared by links, groups and types, so while it is True the LostFocus of
        ' any of their text boxes inserts a row, not only txtType_0's.
        boolNewRecord = True

        ' Focus goes to txtType_0 so that leaving it after typing runs txtType_0_LostFocus and
        ' inserts the type.
        txtType_0.Focus()

    End Sub

    Private Sub btnNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewGroup.Click

        ' The shown group is saved before its texts are typed over for the new one.
        UpdateGroup()
        ' The same shared flag as for types; txtGroup_0 gets focus so that leaving it inserts the
        ' group.
        boolNewRecord = True

        txtGroup_0.Focus()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ' The form's name is put in frmHelp.Label1 before frmHelp is shown.
        frmHelp.Label1.Text = "frmInternetLinks"
        frmHelp.Show()

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        '*******************************************
        '***** Yes, we will add a new record   *****
        '*******************************************
        On Error Resume Next

        ' With On Error Resume Next, a failure in UpdateLinks or ClearLinks does not stop the flag
        ' from being set and focus from moving to the name box.
        UpdateLinks()
        ClearLinks()

        boolNewRecord = True

        Text1_0.Focus()

    End Sub

    Private Sub btnFavourites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavourites.Click

        On Error Resume Next

        '*******************************************
        '***** Show the Links                  *****
        '*******************************************
        If SelectFavourites() Then
            ' With On Error Resume Next, a failing LoadList1 or an empty List1 is passed over
            ' without a message.
            LoadList1()
            List1.SelectedIndex = 0
        Else
            ' The text comes from Msg1 in the first row of dsLanguage's Language table; if that
            ' read fails, no message appears.
            MsgBox(dsLanguage.Tables("Language").Rows(0)("Msg1").ToString(), MsgBoxStyle.Information, "Favourites")
        End If

    End Sub

    Private Sub btnDeleteType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteType.Click

        Dim iResult As Integer
        Dim cmdAccess As OleDbCommand

        iResult = MessageBox.Show("Do you really want to delete this Internet Type ?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        ' MessageBox returns DialogResult.Yes, which equals vbYes (both 6); No and Cancel skip the
        ' delete, and LoadType runs whatever the answer.
        If iResult = vbYes Then

            ' The TypeID comes from lstType_1, the ID list kept in step with lstType; no link that
            ' refers to this type is changed here.
            strSql = "DELETE * from InternetType WHERE CLng(TypeID) = " & Chr(39) & CLng(lstType_1.SelectedItem) & Chr(39)
            cmdAccess = New OleDbCommand(strSql, ConCigars)
            cmdAccess.ExecuteNonQuery()

        End If

        '*******************************************
        '***** Load the Group and Type         *****
        '*******************************************
        LoadType()

    End Sub

    ''' <summary>
    ''' Both buttons open the selected link the same way.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click, btnOpenWeb.Click

        SiteConnect()

    End Sub

    Private Sub btnDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteGroup.Click

        Dim iResult As Integer
        Dim cmdAccess As OleDbCommand

        iResult = MessageBox.Show("Do you really want to delete this Internet Group ?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If iResult = vbYes Then

            ' The GroupNumber comes from lstGroup_1, kept in step with lstGroup; the group's types
            ' and links are not touched here.
            strSql = "DELETE * from InternetGroup WHERE CLng(GroupNumber) = " & Chr(39) & CLng(lstGroup_1.SelectedItem) & Chr(39)
            cmdAccess = New OleDbCommand(strSql, ConCigars)
            cmdAccess.ExecuteNonQuery()

        End If

        '*******************************************
        '***** Load the Group and Type         *****
        '*******************************************
        LoadGroup()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim iResult As Integer
        Dim cmdAccess As OleDbCommand

        iResult = MessageBox.Show("Do you really want to delete this Internet Link ?", Me.Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        If iResult = vbYes Then

            ' The LinkID comes from List1_1, kept in step with List1.
            strSql = "DELETE * from InternetLinks WHERE CLng(LinkID) = " & Chr(39) & CLng(List1_1.SelectedItem) & Chr(39)
            cmdAccess = New OleDbCommand(strSql, ConCigars)
            cmdAccess.ExecuteNonQuery()

        End If

        '*******************************************
        '***** Show the Links                  *****
        '*******************************************
        ' The list is emptied first so the deleted link does not stay in it when no link matches.
        Me.List1.Items.Clear()
        If SelectLinks() Then
            LoadList1()
            List1.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' This returns True only when the group selected through lstGroup_1 exists, and keeps its row
    ''' in dsInternetGroup. Any error counts as not found.
    ''' </summary>
    Private Function SelectGroup() As Boolean

        '*******************************************
        '***** SELECT the Categories           *****
        '*******************************************
        Dim da As OleDbDataAdapter

        Try
            strSql = "SELECT * FROM InternetGroup Where CLng(GroupNumber) ="
            strSql = strSql + Chr(34) & CLng(lstGroup_1.SelectedItem) & Chr(34)
            Dim ds As New DataSet
            da = New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(ds, "InternetGroup")
            ' dsInternetGroup is replaced before the row count is checked, so after a miss it
            ' holds the empty result, not the group read before.
            dsInternetGroup = ds
            If ds.Tables("InternetGroup").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try

    End Function

    Private Sub List1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List1.SelectedIndexChanged

        ' With On Error Resume Next a failing line is skipped and the next runs, so one unreadable
        ' column leaves its control cleared or unchanged while the rest still load.
        On Error Resume Next
        ' The fields still belong to the link that List1_1 points at, so they are saved first.
        UpdateLinks()
        ClearLinks()
        ' List1_1 holds the LinkIDs at the same indexes as the names in List1.
        List1_1.SelectedIndex = List1.SelectedIndex

        If SelectThisLink() Then
            With dsInternetLinks.Tables("InternetLinks").Rows(0)
                Text1_0.Text = .Item("LinkName").ToString
                Text1_1.Text = .Item("LinkHyper").ToString
                Text1_2.Text = .Item("LinkNote").ToString
                Text1_3.Text = .Item("LinkUserName").ToString
                Text1_4.Text = .Item("LinkPassword").ToString
                Text1_5.Text = .Item("LinkInDatabase").ToString
                Text1_6.Text = .Item("LinkLastUsed").ToString
                ' CBool throws on a DBNull value; the error handling above then skips only this
                ' line.
                Check1.Checked = CBool(.Item("LinkFavourite"))
                Check2.Checked = CBool(.Item("LinkOwnBrowser"))
                ' The group and type combos are found through their ID lists; -1 when not listed.
                cboGroup_1.SelectedIndex = ListGroup1.Items.IndexOf(CLng(.Item("LinkGroupID")))
                ' IndexOf compares with Equals, and the ID lists hold Long values, so the CLng is
                ' needed: a boxed Integer 5 does not equal a boxed Long 5.
                cboType_1.SelectedIndex = lstType1.Items.IndexOf(CLng(.Item("LinkTypeID")))
                cboLanguage_1.Text = .Item("LinkLanguage").ToString
                cboCountry_1.Text = .Item("LinkCountry").ToString
            End With
        End If

    End Sub

    Private Sub cboGroup_0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGroup_0.SelectedIndexChanged

        ' The shown type is saved before the type list is loaded again.
        UpdateType()
        txtType_0.Text = ""
        txtType_1.Text = ""
        ' listGroup0 holds the GroupNumbers at the same indexes as the texts in cboGroup_0.
        listGroup0.SelectedIndex = cboGroup_0.SelectedIndex

        '*******************************************
        '***** Load the Types and Links        *****
        '*******************************************
        LoadType()
        ' List1.SelectedIndex 0 raises List1_SelectedIndexChanged, which loads the first link of
        ' the group into the fields.
        If SelectLinksWoType() Then
            LoadList1()
            List1.SelectedIndex = 0
        End If

    End Sub

    Private Sub cboGroup_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGroup_1.SelectedIndexChanged

        ' Keeps ListGroup1 on the same index as cboGroup_1; -1 clears its selection too.
        ListGroup1.SelectedIndex = cboGroup_1.SelectedIndex

    End Sub

    Private Sub cboType_1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType_1.SelectedIndexChanged

        ' Keeps lstType1 on the same index as cboType_1.
        lstType1.SelectedIndex = cboType_1.SelectedIndex

    End Sub

    Private Sub lstGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGroup.SelectedIndexChanged

        On Error Resume Next
        ' The texts still belong to the group that lstGroup_1 points at, so they are saved first.
        UpdateGroup()
        txtGroup_0.Text = ""
        txtGroup_1.Text = ""
        ' lstGroup_1 must follow before SelectGroup, which reads the GroupNumber from it.
        lstGroup_1.SelectedIndex = lstGroup.SelectedIndex

        If SelectGroup() Then
            txtGroup_0.Text = dsInternetGroup.Tables("InternetGroup").Rows(0)("GroupTextEnglish").ToString
            txtGroup_1.Text = dsInternetGroup.Tables("InternetGroup").Rows(0)("GroupTextYourLanguage").ToString
        End If
        ' The chosen group is also the one whose types and links are loaded.
        cboGroup_0.SelectedIndex = lstGroup.SelectedIndex

    End Sub

    ''' <summary>
    ''' Runs on both SelectedIndexChanged and Click, loading the chosen type's two texts into the
    ''' edit boxes.
    ''' </summary>
    Private Sub lstType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstType.SelectedIndexChanged, lstType.Click

        On Error Resume Next
        ' The texts still belong to the type that lstType_1 points at, so they are saved first.
        UpdateType()
        txtType_0.Text = ""
        txtType_1.Text = ""
        lstType_1.SelectedIndex = lstType.SelectedIndex

        ' OLE DB parameters are positional, so the "?" placeholder is filled by the one parameter
        ' added below, whatever its name.
        strSql = "SELECT * FROM InternetType WHERE CLng(TypeID) = ?"
        Dim da As New OleDbDataAdapter(strSql, ConCigars)
        da.SelectCommand.Parameters.AddWithValue("?", CLng(lstType_1.SelectedItem))
        Dim ds As New DataSet
        da.Fill(ds, "InternetType")
        ' No matching row leaves both texts empty, as cleared above.
        If ds.Tables("InternetType").Rows.Count > 0 Then
            txtType_0.Text = ds.Tables("InternetType").Rows(0)("TypeTextEnglish").ToString
            txtType_1.Text = ds.Tables("InternetType").Rows(0)("TypeTextYourLanguage").ToString
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' Shows the print options, or hides them again.
        Frame7.Visible = Not Frame7.Visible

    End Sub

    Private Sub btnStartPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartPrint.Click

        Dim da As OleDbDataAdapter

        ' The shown link is saved first, so the print holds what the screen shows.
        UpdateLinks()
        ' The print options are hidden as soon as printing starts.
        Frame7.Visible = False

        '*******************************************
        '***** SELECT the Links to print       *****
        '*******************************************
        ' The shown link, or every listed link in the order of the list.
        dsInternetLinks = New DataSet
        ' Each Fill appends to the same table, so rows end up in List1_1 order; with three links,
        ' the second selected and radPrintAll off, only i = 1 fills.
        For i As Integer = 0 To List1_1.Items.Count - 1
            If radPrintAll.Checked Or i = List1_1.SelectedIndex Then
                strSql = "SELECT * FROM InternetLinks WHERE CLng(LinkID) = ?"
                da = New OleDbDataAdapter(strSql, ConCigars)
                da.SelectCommand.Parameters.AddWithValue("?", CLng(List1_1.Items(i)))
                da.Fill(dsInternetLinks, "InternetLinks")
            End If
        Next i
        ' The table exists only if at least one Fill ran; with no link selected and radPrintAll
        ' off, nothing is printed.
        If dsInternetLinks.Tables("InternetLinks") Is Nothing Then
            Exit Sub
        End If

        If chckWord.Checked Then
            PrintWord()
        Else
            ' iReport is the next link to print; mPD_PrintPage goes on from it page by page.
            iReport = 0
            ' iReport goes back to 0 before every print, so a second print starts again at the
            ' first link.
            cPrint.pStartDoc()
            If chckDefault.Checked Then
                ' Print raises mPD_PrintPage for each page, which reads its rows from
                ' dsInternetLinks filled above.
                mPD.Print()
            Else
                Dim dlgPrint As New PrintDialog
                dlgPrint.Document = mPD
                If dlgPrint.ShowDialog() = DialogResult.OK Then
                    mPD.Print()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Prints a header with the page number, then links from iReport on until the page is full or
    ''' every link is printed; a full page ends the call early, and pEndDoc is reached only after
    ''' the last link.
    ''' </summary>
    Private Sub mPD_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mPD.PrintPage

        cPrint.PrintPage = e
        cPrint.pHeader(Me.Text, "Pg. " & cPrint.PageNumber)

        Do While iReport < dsInternetLinks.Tables("InternetLinks").Rows.Count
            ' A link starts on the next page when this one has no room left for it.
            If cPrint.pEndOfPage() Then
                cPrint.pNewPage()
                Exit Sub
            End If
            With dsInternetLinks.Tables("InternetLinks").Rows(iReport)
                cPrint.pPrint(Label11.Text & " " & .Item("LinkName").ToString)
                cPrint.pPrint(Label12.Text & " " & .Item("LinkHyper").ToString)
                cPrint.pPrint(Label15.Text & " " & .Item("LinkNote").ToString)
                cPrint.pPrint()
            End With
            ' iReport keeps its value between calls, so a later call resumes at the link that did
            ' not fit on the page before.
            iReport = iReport + 1
        Loop

        cPrint.pEndDoc()

    End Sub

End Class
