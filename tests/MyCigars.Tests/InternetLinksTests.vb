Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports MyCigars

''' <summary>
''' Issue 5: the internet links screen (frmInternetLinks) and its own browser (frmWeb), reached
''' through the main window's menu.
''' </summary>
Public Class InternetLinksTests

    <Fact>
    Public Sub GroupsAndTypesAreAddedAndDeleted()
        Dim links As frmInternetLinks = OpenLinks(StartMain())
        links.Tab1.SelectedTab = links.TabPage2
        links.btnNewGroup.PerformClick()
        links.txtGroup_0.Text = "Shops"
        links.txtGroup_1.Focus()
        ' A click moves the focus to the button first, as here.
        links.btnNewType.Focus()
        links.btnNewType.PerformClick()
        links.txtType_0.Text = "Online shop"
        links.txtType_1.Focus()
        Assert.Equal({"Shops"}, links.lstGroup.Items.Cast(Of Object).ToArray())
        Assert.Equal({"Online shop"}, links.lstType.Items.Cast(Of Object).ToArray())
        ' The type added while "Shops" is the only group is stored with GroupNumber 1, which ties
        ' it to the group created just before it.
        Assert.Equal("1", Db("SELECT GroupNumber FROM InternetType")(0))

        ' The answer is set before each delete click because the question it answers is raised
        ' during PerformClick.
        AnswerNextMessage(DialogResult.Yes)
        links.btnDeleteType.PerformClick()
        Assert.Equal(0, links.lstType.Items.Count)
        AnswerNextMessage(DialogResult.Yes)
        links.btnDeleteGroup.PerformClick()
        Assert.Equal(0, links.lstGroup.Items.Count)
        links.Close()
    End Sub

    <Fact>
    Public Sub LinkAddedIsShownEditedAndKeptAfterReopening()
        Dim main As frmMyCigars = StartMain()
        ' The rows go in after StartMain but before the links screen opens, so the screen's combos
        ' find them; on this fresh start the group gets number 1, the value the type's GroupNumber
        ' refers to.
        Db("INSERT INTO InternetGroup (GroupTextEnglish) VALUES ('Shops'); INSERT INTO InternetType (GroupNumber, TypeTextEnglish) VALUES (1, 'Online shop')")
        Dim links As frmInternetLinks = OpenLinks(main)
        links.cboGroup_0.SelectedIndex = 0
        links.cboType_0.SelectedIndex = 0
        links.btnNew.PerformClick()
        links.Text1_0.Text = "Havana House"
        links.Text1_1.Focus()
        links.Text1_1.Text = "http://www.havanahouse.example/"
        links.Check1.Checked = True
        ' The form is closed without any save step, and the reopening below checks that the name,
        ' address and favourite flag were kept anyway.
        links.Close()

        links = OpenLinks(main)
        links.cboGroup_0.SelectedIndex = 0
        Assert.Equal({"Havana House"}, links.List1.Items.Cast(Of Object).ToArray())
        ' The five fields are compared as one array, so a failure shows all of them at once;
        ' Text1_5 is expected to hold today's short date.
        Assert.Equal({"http://www.havanahouse.example/", Now.ToShortDateString(), "True", "Shops", "Online shop"},
                     {links.Text1_1.Text, links.Text1_5.Text, links.Check1.Checked.ToString(), links.cboGroup_1.Text, links.cboType_1.Text})
        links.Close()
    End Sub

    <Fact>
    Public Sub LinksAreFoundByGroupTypeAndFavourites()
        Dim main As frmMyCigars = StartMain()
        ' A is group 1, type 1, not favourite; B is group 1, type 2, favourite; C is group 2, type
        ' 0, favourite. So group index 0 gives A and B, type index 1 narrows that to B, and group
        ' index 1 with favourites gives only C.
        Db("INSERT INTO InternetGroup (GroupTextEnglish) VALUES ('Shops'), ('Clubs');" &
            "INSERT INTO InternetType (GroupNumber, TypeTextEnglish) VALUES (1, 'Local'), (1, 'Online');" &
            "INSERT INTO InternetLinks (LinkName, LinkGroupID, LinkTypeID, LinkFavourite) VALUES ('A', 1, 1, 0), ('B', 1, 2, 1), ('C', 2, 0, 1)")
        Dim links As frmInternetLinks = OpenLinks(main)
        links.cboGroup_0.SelectedIndex = 0
        Assert.Equal({"A", "B"}, links.List1.Items.Cast(Of Object).ToArray())
        links.cboType_0.SelectedIndex = 1
        Assert.Equal({"B"}, links.List1.Items.Cast(Of Object).ToArray())
        links.cboGroup_0.SelectedIndex = 1
        links.btnFavourites.PerformClick()
        Assert.Equal({"C"}, links.List1.Items.Cast(Of Object).ToArray())
        links.Close()
    End Sub

    <Fact>
    Public Sub OpeningALinkStampsItsLastUsedDate()
        Dim main As frmMyCigars = StartMain()
        ' The program's own browser, so that no outside browser is started.
        Db("UPDATE MyRecord SET ShowWebInOwnBrowser = 1; INSERT INTO InternetGroup (GroupTextEnglish) VALUES ('Shops');" &
            "INSERT INTO InternetLinks (LinkName, LinkHyper, LinkGroupID) VALUES ('A', 'http://a.example/', 1)")
        Dim links As frmInternetLinks = OpenLinks(main)
        links.cboGroup_0.SelectedIndex = 0
        links.btnConnect.PerformClick()
        Assert.Equal(Now.ToShortDateString(), Db("SELECT LinkLastUsed FROM InternetLinks")(0))
        ' The combo's text is checked rather than a loaded page, so the result does not depend on
        ' the page ever answering.
        Assert.Equal("http://a.example/", MyCigars.My.MyProject.Forms.frmWeb.cboURL.Text)
        MyCigars.My.MyProject.Forms.frmWeb.Close()
        links.Close()
    End Sub

    <Fact>
    Public Sub PrintingTheShownLinkGivesOnePageAndAllLinksGivePageAfterPage()
        ' Forty links are more than one printed page holds, so printing all of them must run onto
        ' further pages.
        Dim links As frmInternetLinks = OpenWithLinks(40)
        Dim preview As New PreviewPrintController()
        ' The form's private PrintDocument is reached by reflection and given a preview
        ' controller, so pages become images instead of going to a printer; each print job refills
        ' the controller's page list.
        CType(GetType(frmInternetLinks).GetField("_mPD", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(links), PrintDocument).PrintController = preview
        links.btnPrint.PerformClick()
        links.btnStartPrint.PerformClick()
        Assert.Equal(1, preview.GetPreviewPageInfo().Length)
        ' HasInk guards against a page that is produced but left blank.
        Assert.True(HasInk(preview.GetPreviewPageInfo()(0).Image))
        links.btnPrint.PerformClick()
        links.radPrintAll.Checked = True
        links.btnStartPrint.PerformClick()
        Assert.True(preview.GetPreviewPageInfo().Length > 1)
        Assert.True(preview.GetPreviewPageInfo().All(Function(p) HasInk(p.Image)))
        links.Close()
    End Sub

    <Fact>
    Public Sub PrintingThroughWordWritesTheNamesAndUrlsToTheStandInsFile()
        ' PrintOut appends to this file, so it is deleted first; otherwise text from earlier runs
        ' would remain in it.
        Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WordPrintOut.txt")
        IO.File.Delete(file)
        ' The setup text is put before the link inserts, so the Word settings are in place when
        ' the screen opens.
        Dim links As frmInternetLinks = OpenWithLinks(2, "UPDATE MyRecord SET UseWord = 1, UseWordView = 1;")
        links.btnPrint.PerformClick()
        links.chckWord.Checked = True
        links.radPrintAll.Checked = True
        links.btnStartPrint.PerformClick()
        Dim printed As String = IO.File.ReadAllText(file)
        ' Each link prints as a name line, then a CrLf, then a URL line.
        Assert.Contains("Link Name: Link 1" & vbCrLf & "Link URL: http://link1.example/", printed)
        Assert.Contains("Link Name: Link 2" & vbCrLf & "Link URL: http://link2.example/", printed)
        IO.File.Delete(file)
        links.Close()
    End Sub

    <Fact>
    Public Sub PrintingACentredTextKeepsEveryLineWhole()
        Dim cp As New cPrintClass
        ' Two lines centred in one call must draw the same pixels as two separate calls, so a CrLf
        ' inside the text is centred line by line, not as one block.
        Dim together As Bitmap = PrintedPage(cp, Sub() cp.pCenter("Havana House" & vbCrLf & "Cuban cigars"))
        Dim apart As Bitmap = PrintedPage(cp, Sub()
                                                  cp.pCenter("Havana House")
                                                  cp.pCenter("Cuban cigars")
                                              End Sub)
        Assert.True(SamePicture(together, apart))
    End Sub

    <Fact>
    Public Sub PrintingFontStylesAreTurnedOffKeptAtANewSizeAndTheMainTitleCanBeItalic()
        Dim cp As New cPrintClass
        cp.FontBold = False
        cp.FontItalic = False
        cp.FontStrikeout = False
        cp.FontUnderline = False
        Assert.Equal(FontStyle.Regular, cp.PrinterFont.Style)
        cp.FontBold = True
        cp.FontUnderline = True
        cp.FontSize = 14
        ' Bold Or Underline survives the change of FontSize, so a new size keeps the styles
        ' already set.
        Assert.Equal(FontStyle.Bold Or FontStyle.Underline, cp.PrinterFont.Style)
        Dim upright As Bitmap = PrintedPage(cp, Sub() cp.pHeader("Havana House"))
        Dim italic As Bitmap = PrintedPage(cp, Sub() cp.pHeader("Havana House", , True))
        Assert.False(SamePicture(upright, italic))
    End Sub

    <Fact>
    Public Sub PrintingAFilledRoundedBoxFillsItsInside()
        Dim cp As New cPrintClass
        ' 100 to 400 by 200 to 260 points, 4 pixels to 3 points on the preview: y 274 lies 5 points inside.
        Dim page As Bitmap = PrintedPage(cp, Sub() cp.pRoundedBox(100, 200, 300, 60, , , ColorTranslator.ToOle(Color.Red), True))
        ' Pixel x 333 is about 250 points, the middle of the box from 100 to 400, so the pixel
        ' tested lies well inside the fill.
        Assert.Equal(Color.Red.ToArgb(), page.GetPixel(333, 274).ToArgb())
    End Sub

    <Fact>
    Public Sub PrintingATextLongerThanThePageHandsBackTheRestForTheNextPage()
        Dim cp As New cPrintClass
        ' The sentence is 32 characters long, so 300 copies with 299 spaces make 9,899 characters,
        ' far more than one page holds.
        Dim text As String = String.Join(" ", Enumerable.Repeat("Havana House sells Cuban cigars.", 300))
        Dim rest As String = text
        Dim more As Boolean
        PrintedPage(cp, Sub()
                            cp.pPrintM(rest)
                            ' HasMorePages is read here, before PrintedPage sets it back to False.
                            more = cp.HasMorePages
                        End Sub)
        Assert.True(more)
        Assert.NotEqual(text, rest)
        ' pPrintM gives back in rest only the part it did not print: shorter than the whole text
        ' and its exact tail.
        Assert.EndsWith(rest, text)
    End Sub

    ''' <summary>One page printed to a preview, with cPrintClass handed the page as the links screen's
    ''' PrintPage does.</summary>
    Private Shared Function PrintedPage(ByVal cp As cPrintClass, ByVal draw As Action) As Bitmap
        Dim preview As New PreviewPrintController()
        Dim document As New PrintDocument With {.PrintController = preview}
        ' The handler hands each page's event arguments to cp, as the links screen does, then
        ' forces HasMorePages to False so exactly one page is produced.
        AddHandler document.PrintPage, Sub(sender, e)
                                           cp.PrintPage = e
                                           draw()
                                           e.HasMorePages = False
                                       End Sub
        document.Print()
        ' Only the first preview page is returned; the callers compare or probe its pixels.
        Return CType(preview.GetPreviewPageInfo()(0).Image, Bitmap)
    End Function

    Private Shared Function SamePicture(ByVal a As Bitmap, ByVal b As Bitmap) As Boolean
        ' b is taken to be at least as large as a; the loop stops at the first differing pixel.
        For y As Integer = 0 To a.Height - 1
            For x As Integer = 0 To a.Width - 1
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    Private Shared Function OpenLinks(ByVal main As frmMyCigars) As frmInternetLinks
        ' The menu click opens the default instance, which is then taken from My.Forms so the test
        ' works on the same form the program shows.
        main.mnuInternetLinks.PerformClick()
        Dim links As frmInternetLinks = MyCigars.My.MyProject.Forms.frmInternetLinks
        Activate(links)
        Return links
    End Function

    ''' <summary>A fresh start with one group of links named Link 1, Link 2, ..., that group chosen.</summary>
    Private Shared Function OpenWithLinks(ByVal count As Integer, Optional ByVal setup As String = "") As frmInternetLinks
        Dim main As frmMyCigars = StartMain()
        ' Each link is given LinkGroupID 1, and the group inserted after them is the first on a
        ' fresh start, so all the links belong to "Shops".
        For i As Integer = 1 To count
            setup &= "INSERT INTO InternetLinks (LinkName, LinkHyper, LinkGroupID) VALUES ('Link " & i & "', 'http://link" & i & ".example/', 1);"
        Next
        Db(setup & "INSERT INTO InternetGroup (GroupTextEnglish) VALUES ('Shops')")
        Dim links As frmInternetLinks = OpenLinks(main)
        links.cboGroup_0.SelectedIndex = 0
        Return links
    End Function

    Private Shared Function HasInk(ByVal page As Image) As Boolean
        Dim bmp As Bitmap = CType(page, Bitmap)
        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                ' A white page has brightness 1, so any pixel darker than half brightness counts
                ' as printed ink.
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

End Class
