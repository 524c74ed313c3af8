Imports System.Drawing
Imports System.Drawing.Imaging
Imports MyCigars

''' <summary>
''' Issue 6: the user settings screen (frmUser) and the picture chooser (frmSelectBackPic), reached
''' through the main window's menu.
''' </summary>
Public Class UserSettingsTests

    <Fact>
    Public Sub SettingsTypedInEachTabAreShownAfterReopeningAndARestart()
        Dim main As frmMyCigars = StartMain()
        Dim user As frmUser = OpenUser(main)
        ' One value is typed on each tab, and the two colours are taken from the combos' item
        ' lists.
        user.Text0.Text = "Anna"
        user.cboCurrency.Text = "NOK"
        user.Text9.Text = "anna@example.com"
        user.Check4.Checked = True
        user.Text18.Text = "2525"
        user.cboFormBackColor.SelectedItem = "Wheat"
        user.cboMenu1Color.SelectedItem = "Maroon"
        user.Close()
        ' Reopening within the same run must already show the name.
        Assert.Equal("Anna", OpenUser(main).Text0.Text)
        MyCigars.My.MyProject.Forms.frmUser.Close()
        main.Close()

        ' After the main window closes, My.Forms gives a new frmMyCigars instance. Showing it
        ' starts from the stored settings, as a restart does.
        main = MyCigars.My.MyProject.Forms.frmMyCigars
        main.Show()
        Application.DoEvents()
        Assert.Equal(Color.Wheat.ToArgb(), main.BackColor.ToArgb())
        user = OpenUser(main)
        ' The seven values are compared as strings in one array, with the check box converted by
        ' ToString, so a failure shows them all at once.
        Assert.Equal({"Anna", "NOK", "anna@example.com", "True", "2525", "Wheat", "Maroon"},
                     {user.Text0.Text, user.cboCurrency.Text, user.Text9.Text, user.Check4.Checked.ToString(),
                      user.Text18.Text, user.cboFormBackColor.Text, user.cboMenu1Color.Text})
        Assert.Equal(Color.Maroon.ToArgb(), user.FilesToolStripMenuItem.ForeColor.ToArgb())
        user.Close()
        ' A different screen opened after the restart must also take the stored form back colour.
        main.mnuCigarBrand.PerformClick()
        Application.DoEvents()
        Assert.Equal(Color.Wheat.ToArgb(), MyCigars.My.MyProject.Forms.frmCigarBrand.BackColor.ToArgb())
        MyCigars.My.MyProject.Forms.frmCigarBrand.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub ColourChosenInAComboShowsOnItsPartOfThePreview()
        Dim main As frmMyCigars = StartMain()
        Dim user As frmUser = OpenUser(main)
        user.cboFormBackColor.SelectedItem = "Red"
        user.cboFormForegroundColor.SelectedItem = "Orange"
        user.cboFrameBackgroundColor.SelectedItem = "Green"
        user.cboFrameForegroundColor.SelectedItem = "Blue"
        user.cboTextForeColor.SelectedItem = "Purple"
        user.cboStatus1Color.SelectedItem = "Navy"
        ' The status colour sets both status labels, hence Navy twice. Colours are compared by
        ' ARGB because a named Color is not Equal to the same colour read back from a control.
        Assert.Equal({Color.Red, Color.Orange, Color.Green, Color.Blue, Color.Purple, Color.Navy, Color.Navy}.Select(Function(c) c.ToArgb()),
                     {user.Panel1.BackColor, user.Panel1.ForeColor, user.Frame4.BackColor, user.Frame4.ForeColor,
                      user.Label64.ForeColor, user.ToolStripStatusLabel1.ForeColor, user.ToolStripStatusLabel2.ForeColor}.Select(Function(c) c.ToArgb()))
        user.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub ScreenLanguageChosenMakesTheMainWindowReadItsTexts()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('Norway', 'Norsk')")
        ' The frmMyCigars row for Norsk supplies a title. Choosing Norsk must set m_FileExt and
        ' retitle the already open main window at once.
        Db("INSERT INTO frmMyCigars (MyLanguage, Form) VALUES ('Norsk', 'Mine Sigarer')")
        Dim user As frmUser = OpenUser(main)
        user.cboLanguageScreen.SelectedItem = "Norsk"
        Assert.Equal("Norsk", m_FileExt)
        Assert.Equal("Mine Sigarer", main.Text)
        user.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub HelpButtonOpensTheHelpOfThisScreen()
        Dim main As frmMyCigars = StartMain()
        Dim user As frmUser = OpenUser(main)
        user.btnHelp.PerformClick()
        Application.DoEvents()
        Dim help As frmHelp = MyCigars.My.MyProject.Forms.frmHelp
        Activate(help)
        ' Label1 shows which screen's help is open, and Text1 holds that help text.
        Assert.Equal("frmUser", help.Label1.Text)
        Assert.Contains("Help for User Set-Up Information", help.Text1.Text)
        help.Close()
        user.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub PicturesImportedFromFilesAreListedRenamedAndDeleted()
        Dim main As frmMyCigars = StartMain()
        Dim user As frmUser = OpenUser(main)
        user.Tab1.SelectedTab = user.TabPage5
        ' Each pick goes through the real file dialog. The list shows an unnamed import under its
        ' full path, with blue before red.
        Import(user, PictureFile("red.png", Color.Red))
        Import(user, PictureFile("blue.png", Color.Blue))
        Assert.Equal({PictureFile("blue.png", Color.Blue), PictureFile("red.png", Color.Red)}, user.List3.Items.Cast(Of String)())
        ' Index 1 is red and is renamed Sunset. Blue, at index 0, is then selected and deleted.
        user.List3.SelectedIndex = 1
        user.txtBackPictureName.Text = "Sunset"
        user.List3.SelectedIndex = 0
        AnswerNextMessage(DialogResult.Yes)
        user.cmdDeleteBackgroundPic.PerformClick()
        user.Close()

        user = OpenUser(main)
        Assert.Equal({"Sunset"}, user.List3.Items.Cast(Of String)())
        user.List3.SelectedIndex = 0
        ' Only the renamed red picture remains; pixel (5,5) of the 40 by 20 image must have a red
        ' channel above 200.
        Assert.True(CType(user.Picture3.Image, Bitmap).GetPixel(5, 5).R > 200)
        user.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub NameTypedForAPictureIsKeptWhenAnotherIsImported()
        Dim main As frmMyCigars = StartMain()
        Dim user As frmUser = OpenUser(main)
        user.Tab1.SelectedTab = user.TabPage5
        Import(user, PictureFile("red.png", Color.Red))
        user.txtBackPictureName.Text = "Sunset"
        Import(user, PictureFile("blue.png", Color.Blue))
        user.txtBackPictureName.Text = "Sky"
        Dim green As String = PictureFile("green.png", Color.Green)
        Import(user, green)
        ' Each typed name stays with its picture after the next import. Red became Sunset, blue
        ' became Sky, and green keeps its path, which is listed first.
        Assert.Equal({green, "Sky", "Sunset"}, user.List3.Items.Cast(Of String)())
        user.Close()
        main.Close()

        main = MyCigars.My.MyProject.Forms.frmMyCigars
        main.Show()
        Application.DoEvents()
        user = OpenUser(main)
        Assert.Equal({green, "Sky", "Sunset"}, user.List3.Items.Cast(Of String)())
        ' In the table the rows keep import order by ButtonPictureID, whatever order the list
        ' shows.
        Assert.Equal({"Sunset", "Sky", green}, Db("SELECT PictureName FROM ButtonPictures ORDER BY ButtonPictureID"))
        user.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub NewPictureRecordTakesTheNameTypedAndIsListedOnce()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO ButtonPictures (PictureName, ButtonPicture) VALUES ('Sky', ?)", PictureBytes(Color.Blue))
        Dim user As frmUser = OpenUser(main)
        user.Tab1.SelectedTab = user.TabPage5
        user.cmdNewBackgroundPicRecord.PerformClick()
        user.txtBackPictureName.Text = "Plain"
        ' The name is typed and focus is moved to List3; the list must then hold Plain once, after
        ' Sky, and the box must keep the typed name.
        user.List3.Focus()
        Application.DoEvents()
        Assert.Equal({"Sky", "Plain"}, user.List3.Items.Cast(Of String)())
        Assert.Equal("Plain", user.txtBackPictureName.Text)
        user.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub PictureChosenForToolstripButtonsAndStatusBarIsStoredAndShownAgainAfterARestart()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO ButtonPictures (PictureName, ButtonPicture) VALUES ('Sky', ?)", PictureBytes(Color.Blue))
        Dim user As frmUser = OpenUser(main)
        user.Tab1.SelectedTab = user.TabPage4
        ' Each load button opens frmSelectBackPic. Choosing the first row, Sky, and Use Picture
        ' stores it for that button's target.
        For Each load As Button In {user.cmdLoadToolStrip1BackPic, user.cmdLoadButtonPicture, user.cmdLoadStatus1Picture}
            load.PerformClick()
            Application.DoEvents()
            Dim chooser As frmSelectBackPic = MyCigars.My.MyProject.Forms.frmSelectBackPic
            chooser.List1.SelectedIndex = 0
            chooser.cmdUsePicture.PerformClick()
        Next
        ' The six FormSetUp columns are joined into one string. Each target must hold Sky with ID
        ' 1, Sky being the one row inserted.
        Assert.Equal("Sky|1|Sky|1|Sky|1", Db("SELECT ToolStrip1PictureName || '|' || ToolStrip1PictureID || '|' || ButtonPictureName || '|' || ButtonPictureID || '|' || StatusStrip1PictureName || '|' || StatusStrip1PictureID FROM FormSetUp")(0))
        Assert.Equal({"Sky", "Sky", "Sky"}, {user.txtToolStrip1BackPic.Text, user.txtButtonPictureName.Text, user.txtStatus1PictureName.Text})
        Assert.NotNull(user.ToolStrip1.BackgroundImage)
        Assert.NotNull(user.Status1.BackgroundImage)
        ' The button picture also reaches the main window's picButtonBackPicture, checked by its
        ' blue channel.
        Assert.True(CType(main.picButtonBackPicture.Image, Bitmap).GetPixel(5, 5).B > 200)
        user.Close()
        ' The pictures are checked on a reopened frmUser and again after the main window is made
        ' anew.
        AssertToolStripAndStatusPicturesShown(OpenUser(main))
        MyCigars.My.MyProject.Forms.frmUser.Close()
        main.Close()

        main = MyCigars.My.MyProject.Forms.frmMyCigars
        main.Show()
        Application.DoEvents()
        AssertToolStripAndStatusPicturesShown(OpenUser(main))
        MyCigars.My.MyProject.Forms.frmUser.Close()
        main.Close()
    End Sub

    Private Shared Sub AssertToolStripAndStatusPicturesShown(ByVal user As frmUser)
        ' A blue channel above 200 at (5,5) identifies the all-blue 40 by 20 picture.
        Assert.True(CType(user.ToolStrip1.BackgroundImage, Bitmap).GetPixel(5, 5).B > 200)
        Assert.True(CType(user.Status1.BackgroundImage, Bitmap).GetPixel(5, 5).B > 200)
    End Sub

    Private Shared Function OpenUser(ByVal main As frmMyCigars) As frmUser
        main.mnuUser.PerformClick()
        Application.DoEvents()
        Return MyCigars.My.MyProject.Forms.frmUser
    End Function

    ''' <summary>Clicks the import button and picks the file in the file dialog, as a user does.</summary>
    Private Shared Sub Import(ByVal user As frmUser, ByVal fileName As String)
        ' PerformClick blocks while the modal file dialog is open, so a timer started first looks
        ' for the dialog by its title every 200 ms. Once it finds the dialog, the timer stops so
        ' it acts only once, types the file into the editable combo and clicks Open. The & is
        ' dropped from the button text because it marks an access key.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "Load Picture from disk")
                               If dialog Is Nothing Then Exit Sub
                               t.Stop()
                               Dim controls As List(Of Control) = AllControls(dialog)
                               controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                               controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                           End Sub
        t.Start()
        user.cmdImportPic.PerformClick()
    End Sub

    ''' <summary>
    ''' Controls are collected depth-first, each before its children, so controls nested inside the
    ''' dialog's containers are found too.
    ''' </summary>
    Private Shared Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each c As Control In parent.Controls
            found.Add(c)
            found.AddRange(AllControls(c))
        Next
        Return found
    End Function

    Private Shared Function PictureBytes(ByVal colour As Color) As Byte()
        ' The image is a 40 by 20 bitmap filled with one colour and saved as PNG bytes; the array
        ' is taken before the Using disposes the stream.
        Using bm As New Bitmap(40, 20), g As Graphics = Graphics.FromImage(bm), ms As New MemoryStream()
            g.Clear(colour)
            bm.Save(ms, ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    Private Shared Function PictureFile(ByVal name As String, ByVal colour As Color) As String
        ' The file is written next to the test binaries and overwritten on each call. The full
        ' path returned is the name the list shows for an unnamed import.
        Dim fileName As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
        File.WriteAllBytes(fileName, PictureBytes(colour))
        Return fileName
    End Function

    <Fact>
    Public Sub CopyWithNoPictureShownLeavesTheScreenWorking()
        Dim main As frmMyCigars = StartMain()
        Dim user As frmUser = OpenUser(main)
        user.Tab1.SelectedTab = user.TabPage5
        ' Copy is pressed with no picture selected or shown; the import afterwards shows the
        ' screen still works.
        user.cmdCopyBackPic.PerformClick()
        Dim red As String = PictureFile("red.png", Color.Red)
        Import(user, red)
        Assert.Equal({red}, user.List3.Items.Cast(Of String)())
        user.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub ImportOfAFileThatIsNoPictureTellsTheUser()
        Dim main As frmMyCigars = StartMain()
        Dim user As frmUser = OpenUser(main)
        user.Tab1.SelectedTab = user.TabPage5
        Dim notes As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "notes.txt")
        File.WriteAllText(notes, "no picture")
        AnswerNextMessage(DialogResult.OK)
        Import(user, notes)
        ' Any message counts, but nothing may be listed or stored for the file.
        Assert.NotNull(LastMessage)
        Assert.Empty(user.List3.Items)
        Assert.Empty(Db("SELECT PictureName FROM ButtonPictures"))
        user.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub UsePictureWithNoneChosenStoresNothingAndOneCanStillBeChosen()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO ButtonPictures (PictureName, ButtonPicture) VALUES ('Sky', ?)", PictureBytes(Color.Blue))
        Dim user As frmUser = OpenUser(main)
        user.Tab1.SelectedTab = user.TabPage4
        user.cmdLoadToolStrip1BackPic.PerformClick()
        Application.DoEvents()
        Dim chooser As frmSelectBackPic = MyCigars.My.MyProject.Forms.frmSelectBackPic
        ' The stored and shown values are read before Use Picture is pressed with nothing chosen.
        ' IFNULL turns NULL columns into empty strings, since SQLite's || with a NULL gives NULL.
        Dim stored As String = Db("SELECT IFNULL(ToolStrip1PictureName, '') || '|' || IFNULL(ToolStrip1PictureID, '') FROM FormSetUp")(0)
        Dim shownID As String = user.txtToolStrip1BackPicID.Text
        chooser.cmdUsePicture.PerformClick()
        Assert.Equal(stored, Db("SELECT IFNULL(ToolStrip1PictureName, '') || '|' || IFNULL(ToolStrip1PictureID, '') FROM FormSetUp")(0))
        Assert.Equal(shownID, user.txtToolStrip1BackPicID.Text)
        ' After the empty attempt, choosing Sky must still store it and show the blue picture on
        ' the tool strip.
        chooser.List1.SelectedIndex = 0
        chooser.cmdUsePicture.PerformClick()
        Assert.Equal("Sky|1", Db("SELECT ToolStrip1PictureName || '|' || ToolStrip1PictureID FROM FormSetUp")(0))
        Assert.True(CType(user.ToolStrip1.BackgroundImage, Bitmap).GetPixel(5, 5).B > 200)
        user.Close()
        main.Close()
    End Sub

End Class
