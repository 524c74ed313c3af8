Imports MyCigars

''' <summary>
''' Checks the main window's start-up state and the brand screen reached through its menu.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithEnglishTexts()
        ' The main window's Load must have opened the connection and chosen English texts.
        Dim main As frmMyCigars = StartMain()
        Assert.True(ConCigars.State = ConnectionState.Open)
        Assert.Equal("English", m_FileExt)
        Assert.Equal("My Cigars", main.Text)
        Assert.Equal("Cigar &Brands", main.mnuCigarBrand.Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub CigarBrandAddedRenamedAndDeletedThroughTheMenu()
        Dim main As frmMyCigars = StartMain()
        main.mnuCigarBrand.PerformClick()
        Dim brands As frmCigarBrand = MyCigars.My.MyProject.Forms.frmCigarBrand
        Activate(brands)
        brands.btnNew.PerformClick()
        brands.TextBox1.Text = "Havana Gold"
        ' The second New saves "Havana Gold" and leaves a "???" row, which also persists.
        brands.btnNew.PerformClick()
        brands.Close()

        main.mnuCigarBrand.PerformClick()
        brands = MyCigars.My.MyProject.Forms.frmCigarBrand
        Activate(brands)
        ' "???" sorts before letters in the list.
        Assert.Equal(New Object() {"???", "Havana Gold"}, brands.List1.Items.Cast(Of Object).ToArray())

        AnswerNextMessage(DialogResult.Yes)
        ' Answering Yes removes the "???" entry and leaves "Havana Gold".
        brands.btnDelete.PerformClick()
        Assert.Equal(New Object() {"Havana Gold"}, brands.List1.Items.Cast(Of Object).ToArray())
        brands.Close()
        main.Close()
    End Sub

End Class
