Imports System.Reflection
Imports MyCigars

''' <summary>
''' Issue 3: cigar types, groups, ratings, countries and language, screen texts, help, help editor
''' and transfer, each opened from the main window's menu (brands are in StartTests).
''' </summary>
Public Class ReferenceScreensTests

    ''' <summary>
    ''' Each property of My.MyProject.Forms returns the form's default instance, and it makes a new
    ''' one once the old one is disposed, so a form read after Close is a fresh window.
    ''' </summary>
    Private Shared Function Forms() As MyCigars.My.MyProject.MyForms
        Return MyCigars.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' The menu click shows the form, and Activate then raises its Activated event. The getter is
    ''' called again after the click so it returns the instance the click showed. The result is
    ''' Object so callers can assign it to a typed form variable.
    ''' </summary>
    Private Shared Function Open(ByVal item As ToolStripMenuItem, ByVal form As Func(Of Form)) As Object
        item.PerformClick()
        Activate(form())
        Return form()
    End Function

    ''' <summary>The control of that name on the form, for screens that share their controls' names.</summary>
    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Object
        ' Searches nested containers too and takes the first match, so a missing name throws. The
        ' result is Object, so calls such as PerformClick and Text on it are resolved at run time.
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Raises a control's protected event method as a user's click would.</summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        ' The parameter type must match the runtime type of e exactly. For example,
        ' DataGridViewCellEventArgs selects OnCellDoubleClick(DataGridViewCellEventArgs). With no
        ' match, GetMethod returns Nothing and the Invoke call throws.
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' Runs the same add, reopen and delete sequence on three screens that share control names.
    ''' Each tuple holds the menu item, a getter for the form's current default instance and the
    ''' table to check.
    ''' </summary>
    <Fact>
    Public Sub TypesGroupsAndRatingsAreAddedRenamedKeptAndDeleted()
        Dim main As frmMyCigars = StartMain()
        Dim screens = {Tuple.Create(main.mnuCigarType, CType(Function() Forms().frmCigarType, Func(Of Form)), "CigarType"),
                       Tuple.Create(main.mnuCigarGroup, CType(Function() Forms().frmCigarGroup, Func(Of Form)), "CigarGroup"),
                       Tuple.Create(main.mnuRatings, CType(Function() Forms().frmRatings, Func(Of Form)), "CigarRatings")}
        For Each s In screens
            Dim f As Form = Open(s.Item1, s.Item2)
            ' The first New makes a row whose name is then typed. The second New stores "Robusto"
            ' and starts another row, and Close stores "Corona".
            Ctl(f, "btnNew").PerformClick()
            Ctl(f, "TextBox1").Text = "Robusto"
            Ctl(f, "btnNew").PerformClick()
            Ctl(f, "TextBox1").Text = "Corona"
            f.Close()
            f = Open(s.Item1, s.Item2)
            ' Although "Robusto" was entered first, the reopened list is expected in name order.
            Assert.Equal({"Corona", "Robusto"}, CType(Ctl(f, "List1"), ListBox).Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
            ' Each Delete asks a question that is answered Yes, so two deletes must leave the
            ' table empty.
            For n As Integer = 1 To 2
                AnswerNextMessage(DialogResult.Yes)
                Ctl(f, "btnDelete").PerformClick()
            Next
            Assert.Empty(Db("SELECT * FROM " & s.Item3))
            f.Close()
        Next
        main.Close()
    End Sub

    ''' <summary>
    ''' Makes "Cuban" and a second, untouched row, then blanks the first name and moves to the
    ''' second entry. The blank must not overwrite "Cuban", and the untouched row keeps the "???"
    ''' placeholder.
    ''' </summary>
    <Fact>
    Public Sub EmptyGroupNameIsNotSaved()
        Dim main As frmMyCigars = StartMain()
        Dim groups As frmCigarGroup = Open(main.mnuCigarGroup, Function() Forms().frmCigarGroup)
        groups.btnNew.PerformClick()
        groups.TextBox1.Text = "Cuban"
        groups.btnNew.PerformClick()
        groups.List1.SelectedIndex = 0
        groups.TextBox1.Text = ""
        groups.List1.SelectedIndex = 1
        Assert.Equal({"Cuban", "???"}, Db("SELECT CigarGroup FROM CigarGroup ORDER BY RecordNo"))
        groups.Close()
        main.Close()
    End Sub

    ''' <summary>
    ''' Only the one row made by New exists, and answering No to the delete question must leave it
    ''' in the table.
    ''' </summary>
    <Fact>
    Public Sub NoAnswerDeletesNothing()
        Dim main As frmMyCigars = StartMain()
        Dim types As frmCigarType = Open(main.mnuCigarType, Function() Forms().frmCigarType)
        types.btnNew.PerformClick()
        AnswerNextMessage(DialogResult.No)
        types.btnDelete.PerformClick()
        Assert.Single(Db("SELECT * FROM CigarType"))
        types.Close()
        main.Close()
    End Sub

    ''' <summary>
    ''' Brands are included here because all four screens must delete the chosen entry, not merely
    ''' the first one, and must still make a new row once the list is empty.
    ''' </summary>
    <Fact>
    Public Sub ChosenEntryIsDeletedAndNewWorksAfterTheLastIsGone()
        Dim main As frmMyCigars = StartMain()
        Dim screens = {Tuple.Create(main.mnuCigarBrand, CType(Function() Forms().frmCigarBrand, Func(Of Form)), "CigarBrand"),
                       Tuple.Create(main.mnuCigarType, CType(Function() Forms().frmCigarType, Func(Of Form)), "CigarType"),
                       Tuple.Create(main.mnuCigarGroup, CType(Function() Forms().frmCigarGroup, Func(Of Form)), "CigarGroup"),
                       Tuple.Create(main.mnuRatings, CType(Function() Forms().frmRatings, Func(Of Form)), "CigarRatings")}
        For Each s In screens
            ' The ratings table keeps its name in RatingNo, while each other table's name column
            ' is named like the table.
            Dim column As String = If(s.Item3 = "CigarRatings", "RatingNo", s.Item3)
            Dim f As Form = Open(s.Item1, s.Item2)
            Ctl(f, "btnNew").PerformClick()
            Ctl(f, "TextBox1").Text = "Robusto"
            Ctl(f, "btnNew").PerformClick()
            Ctl(f, "TextBox1").Text = "Corona"
            f.Close()
            f = Open(s.Item1, s.Item2)
            Dim list As ListBox = Ctl(f, "List1")
            ' The list is in name order, {"Corona","Robusto"}, so index 1 chooses "Robusto" and
            ' only "Corona" may remain.
            list.SelectedIndex = 1
            ' The question box closes and the form comes to the front again, as with a window manager.
            AnswerYesAndActivate(f)
            Ctl(f, "btnDelete").PerformClick()
            Assert.Equal({"Corona"}, Db("SELECT " & column & " FROM " & s.Item3))
            ' Deletes the last entry; New on the empty list must then show and store a single
            ' "???" row.
            AnswerNextMessage(DialogResult.Yes)
            Ctl(f, "btnDelete").PerformClick()
            Ctl(f, "btnNew").PerformClick()
            Assert.Equal({"???"}, list.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
            Assert.Equal({"???"}, Db("SELECT " & column & " FROM " & s.Item3))
            f.Close()
        Next
        main.Close()
    End Sub

    ''' <summary>Answers the next message box with Yes; as it closes, the form behind it is activated.</summary>
    Private Shared Sub AnswerYesAndActivate(ByVal f As Form)
        ' The timer ticks on the UI thread while the message box runs its own modal loop, so the
        ' box can be found and handled from here.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The message box is found by its type name among the open forms.
                               If Application.OpenForms.Cast(Of Form).Any(Function(m) m.GetType().Name.Contains("MessageBox")) Then
                                   t.Stop()
                                   ' The form is activated first, and the answer timer started
                                   ' next closes the box on a later tick.
                                   Activate(f)
                                   AnswerNextMessage(DialogResult.Yes)
                               End If
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Enters two countries on the second tab, renames Cuba after choosing it in List2, then opens
    ''' a new main window on the same database to check that everything was kept.
    ''' </summary>
    <Fact>
    Public Sub CountriesNamedAndRenamedStayAfterARestartAndOfferTheirLanguages()
        Dim main As frmMyCigars = StartMain()
        Dim countries As frmCountry = Open(main.mnuCountry, Function() Forms().frmCountry)
        countries.TabControl1.SelectedTab = countries.TabPage2
        ' Fields in order: name, currency, exchange rate, phone prefix, country code, language.
        For Each c As String() In {({"Cuba", "CUP", "0.5", "53", "CU", "Spanish"}), ({"Norway", "NOK", "1.5", "47", "NO", "Norsk"})}
            countries.cmdNew.PerformClick()
            countries.Text1.Text = c(0)
            countries.Text2.Text = c(1)
            countries.Text3.Text = c(2)
            countries.Text4.Text = c(3)
            countries.Text5.Text = c(4)
            countries.Text6.Text = c(5)
        Next
        ' Choosing another entry in List2 moves off "Norway", and the test then expects Norway's
        ' values to be stored.
        countries.List2.SelectedItem = "Cuba"
        countries.Text1.Text = "Republic of Cuba"
        countries.Close()
        main.Close()

        ' The closed main window is disposed, so this is a new instance. StartMain is not called
        ' because it would rebuild the database.
        main = Forms().frmMyCigars
        main.Show()
        countries = Open(main.mnuCountry, Function() Forms().frmCountry)
        ' List1 offers each country's language, expected in name order.
        Assert.Equal(New Object() {"Norsk", "Spanish"}, countries.List1.Items.Cast(Of Object).ToArray())
        ' SQLite's || joins the columns. The renamed "Republic of Cuba" sorts after "Norway".
        Assert.Equal({"Norway|NOK|1.5|47|NO|Norsk", "Republic of Cuba|CUP|0.5|53|CU|Spanish"}, Db("SELECT Country || '|' || Currency || '|' || ExchangeRate || '|' || CountryPrefix || '|' || CountryFix || '|' || CountryLanguage FROM Country ORDER BY Country"))
        countries.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub DeletedFlagIsNotShownAgain()
        Dim main As frmMyCigars = StartMain()
        ' The hex digits form a SQLite blob literal, X'...', so both countries start with the same
        ' flag.
        Dim hex As String = BitConverter.ToString(SmallPicture()).Replace("-", "")
        Db("INSERT INTO Country (Country, CountryFlag) VALUES ('Cuba', X'" & hex & "'), ('Norway', X'" & hex & "')")
        Dim countries As frmCountry = Open(main.mnuCountry, Function() Forms().frmCountry)
        countries.TabControl1.SelectedTab = countries.TabPage2
        ' Deletes the first country's flag after answering Yes. Going back to it must show no
        ' picture, while the second country keeps its flag.
        countries.List2.SelectedIndex = 0
        AnswerNextMessage(DialogResult.Yes)
        countries.cmdDeletePic.PerformClick()
        countries.List2.SelectedIndex = 1
        Assert.NotNull(countries.Picture1.Image)
        countries.List2.SelectedIndex = 0
        Assert.Null(countries.Picture1.Image)
        countries.Close()
        main.Close()
    End Sub

    ''' <summary>
    ''' Cuba has no exchange rate or prefix, and Norway has the text "none" as its prefix and no
    ''' code or language. The expected rows show these stored as 0.0 and 0 for the numbers and as
    ''' empty text.
    ''' </summary>
    <Fact>
    Public Sub CountryWithoutNumbersIsSavedAndOKWithNoLanguageChosenCloses()
        Dim main As frmMyCigars = StartMain()
        Dim countries As frmCountry = Open(main.mnuCountry, Function() Forms().frmCountry)
        countries.TabControl1.SelectedTab = countries.TabPage2
        countries.cmdNew.PerformClick()
        countries.Text1.Text = "Cuba"
        countries.Text2.Text = "CUP"
        countries.Text5.Text = "CU"
        countries.Text6.Text = "Spanish"
        countries.cmdNew.PerformClick()
        countries.Text1.Text = "Norway"
        countries.Text2.Text = "NOK"
        countries.Text3.Text = "1.5"
        countries.Text4.Text = "none"
        ' OK is pressed on the first tab with no language chosen in List1, and the form must still
        ' close.
        countries.TabControl1.SelectedTab = countries.TabPage1
        countries.cmdOK.PerformClick()
        Assert.True(countries.IsDisposed)
        Assert.Equal({"Cuba|CUP|0.0|0|CU|Spanish", "Norway|NOK|1.5|0||"}, Db("SELECT Country || '|' || Currency || '|' || ExchangeRate || '|' || CountryPrefix || '|' || CountryFix || '|' || CountryLanguage FROM Country ORDER BY Country"))
        main.Close()
    End Sub

    ''' <summary>
    ''' Copy is pressed while Cuba has no picture. Cuba then gets a picture from a file, and
    ''' Norway's picture choice is cancelled.
    ''' </summary>
    <Fact>
    Public Sub CancelledPictureChoiceStoresNothingAndCopyWithNoPictureDoesNothing()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO Country (Country) VALUES ('Cuba'), ('Norway')")
        Dim flag As String = Path.Combine(Path.GetTempPath(), "MyCigarsFlag.png")
        File.WriteAllBytes(flag, SmallPicture())
        Dim countries As frmCountry = Open(main.mnuCountry, Function() Forms().frmCountry)
        countries.TabControl1.SelectedTab = countries.TabPage2
        countries.List2.SelectedIndex = 0
        countries.cmdCopyPic.PerformClick()
        ' The timer must start before the click, because the dialog shown by Cmd1 blocks until it
        ' is answered.
        AnswerNextFileDialog(countries.Cmd1, flag)
        countries.cmdNewPic.PerformClick()
        countries.List2.SelectedIndex = 1
        AnswerNextFileDialog(countries.Cmd1, Nothing)
        countries.cmdNewPic.PerformClick()
        Assert.Null(countries.Picture1.Image)
        ' In SQLite, (CountryFlag IS NOT NULL) yields 1 or 0, so only Cuba has a stored flag.
        Assert.Equal({"Cuba|1", "Norway|0"}, Db("SELECT Country || '|' || (CountryFlag IS NOT NULL) FROM Country ORDER BY Country"))
        countries.Close()
        File.Delete(flag)
        main.Close()
    End Sub

    ''' <summary>Answers the next file dialog as a user does: types the file name and clicks its open
    ''' button, or with no file name clicks Cancel.</summary>
    Private Shared Sub AnswerNextFileDialog(ByVal dialog As FileDialog, ByVal fileName As String)
        ' Polls every 200 ms on the UI thread until the dialog's window exists and is visible.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' The dialog's window is read from a non-public field named form,
                               ' as it is named in the WinForms implementation in use.
                               Dim f As Form = GetType(CommonDialog).GetField("form", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog)
                               ' The timer keeps ticking until the dialog is actually on screen.
                               If f Is Nothing OrElse Not f.Visible Then Exit Sub
                               t.Stop()
                               ' Typing into the file name box is what the dialog reads when its
                               ' open button is clicked.
                               If fileName IsNot Nothing Then CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog), ComboBox).Text = fileName
                               ' With no file name the cancel button is clicked; otherwise the
                               ' open/save button is clicked.
                               CType(GetType(FileDialog).GetField(If(fileName Is Nothing, "cancelButton", "openSaveButton"), BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog), Button).PerformClick()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Norsk texts already exist for the country screen and the main window. Choosing Norsk must
    ''' store it as both the screen and print language, and the main window must show its Norsk
    ''' title at once.
    ''' </summary>
    <Fact>
    Public Sub ChosenLanguageWithTextsIsStoredAndTheMainWindowReReadsItsTexts()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('Norway', 'Norsk')")
        Db("INSERT INTO frmCountry (MyLanguage, Form) VALUES ('Norsk', 'Land')")
        Db("INSERT INTO frmMyCigars (MyLanguage, Form) VALUES ('Norsk', 'Mine Sigarer')")
        Dim countries As frmCountry = Open(main.mnuCountry, Function() Forms().frmCountry)
        countries.List1.SelectedItem = "Norsk"
        countries.cmdOK.PerformClick()
        Assert.Equal({"Norsk|Norsk"}, Db("SELECT LanguageScreen || '|' || LanguagePrint FROM MyRecord WHERE RecID = 1"))
        Assert.Equal("Mine Sigarer", main.Text)
        main.Close()
    End Sub

    ''' <summary>
    ''' No Norsk screen texts exist here, so choosing Norsk must copy the English texts of every
    ''' screen table.
    ''' </summary>
    <Fact>
    Public Sub NewLanguageGetsACopyOfEveryEnglishScreenTextAndOpensTheEditor()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('Norway', 'Norsk')")
        Dim countries As frmCountry = Open(main.mnuCountry, Function() Forms().frmCountry)
        countries.List1.SelectedItem = "Norsk"
        countries.cmdOK.PerformClick()
        ' Lets the editor window that OK opens finish showing.
        Application.DoEvents()
        ' Every table whose name starts with "frm" must have as many Norsk rows as English rows.
        For Each table As String In Db("SELECT name FROM sqlite_master WHERE type = 'table' AND name LIKE 'frm%'")
            Assert.Equal(Db("SELECT RecID FROM " & table & " WHERE MyLanguage = 'English'").Length, Db("SELECT RecID FROM " & table & " WHERE MyLanguage = 'Norsk'").Length)
        Next
        ' The copy keeps the English text unchanged.
        Assert.Equal({"Cigar Brands"}, Db("SELECT Form FROM frmCigarBrand WHERE MyLanguage = 'Norsk'"))
        Assert.Equal({"Norsk"}, Db("SELECT LanguageScreen FROM MyRecord"))
        Assert.True(Forms().frmScreenText.Visible)
        Forms().frmScreenText.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub ScreenTextEditedInTheGridIsSaved()
        Dim main As frmMyCigars = StartMain()
        Dim texts As frmScreenText = Open(main.mnuScreenText, Function() Forms().frmScreenText)
        ' The table list has table names in its third column; "frmRatings" is chosen there.
        Dim row As DataGridViewRow = texts.dgvTables.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(2).Value.ToString() = "frmRatings")
        texts.dgvTables.CurrentCell = row.Cells(2)
        ' A double click on that cell loads Grid1 with the table's texts. The arguments are the
        ' column index and then the row index.
        Raise(texts.dgvTables, "OnCellDoubleClick", New DataGridViewCellEventArgs(2, row.Index))
        ' Edits the first row's Form cell through its editing control, as typing would.
        texts.Grid1.CurrentCell = texts.Grid1.Rows(0).Cells("Form")
        texts.Grid1.BeginEdit(True)
        texts.Grid1.EditingControl.Text = "Karakterer"
        texts.Grid1.EndEdit()
        texts.btnUpdateRecordset.PerformClick()
        texts.Close()
        ' The ratings screen reads its title from that saved text when it opens.
        Assert.Equal("Karakterer", CType(Open(main.mnuRatings, Function() Forms().frmRatings), Form).Text)
        Forms().frmRatings.Close()
        main.Close()
    End Sub

    ''' <summary>
    ''' Saving before any table was chosen must show a message; LastMessage is set only when a box
    ''' was answered.
    ''' </summary>
    <Fact>
    Public Sub ScreenTextSavedWithoutAChosenTableTellsTheUser()
        Dim main As frmMyCigars = StartMain()
        Dim texts As frmScreenText = Open(main.mnuScreenText, Function() Forms().frmScreenText)
        AnswerNextMessage(DialogResult.OK)
        texts.btnUpdateRecordset.PerformClick()
        Assert.NotNull(LastMessage)
        texts.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub HelpFallsBackToEnglishAndSavesAnEditOnClosing()
        Dim main As frmMyCigars = StartMain()
        Dim types As frmCigarType = Open(main.mnuCigarType, Function() Forms().frmCigarType)
        ' m_FileExt holds the program's current language. With Norsk chosen and no Norsk help row,
        ' the English help must be shown.
        m_FileExt = "Norsk"
        types.btnHelp.PerformClick()
        Activate(Forms().frmHelp)
        Assert.Equal("Help for Cigar Types.", Forms().frmHelp.Text1.Text.Trim())
        Forms().frmHelp.Close()
        m_FileExt = "English"
        types.btnHelp.PerformClick()
        Activate(Forms().frmHelp)
        Forms().frmHelp.Text1.Text = "Short and thick cigars."
        Forms().frmHelp.Close()
        ' MyHelp stores the help as RTF, so the check is for the edited text within it.
        Assert.Contains("Short and thick cigars.", Db("SELECT MyHelp FROM frmCigarType")(0))
        types.Close()
        main.Close()
    End Sub

    ''' <summary>
    ''' A click on Label1 in the help window opens the editor. With English current, both boxes show
    ''' the English help.
    ''' </summary>
    <Fact>
    Public Sub HelpEditorShowsBothTextsAndSavesTheEnglishEdit()
        Dim main As frmMyCigars = StartMain()
        Dim types As frmCigarType = Open(main.mnuCigarType, Function() Forms().frmCigarType)
        types.btnHelp.PerformClick()
        Activate(Forms().frmHelp)
        Raise(Forms().frmHelp.Label1, "OnClick", EventArgs.Empty)
        Activate(Forms().frmEditHelp)
        Dim editor As frmEditHelp = Forms().frmEditHelp
        Assert.Equal({"Help for Cigar Types.", "Help for Cigar Types."}, {editor.Text1_0.Text.Trim(), editor.Text1_1.Text.Trim()})
        editor.Text1_0.Text = "Edited in English."
        editor.Close()
        Assert.Contains("Edited in English.", Db("SELECT MyHelp FROM frmCigarType")(0))
        types.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub HelpEditorShowsTheEnglishTextBesideAnotherLanguage()
        Dim main As frmMyCigars = StartMain()
        ' Stored as RTF like the other help rows, so the editor shows only the plain text.
        Db("INSERT INTO frmCigarType (MyLanguage, MyHelp) VALUES ('Norsk', '{\rtf1 Norsk hjelp.}')")
        m_FileExt = "Norsk"
        ' The help window is shown directly, with Label1 naming the table whose help it shows.
        Dim help As frmHelp = Forms().frmHelp
        help.Label1.Text = "frmCigarType"
        help.Show()
        Activate(help)
        Raise(help.Label1, "OnClick", EventArgs.Empty)
        Activate(Forms().frmEditHelp)
        Dim editor As frmEditHelp = Forms().frmEditHelp
        Assert.Equal({"Help for Cigar Types.", "Norsk hjelp."}, {editor.Text1_0.Text.Trim(), editor.Text1_1.Text.Trim()})
        editor.Close()
        m_FileExt = "English"
        main.Close()
    End Sub

    ''' <summary>A help table without a key column, which the command builder cannot write back to.</summary>
    Private Shared Sub DropHelpKey(ByVal table As String)
        ' CREATE TABLE ... AS SELECT copies columns and rows but no key, so the table is replaced
        ' with a keyless copy under the same name.
        Db("CREATE TABLE Keyless AS SELECT * FROM " & table)
        Db("DROP TABLE " & table)
        Db("ALTER TABLE Keyless RENAME TO " & table)
    End Sub

    ''' <summary>
    ''' A second Activated must keep an unsaved edit rather than reload the text. Another screen's
    ''' help button must switch the help to its own table. After the key is dropped, closing with an
    ''' edit must report the failed save.
    ''' </summary>
    <Fact>
    Public Sub HelpKeepsAnEditWhenActivatedAgainAndShowsAFailedSave()
        Dim main As frmMyCigars = StartMain()
        Dim types As frmCigarType = Open(main.mnuCigarType, Function() Forms().frmCigarType)
        types.btnHelp.PerformClick()
        Activate(Forms().frmHelp)
        Forms().frmHelp.Text1.Text = "Short and thick cigars."
        Activate(Forms().frmHelp)
        Assert.Equal("Short and thick cigars.", Forms().frmHelp.Text1.Text)
        ' Another screen's help button names its own table while the help is open.
        Dim groups As frmCigarGroup = Open(main.mnuCigarGroup, Function() Forms().frmCigarGroup)
        groups.btnHelp.PerformClick()
        Activate(Forms().frmHelp)
        Assert.Equal("Help for Cigar Groups.", Forms().frmHelp.Text1.Text.Trim())
        Forms().frmHelp.Close()
        groups.Close()
        DropHelpKey("frmCigarType")
        types.btnHelp.PerformClick()
        Activate(Forms().frmHelp)
        Forms().frmHelp.Text1.Text = "Long and thin cigars."
        AnswerNextMessage(DialogResult.OK)
        Forms().frmHelp.Close()
        Assert.NotNull(LastMessage)
        types.Close()
        main.Close()
    End Sub

    ''' <summary>
    ''' Bolds "bold", checks that activating the editor again keeps the text, and saves on close.
    ''' After the key is dropped, the save failures must be reported both when leaving the help
    ''' window and when closing the editor.
    ''' </summary>
    <Fact>
    Public Sub HelpEditorKeepsEditsWhenActivatedAgainAndShowsAFailedSave()
        Dim main As frmMyCigars = StartMain()
        Dim types As frmCigarType = Open(main.mnuCigarType, Function() Forms().frmCigarType)
        types.btnHelp.PerformClick()
        Activate(Forms().frmHelp)
        Raise(Forms().frmHelp.Label1, "OnClick", EventArgs.Empty)
        Activate(Forms().frmEditHelp)
        Dim editor As frmEditHelp = Forms().frmEditHelp
        editor.Text1_0.Text = "Plain bold"
        ' Characters 6 to 9 of "Plain bold" are the word "bold".
        editor.Text1_0.Select(6, 4)
        editor.btnBold.PerformClick()
        Activate(editor)
        Assert.Equal("Plain bold", editor.Text1_0.Text)
        ' A right click in the editor while the selection mixes plain and bold text.
        editor.Text1_0.Select(3, 5)
        Raise(editor.Text1_0, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        editor.Close()
        Assert.Contains("bold", Db("SELECT MyHelp FROM frmCigarType")(0))
        DropHelpKey("frmCigarType")
        types.btnHelp.PerformClick()
        Activate(Forms().frmHelp)
        ' Closing the help on the way to the editor saves, and fails, too.
        AnswerNextMessage(DialogResult.OK)
        Raise(Forms().frmHelp.Label1, "OnClick", EventArgs.Empty)
        Activate(Forms().frmEditHelp)
        Forms().frmEditHelp.Text1_0.Text = "Edited in English."
        AnswerNextMessage(DialogResult.OK)
        Forms().frmEditHelp.Close()
        Assert.NotNull(LastMessage)
        types.Close()
        main.Close()
    End Sub

    ''' <summary>
    ''' Source and target are the same database, so each transfer adds copies. The four seeded
    ''' cigars take counters up to 4, and CigarCounter &gt; 4 selects only the copies.
    ''' </summary>
    <Fact>
    Public Sub TransferWritesEachSelectedCigarOnceAsANewRow()
        Dim main As frmMyCigars = StartMain()
        Dim smoked As String = Format(New Date(2024, 3, 15), m_strDateFormat)
        Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('Cuba', 'Spanish'), ('Nicaragua', 'English')")
        Db("INSERT INTO CigarType (CigarType) VALUES ('Corona'), ('Robusto')")
        Db("INSERT INTO CigarGroup (CigarGroup) VALUES ('Mild'), ('Strong')")
        Db("INSERT INTO Cigars (CigarName, CigarLanguage, CigarCountry, CigarTypeID, CigarGroupID) VALUES ('Alpha', 'Spanish', 'Cuba', 1, 1), " &
           "('Bravo', 'Spanish', 'Nicaragua', 2, 2), ('Charlie', 'English', 'Cuba', 2, 1), ('Delta', 'English', 'Nicaragua', 1, 2)")
        ' The same date and picture are set on every cigar, so each copy's values can be compared
        ' against them.
        Db("UPDATE Cigars SET CigarLastSmoked = ?, CigarDateInDatabase = ?, CigarLabelPicture = ?", smoked, smoked, SmallPicture())
        ' The program is started in its own folder, where the transfer opens the databases by name.
        Dim folder As String = Environment.CurrentDirectory
        ' m_Path is the folder that Db opens; the previous directory is restored at the end.
        Environment.CurrentDirectory = m_Path
        Dim transfer As frmTransferCigars = Open(main.mnuTransferCigars, Function() Forms().frmTransferCigars)
        transfer.cboDatabase0.SelectedIndex = 0
        transfer.cboDatabase1.SelectedIndex = 0
        ' Each tuple holds the filter box, the value chosen, the start button and the names
        ' expected. For example, type "Robusto" is type ID 2, which is Bravo and Charlie. Group
        ' "Mild" is group ID 1, which is Alpha and Charlie.
        Dim ways = {Tuple.Create(transfer.cboLanguage0, "Spanish", transfer.btnStart1, {"Alpha", "Bravo"}),
                    Tuple.Create(transfer.cboCountry0, "Nicaragua", transfer.btnStart2, {"Bravo", "Delta"}),
                    Tuple.Create(transfer.cboType0, "Robusto", transfer.btnStart3, {"Bravo", "Charlie"}),
                    Tuple.Create(transfer.cboGroup0, "Mild", transfer.btnStart5, {"Alpha", "Charlie"}),
                    Tuple.Create(transfer.cboCigar0, "Delta", transfer.btnStart4, {"Delta"})}
        For Each way In ways
            way.Item1.SelectedItem = way.Item2
            way.Item3.PerformClick()
            ' Each selected cigar once as a new row, with its dates and label picture.
            Assert.Equal(way.Item4.Select(Function(n) n & "|" & smoked & "|" & smoked & "|1"),
                         Db("SELECT CigarName || '|' || CigarLastSmoked || '|' || CigarDateInDatabase || '|' || (CigarLabelPicture IS NOT NULL) FROM Cigars WHERE CigarCounter > 4 ORDER BY CigarName"))
            ' Removes the copies so each way starts from the four seeded cigars.
            Db("DELETE FROM Cigars WHERE CigarCounter > 4")
        Next
        transfer.Close()
        Environment.CurrentDirectory = folder
        main.Close()
    End Sub

    ''' <summary>
    ''' Brand "Cohiba" is ID 1, which covers Alpha and Charlie. The count box must show 2 when the
    ''' brand is chosen, and both must be copied past counter 3.
    ''' </summary>
    <Fact>
    Public Sub TransferByBrandWritesEachCigarOfTheBrand()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO CigarBrand (CigarBrand) VALUES ('Cohiba'), ('Padron')")
        Db("INSERT INTO Cigars (CigarName, CigarBrandID) VALUES ('Alpha', 1), ('Bravo', 2), ('Charlie', 1)")
        Dim folder As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = m_Path
        Dim transfer As frmTransferCigars = Open(main.mnuTransferCigars, Function() Forms().frmTransferCigars)
        transfer.cboDatabase0.SelectedIndex = 0
        transfer.cboDatabase1.SelectedIndex = 0
        transfer.cboBrand0.SelectedItem = "Cohiba"
        Assert.Equal("2", transfer.txtTransfer.Text)
        transfer.btnStart6.PerformClick()
        Assert.Equal({"Alpha", "Charlie"}, Db("SELECT CigarName FROM Cigars WHERE CigarCounter > 3 ORDER BY CigarName"))
        transfer.Close()
        Environment.CurrentDirectory = folder
        main.Close()
    End Sub

    <Fact>
    Public Sub TransferWritesIntoAToDatabaseThatHadNoCigarsWhenChosen()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('Cuba', 'Spanish')")
        Dim folder As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = m_Path
        Dim transfer As frmTransferCigars = Open(main.mnuTransferCigars, Function() Forms().frmTransferCigars)
        ' The target database is chosen while it still has no cigars. Alpha is added before the
        ' source is chosen, and the transfer must still write into that target.
        transfer.cboDatabase1.SelectedIndex = 0
        Db("INSERT INTO Cigars (CigarName, CigarLanguage, CigarCountry) VALUES ('Alpha', 'Spanish', 'Cuba')")
        transfer.cboDatabase0.SelectedIndex = 0
        transfer.cboLanguage0.SelectedItem = "Spanish"
        AnswerNextMessage(DialogResult.OK)
        transfer.btnStart1.PerformClick()
        ' A failed write shows its error; when none did, this message takes the answer.
        If LastMessage Is Nothing Then MsgBox("No write failed.")
        Assert.Equal("No write failed.", LastMessage)
        ' Alpha appears twice: the original and its copy.
        Assert.Equal({"Alpha", "Alpha"}, Db("SELECT CigarName FROM Cigars"))
        transfer.Close()
        Environment.CurrentDirectory = folder
        main.Close()
    End Sub

    ''' <summary>The bytes of a small PNG picture.</summary>
    Private Function SmallPicture() As Byte()
        ' A blank 6×4 bitmap saved as PNG gives real picture bytes for blobs and files.
        Using b As New Drawing.Bitmap(6, 4), stream As New MemoryStream()
            b.Save(stream, Drawing.Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

End Class
