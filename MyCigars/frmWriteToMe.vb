' Shows a small form where the user types a message into Tex1 and mails it to the supplier's
' system-response address. On load it reads the user record and the supplier table from the cigar
' database. It then sets captions from the language database and colours from the saved form
' setup. Clicking send calls the GMailCode Sub for the first provider flag that is set in the user
' record. Otherwise it sends directly through an SMTP server named in the user or supplier record.
' Only the first row of each table is ever used.
Imports System.Data
Imports System.Data.OleDb
Imports System.Management
Imports System.Drawing


Public Class frmWriteToMe
    ''' <summary>
    ''' Every query method overwrites this before building its adapter, so its value only means
    ''' something inside the method that last set it.
    ''' </summary>
    Dim strSql As String
    ''' <summary>
    ''' Filled by LoadMyRec during Load; btnSend_Click reads row 0, so an empty table throws there
    ''' and ends in its message box.
    ''' </summary>
    Dim dsMyRec As DataSet
    ''' <summary>
    ''' Filled on load and replaced with a fresh copy on every send.
    ''' </summary>
    Dim dsSupplier As DataSet


#Region "Form setup"

    ''' <summary>
    ''' Takes colours from row 0 of FormSetUp through SelectColors; when the table is empty the
    ''' designer colours stay. Errors are not caught here, so they reach the Load handler, which
    ''' closes the form.
    ''' </summary>
    Private Sub ShowColors()
        'Read Last Form Setup ---------------------------------------------
        strSql = "SELECT * FROM FormSetUp"
        Dim daFormSetUp As New _
        OleDbDataAdapter(strSql, ConCigars)

        Dim dsFormSetUp As New DataSet

        daFormSetUp.Fill(dsFormSetUp, "FormSetUp")

        If dsFormSetUp.Tables("FormSetUp").Rows.Count > 0 Then
            Dim drFormSetUp As DataRow = dsFormSetUp.Tables("FormSetUp").Rows(0)



            Me.BackColor = SelectColors(drFormSetUp("FormBackColor").ToString)
            Label1.ForeColor = SelectColors(drFormSetUp("FormTextForeColor").ToString)
            btnSend.ForeColor = SelectColors(drFormSetUp("ButtonForeColor").ToString & "")


            ' The button picture is taken from the main form's picture box rather than from the
            ' database.
            btnSend.BackgroundImage = frmMyCigars.picButtonBackPicture.Image

            drFormSetUp = Nothing

        End If
    End Sub
#End Region

#Region "ShowText"
    ''' <summary>
    ''' Looks up captions for the language held in m_FileExt and falls back to the English row when
    ''' none matches. If the English row is missing too, Rows(0) throws, the Catch only logs it, and
    ''' the form keeps its designer captions.
    ''' </summary>
    Private Sub ShowText()
        'Read Last Language Setup ----------------------------------------
        Try
            ' OleDb binds ? placeholders by position, so the name given to AddWithValue below does
            ' not matter.
            strSql = "SELECT * FROM frmWriteToMe WHERE CStr(MyLanguage) = ?"

            Dim daLanguage As New _
            OleDbDataAdapter(strSql, ConLanguage)
            daLanguage.SelectCommand.Parameters.AddWithValue("?", m_FileExt & "")


            Dim dsLanguage As New DataSet

            daLanguage.Fill(dsLanguage, "Language")


            If dsLanguage.Tables("Language").Rows.Count < 1 Then
                dsLanguage.Dispose()
                dsLanguage = Nothing

                daLanguage.Dispose()
                daLanguage = Nothing

                ' The doubled quote characters below make the finished query end in ="English",
                ' which Access SQL reads as a string literal.
                strSql = "SELECT * FROM frmWriteToMe WHERE CStr(MyLanguage) ="

                strSql = strSql & """" & "English" & """"

                daLanguage = New _
                OleDbDataAdapter(strSql, ConLanguage)
                dsLanguage = New DataSet
                daLanguage.Fill(dsLanguage, "Language")

            End If

            Dim drLanguage As DataRow = dsLanguage.Tables("Language").Rows(0)

            Me.Text = drLanguage("Form").ToString

            Label1.Text = drLanguage("Label1").ToString

            btnSend.Text = drLanguage("btnSend").ToString

            drLanguage = Nothing

        Catch ex As Exception
            Debug.Print(Err.Number & vbNewLine & ex.Message & vbNewLine & ex.StackTrace & " - frmWriteToMe: ReadText")
        End Try
    End Sub
#End Region


#Region "Load"
    ''' <summary>
    ''' Data is loaded before ShowText and ShowColors. An exception from the loaders or ShowColors
    ''' shows its message and closes the form at once. ShowText catches its own errors, so a
    ''' language failure never closes the form.
    ''' </summary>
    Private Sub frmWriteToMe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            LoadMyRec()

            LoadSupplier()

            ShowText()

            ShowColors()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Err.Clear()
            Me.Close()
        End Try

    End Sub
#End Region

#Region "LoadMyRec"
    ''' <summary>
    ''' The table is stored as "Myrecord" while other code reads "MyRecord". DataSet table lookup
    ''' ignores case when only one name matches, so both names reach this table.
    ''' </summary>
    Private Sub LoadMyRec()
        strSql = "SELECT * FROM MyRecord"

        Dim daMyREc As _
        New OleDbDataAdapter(strSql, ConCigars)

        dsMyRec = New DataSet

        daMyREc.Fill(dsMyRec, "Myrecord")

    End Sub
#End Region

#Region "LoadSupplier"
    Private Sub LoadSupplier()

        strSql = "SELECT * FROM Supplier"
        Dim dasupplier As OleDbDataAdapter

        dasupplier = New OleDbDataAdapter(strSql, ConCigars)
        dsSupplier = New DataSet
        dasupplier.Fill(dsSupplier, "Supplier")

    End Sub
#End Region


#Region "Functions & Procedures"

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            Dim objTextmessage As New System.Net.Mail.MailMessage
            Dim smtpMailServer As System.Net.Mail.SmtpClient
            Dim SupplierSMTPServer As String

            ' Reading the supplier rows again means the recipient and fallback server come from
            ' the table as it stands at send time.
            strSql = "SELECT * FROM Supplier"

            dsSupplier = New DataSet
            Dim da As New OleDbDataAdapter(strSql, ConCigars)
            da.Fill(dsSupplier, "Supplier")


            ' Flags are tested in the order Gmail, Yahoo, Hotmail, and the first true one wins. A
            ' null flag makes CBool throw, which ends in the message box below without sending.
            If CBool(dsMyRec.Tables("MyRecord").Rows(0).Item("UseGmail")) Then
                ' The account and sender are both MailAdresse, the display name is FirstName, a
                ' space, then LastName, and the empty last argument means no attachment.
                GMailCode.SendGMail(dsMyRec.Tables("MyRecord").Rows(0).Item("MailAdresse").ToString(), dsMyRec.Tables("MyRecord").Rows(0).Item("Password").ToString(), dsMyRec.Tables("Myrecord").Rows(0).Item("MailAdresse").ToString(), dsMyRec.Tables("Myrecord").Rows(0).Item("FirstName").ToString() & " " & dsMyRec.Tables("Myrecord").Rows(0).Item("LastName").ToString(), dsSupplier.Tables("Supplier").Rows(0).Item("SupplierEmailSysResponse").ToString(), Tex1.Text, "MyCigars_Net client mail", "")

            ElseIf CBool(dsMyRec.Tables("MyRecord").Rows(0).Item("UseYahoo")) Then
                GMailCode.SendYahooMail(dsMyRec.Tables("MyRecord").Rows(0).Item("MailAdresse").ToString(), dsMyRec.Tables("MyRecord").Rows(0).Item("Password").ToString(), dsMyRec.Tables("Myrecord").Rows(0).Item("MailAdresse").ToString(), dsMyRec.Tables("Myrecord").Rows(0).Item("FirstName").ToString() & " " & dsMyRec.Tables("Myrecord").Rows(0).Item("LastName").ToString(), dsSupplier.Tables("Supplier").Rows(0).Item("SupplierEmailSysResponse").ToString(), Tex1.Text, "MyCigars_Net client mail", "")

            ElseIf CBool(dsMyRec.Tables("MyRecord").Rows(0).Item("UseHotmail")) Then
                GMailCode.SendHotmail(dsMyRec.Tables("MyRecord").Rows(0).Item("MailAdresse").ToString(), dsMyRec.Tables("MyRecord").Rows(0).Item("Password").ToString(), dsMyRec.Tables("Myrecord").Rows(0).Item("MailAdresse").ToString(), dsMyRec.Tables("Myrecord").Rows(0).Item("FirstName").ToString() & " " & dsMyRec.Tables("Myrecord").Rows(0).Item("LastName").ToString(), dsSupplier.Tables("Supplier").Rows(0).Item("SupplierEmailSysResponse").ToString(), Tex1.Text, "MyCigars_Net client mail", "")

            Else

                ' A non-empty SMTPserver in the user record overrides the supplier's server; an
                ' empty one falls back to SupplierSMTPServer.
                If dsMyRec.Tables("MyRecord").Rows(0).Item("SMTPserver").ToString <> "" Then
                    SupplierSMTPServer = dsMyRec.Tables("MyRecord").Rows(0).Item("SMTPserver").ToString
                Else
                    SupplierSMTPServer = dsSupplier.Tables("Supplier").Rows(0).Item("SupplierSMTPServer").ToString
                End If


                With objTextmessage
                    .From = New System.Net.Mail.MailAddress(dsMyRec.Tables("MyRecord").Rows(0).Item("MailAdresse").ToString)
                    .To.Add(New System.Net.Mail.MailAddress(dsSupplier.Tables("Supplier").Rows(0).Item("SupplierEmailSysResponse").ToString))
                    .Subject = "MyCigars_Net client mail"
                    .Body = Tex1.Text

                    .IsBodyHtml = False
                    .Priority = System.Net.Mail.MailPriority.Normal

                    ' Unlike the GMailCode paths, this client gets only a host: no credentials or
                    ' SSL are set on it.
                    smtpMailServer = New System.Net.Mail.SmtpClient(SupplierSMTPServer)
                    smtpMailServer.Send(objTextmessage)
                    ' Only this path confirms success; the provider Subs show nothing when they
                    ' succeed.
                    MsgBox("Mail Send !", MsgBoxStyle.Information, "")

                End With
            End If
            ' Reached after every branch, including provider sends whose errors GMailCode already
            ' absorbed; an exception raised in this method skips it and leaves the form open.
            Me.Close()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
        End Try
    End Sub


#End Region

End Class
