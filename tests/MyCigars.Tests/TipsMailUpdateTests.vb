Imports System.Diagnostics
Imports System.Net.Sockets
Imports MyCigars

''' <summary>
''' Issue 4: cigar tips, mailing a tip, write to me and the update check. The mail and update tests
''' start the stand-ins themselves (stubs/MailServer on port 25, stubs/UpdateServer on port 80,
''' python3) and stop them at the end; the update tests need the hosts line for www.updates.example.
''' </summary>
Public Class TipsMailUpdateTests

    <Fact>
    Public Sub TipCategoriesAndTipsAddedEditedAndDeletedStayAfterReopening()
        Dim main As frmMyCigars = StartMain()
        ' One Country row with the language English is inserted before the screen opens; the later
        ' SelectedIndex = 0 on cboLanguage2 relies on that single entry being there.
        Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('United Kingdom', 'English')")
        Dim tips As frmCigarTips = OpenTips(main)
        ' The categories page is selected and events are pumped so its handlers have run before
        ' its controls are used.
        tips.Tab1.SelectedTab = tips.TabPage2
        Application.DoEvents()
        tips.cboLanguage2.SelectedIndex = 0
        ' The first New click makes a record that the next TextBox4 text names; the second click
        ' comes after that name is typed, so two categories result, Cuban and Dominican.
        tips.btnNewCategory.PerformClick()
        tips.TextBox4.Text = "Cuban"
        tips.btnNewCategory.PerformClick()
        tips.TextBox4.Text = "Dominican"
        ' Selecting the first row and typing again renames it to "Cuban cigars", which is the text
        ' the reopened form must show.
        tips.List2.SelectedIndex = 0
        tips.TextBox4.Text = "Cuban cigars"
        ' Closing disposes the default instance, so the next OpenTips gets a new frmCigarTips that
        ' can only show what was stored.
        tips.Close()

        tips = OpenTips(main)
        ' With cboCategory1 on the first category, the tips Cut and Light are created under "Cuban
        ' cigars".
        tips.cboCategory1.SelectedIndex = 0
        tips.btnNew.PerformClick()
        tips.TextBox1.Text = "Cut"
        tips.btnNew.PerformClick()
        tips.TextBox1.Text = "Light"
        tips.List1.SelectedIndex = 0
        tips.TextBox1.Text = "Cut clean"
        ' Index 1 is Light. The answer is handed to AnswerNextMessage before the click because the
        ' click's handler, with any prompt it raises, runs inside PerformClick.
        tips.List1.SelectedIndex = 1
        AnswerNextMessage(DialogResult.Yes)
        tips.btnDelete.PerformClick()
        tips.Tab1.SelectedTab = tips.TabPage2
        Application.DoEvents()
        tips.cboLanguage2.SelectedIndex = 0
        ' Index 1 is Dominican. After it is deleted, List2 must at once hold only the renamed
        ' category.
        tips.List2.SelectedIndex = 1
        AnswerNextMessage(DialogResult.Yes)
        tips.btnDeleteCategory.PerformClick()
        Assert.Equal(New Object() {"Cuban cigars"}, tips.List2.Items.Cast(Of Object).ToArray())
        tips.Close()

        tips = OpenTips(main)
        tips.cboLanguage2.SelectedIndex = 0
        ' On the third open cboCategory0, List2 and List1 must each hold just the surviving entry,
        ' so the renames and deletes were stored and not only shown.
        Assert.Equal(New Object() {"Cuban cigars"}, tips.cboCategory0.Items.Cast(Of Object).ToArray())
        Assert.Equal(New Object() {"Cuban cigars"}, tips.List2.Items.Cast(Of Object).ToArray())
        Assert.Equal(New Object() {"Cut clean"}, tips.List1.Items.Cast(Of Object).ToArray())
        tips.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub CategoriesTabListsAddsAndDeletesInItsOwnLanguage()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('United Kingdom', 'English'), ('Norway', 'Norsk')")
        ' Each language has one category, so the Norsk list must show only Kubanske and not the
        ' English row.
        Db("INSERT INTO CigarTipsCategory (Language, CategoryText) VALUES ('English', 'Cuban'), ('Norsk', 'Kubanske')")
        Dim tips As frmCigarTips = OpenTips(main)
        tips.Tab1.SelectedTab = tips.TabPage2
        Application.DoEvents()
        tips.cboLanguage2.SelectedItem = "Norsk"
        Assert.Equal(New Object() {"Kubanske"}, tips.List2.Items.Cast(Of Object).ToArray())
        ' A new Norsk category is added and deleted at once with no text. The list must again hold
        ' only Kubanske, so the delete removed the new record and not the existing one.
        tips.btnNewCategory.PerformClick()
        AnswerNextMessage(DialogResult.Yes)
        tips.btnDeleteCategory.PerformClick()
        Assert.Equal(New Object() {"Kubanske"}, tips.List2.Items.Cast(Of Object).ToArray())
        tips.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub NewTipWithNoTipOpenGoesIntoTheListedCategory()
        Dim main As frmMyCigars = StartMain()
        Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('United Kingdom', 'English'), ('Norway', 'Norsk')")
        Db("INSERT INTO CigarTipsCategory (Language, CategoryText) VALUES ('English', 'Cuban'), ('English', 'Dominican')")
        Dim tips As frmCigarTips = OpenTips(main)
        ' Index 1 is Dominican, the second English category inserted.
        tips.cboCategory0.SelectedIndex = 1
        tips.btnNew.PerformClick()
        ' With no tip open, New lists one "???" entry and sets cboCategory1 to the category chosen
        ' in cboCategory0 rather than the first one.
        Assert.Equal(New Object() {"???"}, tips.List1.Items.Cast(Of Object).ToArray())
        Assert.Equal("Dominican", tips.cboCategory1.Text)
        ' Only the text is typed and no save button is pressed; the reopen below must still find
        ' Draw under Dominican.
        tips.TextBox1.Text = "Draw"
        tips.Close()

        tips = OpenTips(main)
        tips.cboCategory0.SelectedIndex = 1
        Assert.Equal(New Object() {"Draw"}, tips.List1.Items.Cast(Of Object).ToArray())
        tips.List1.SelectedIndex = 0
        AnswerNextMessage(DialogResult.Yes)
        tips.btnDelete.PerformClick()
        Assert.Empty(tips.List1.Items)
        tips.Tab1.SelectedTab = tips.TabPage2
        Application.DoEvents()
        ' No Norsk category was inserted, so List2 must be empty after switching to that language.
        tips.cboLanguage2.SelectedItem = "Norsk"
        Assert.Empty(tips.List2.Items)
        tips.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub TipMailedFromTheTipsScreenArrivesAtTheMailServer()
        ' StandIn runs the mail script on port 25 with a fresh temp folder and waits for the port
        ' to accept connections. Using stops it and deletes the folder even when an assert fails.
        Using mail As New StandIn("MailServer/mailserver.py", 25)
            Dim main As frmMyCigars = StartMain()
            Db("INSERT INTO Country (Country, CountryLanguage) VALUES ('United Kingdom', 'English')")
            Db("INSERT INTO CigarTipsCategory (Language, CategoryText) VALUES ('English', 'Cuban')")
            Db("INSERT INTO CigarTips (Language, CategoryNo, CategoryText, TipsName) VALUES ('English', 1, 'Cuban', 'Cut clean')")
            ' MailAdresse on MyRecord is set before the mail form is used; the write-to-me test
            ' finds this value as the envelope sender.
            Db("UPDATE MyRecord SET MailAdresse = 'me@localhost'")
            Dim tips As frmCigarTips = OpenTips(main)
            tips.btnMail.PerformClick()
            ' btnMail opens the default frmEmail instance, so reading it from My.Forms gives the
            ' very form the tips screen showed, not a new one.
            Dim mailForm As frmEmail = MyCigars.My.MyProject.Forms.frmEmail
            mailForm.txtTo.Text = "friend@example.org"
            mailForm.txtSubject.Text = "A cigar tip"
            AnswerNextMessage(DialogResult.OK)
            mailForm.btnSend.PerformClick()

            ' Single() fails unless exactly one file was written to the server's folder, that is,
            ' one message arrived. Its headers and the tip text are then searched in that text.
            Dim stored As String = File.ReadAllText(Directory.GetFiles(mail.Dir).Single())
            Assert.Contains("X-Envelope-To: <friend@example.org>", stored)
            Assert.Contains("Subject: A cigar tip", stored)
            Assert.Contains("Cut clean", stored)
            tips.Close()
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EmptyOrMalformedRecipientShowsAnErrorAndSendsNothing()
        Using mail As New StandIn("MailServer/mailserver.py", 25)
            Dim main As frmMyCigars = StartMain()
            Db("UPDATE MyRecord SET MailAdresse = 'me@localhost'")
            Dim mailForm As frmEmail = MyCigars.My.MyProject.Forms.frmEmail
            ' frmEmail is shown on its own, without a tip, so that only the recipient check is
            ' tested.
            mailForm.Show()
            Application.DoEvents()
            ' An empty recipient and one without an at sign must both give the same message.
            For Each recipient As String In {"", "friend-at-nowhere"}
                mailForm.txtTo.Text = recipient
                AnswerNextMessage(DialogResult.OK)
                mailForm.btnSend.PerformClick()
                Assert.Equal("Please enter a valid e-mail address for the recipient.", LastMessage)
            Next
            ' An empty server folder after both attempts shows that nothing was sent for either
            ' address.
            Assert.Empty(Directory.GetFiles(mail.Dir))
            mailForm.Close()
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub WriteToMeArrivesAtTheSupplierAddress()
        Using mail As New StandIn("MailServer/mailserver.py", 25)
            Dim main As frmMyCigars = StartMain()
            Db("UPDATE MyRecord SET MailAdresse = 'me@localhost'")
            ' Only the text is typed on frmWriteToMe; the recipient and subject checked below come
            ' from the program itself.
            main.mnuWriteToMe.PerformClick()
            Dim writeForm As frmWriteToMe = MyCigars.My.MyProject.Forms.frmWriteToMe
            Application.DoEvents()
            writeForm.Tex1.Text = "Please add a humidor log."
            AnswerNextMessage(DialogResult.OK)
            writeForm.btnSend.PerformClick()

            Dim stored As String = File.ReadAllText(Directory.GetFiles(mail.Dir).Single())
            Assert.Contains("X-Envelope-From: <me@localhost>", stored)
            Assert.Contains("X-Envelope-To: <supplier@localhost>", stored)
            Assert.Contains("Subject: MyCigars_Net client mail", stored)
            ' The body must follow the blank line that ends the headers and end with one CRLF, so
            ' the typed text arrives unaltered.
            Assert.EndsWith(vbCrLf & vbCrLf & "Please add a humidor log." & vbCrLf, stored)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCheckLeavesDownloadOffWhenTheServedVersionIsNotNewer()
        Using web As New StandIn("UpdateServer/updateserver.py", 80)
            Directory.CreateDirectory(Path.Combine(web.Dir, "downloads"))
            ' The served file holds major, minor and revision on separate LF-ended lines, here 1,
            ' 0 and 0.
            File.WriteAllText(Path.Combine(web.Dir, "downloads", "MyCigars_updates.txt"), "1" & vbLf & "0" & vbLf & "0" & vbLf)
            Dim main As frmMyCigars = StartMain()
            ' With 1.0.0 served, download must stay disabled and the text must show the served
            ' numbers and say the newest file is installed.
            Dim upd As frmUpdate = OpenUpdate(main)
            Assert.False(upd.btnDownload.Enabled)
            Assert.Contains("The net MyCigars_Net edition data:" & vbCrLf & "Major: 1     Minor: 0     Revision: 0", upd.Text1.Text)
            Assert.Contains("You have the newest exe-file installed", upd.Text1.Text)
            upd.Close()
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub NewerServedVersionEnablesDownloadWhichStoresTheZip()
        ' The server is pointed at the prepared stubs/updates folder, which serves version 1.0.1
        ' and a zip. The StandIn's own empty folder is still created and removed.
        Using web As New StandIn("UpdateServer/updateserver.py", 80, Path.Combine(Stubs, "updates"))
            Dim main As frmMyCigars = StartMain()
            Dim zip As String = Path.Combine(m_Path, "MyCigars_Net.zip")
            ' A zip with other content is already in m_Path; the byte comparison below fails if
            ' the download keeps or appends to it.
            File.WriteAllText(zip, "an earlier update")
            Dim upd As frmUpdate = OpenUpdate(main)
            Assert.Contains("Major: 1     Minor: 0     Revision: 1", upd.Text1.Text)
            Assert.True(upd.btnDownload.Enabled)
            upd.btnDownload.PerformClick()
            Assert.Equal(File.ReadAllBytes(Path.Combine(Stubs, "updates", "downloads", "MyCigars_Net.zip")), File.ReadAllBytes(zip))
            ' The test deletes the zip itself, because it lies outside the StandIn folder that
            ' Dispose removes.
            File.Delete(zip)
            upd.Close()
            main.Close()
        End Using
    End Sub

    Private Shared Function OpenTips(ByVal main As frmMyCigars) As frmCigarTips
        ' The menu click opens the form, and events are pumped so its load has run before the
        ' default instance is returned.
        main.mnuCigarTips.PerformClick()
        Application.DoEvents()
        Return MyCigars.My.MyProject.Forms.frmCigarTips
    End Function

    Private Shared Function OpenUpdate(ByVal main As frmMyCigars) As frmUpdate
        ' Unlike OpenTips there is no DoEvents here; Activate(upd) is called before the form is
        ' handed back.
        main.mnuUpdate.PerformClick()
        Dim upd As frmUpdate = MyCigars.My.MyProject.Forms.frmUpdate
        Activate(upd)
        Return upd
    End Function

    Private Shared ReadOnly Property Stubs As String
        Get
            ' The search walks up from the test binaries one folder at a time until one holds a
            ' stubs folder. TrimEnd removes a trailing separator so GetDirectoryName gives the
            ' parent rather than the same folder. For example, from bin/Debug/ it tries bin/Debug,
            ' then bin, then the project folder.
            Dim d As String = AppDomain.CurrentDomain.BaseDirectory
            Do Until Directory.Exists(Path.Combine(d, "stubs"))
                d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
            Loop
            Return Path.Combine(d, "stubs")
        End Get
    End Property

    ''' <summary>A stand-in server started for one test on its port, with a fresh folder of its own.</summary>
    Private Class StandIn
        Implements IDisposable

        ''' <summary>
        ''' Each instance gets its own random temp folder. The constructor creates it and Dispose
        ''' removes it.
        ''' </summary>
        Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Private ReadOnly proc As Process

        Public Sub New(ByVal script As String, ByVal port As Integer, Optional ByVal servedDir As String = Nothing)
            Directory.CreateDirectory(Dir)
            ' The script and folder paths are quoted so that spaces survive. When servedDir is
            ' given, it replaces Dir as the folder passed to the server.
            Dim args As String = """" & Path.Combine(Stubs, script) & """ --port " & port & " --dir """ & If(servedDir, Dir) & """"
            proc = Process.Start(New ProcessStartInfo("python3", args) With {.UseShellExecute = False})
            ' The port is polled up to 100 times at 100 ms, about 10 seconds. A refused connect
            ' throws SocketException and the loop waits. If the server never comes up, the loop
            ' ends quietly and the test fails on its own asserts.
            For i As Integer = 1 To 100
                Try
                    Using c As New TcpClient("127.0.0.1", port)
                    End Using
                    Exit Sub
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Waiting for exit after Kill frees the port before the next test starts a server. The
            ' folder is then deleted along with whatever the server stored.
            proc.Kill()
            proc.WaitForExit()
            Directory.Delete(Dir, True)
        End Sub
    End Class

End Class
