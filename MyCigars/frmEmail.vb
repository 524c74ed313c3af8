Imports System.Data.OleDb

''' <summary>
''' Mails the text that the caller puts in txtBody to the address typed in txtTo, from the user's
''' address (MailAdresse) through the user's SMTP server (SMTPserver), both from MyRecord.
''' </summary>
Public Class frmEmail
    ''' <summary>
    ''' Each loader overwrites this shared query text before it runs its query.
    ''' </summary>
    Dim strSql As String
    ''' <summary>
    ''' LoadMyRec fills this, and btnSend_Click reads the sender address and the SMTP server from
    ''' its first row, so MyRecord must hold at least one row.
    ''' </summary>
    Dim dsMyRec As DataSet
    ''' <summary>
    ''' This holds the form texts and also Msg1 and Msg2, which btnSend_Click shows after a bad
    ''' address or a sent mail.
    ''' </summary>
    Dim dsLanguage As DataSet

    Private Sub ShowColors()
        strSql = "SELECT * FROM FormSetUp"
        Dim daFormSetUp As New OleDbDataAdapter(strSql, ConCigars)
        Dim dsFormSetUp As New DataSet
        daFormSetUp.Fill(dsFormSetUp, "FormSetUp")

        ' With no FormSetUp row, the form keeps the colours it was designed with.
        If dsFormSetUp.Tables("FormSetUp").Rows.Count > 0 Then
            Dim drFormSetUp As DataRow = dsFormSetUp.Tables("FormSetUp").Rows(0)
            Me.BackColor = SelectColors(drFormSetUp("FormBackColor").ToString)
            Label1.ForeColor = SelectColors(drFormSetUp("FormTextForeColor").ToString)
            Label2.ForeColor = SelectColors(drFormSetUp("FormTextForeColor").ToString)
            Label3.ForeColor = SelectColors(drFormSetUp("FormTextForeColor").ToString)
            btnSend.ForeColor = SelectColors(drFormSetUp("ButtonForeColor").ToString & "")
            btnSend.BackgroundImage = frmMyCigars.picButtonBackPicture.Image
            drFormSetUp = Nothing
        End If
    End Sub

    Private Sub ReadText()
        strSql = "SELECT * FROM frmEmail WHERE CStr(MyLanguage) = ?"
        Dim daLanguage As New OleDbDataAdapter(strSql, ConLanguage)
        ' Appending "" turns a Nothing m_FileExt into an empty string.
        daLanguage.SelectCommand.Parameters.AddWithValue("?", m_FileExt & "")
        dsLanguage = New DataSet
        daLanguage.Fill(dsLanguage, "Language")
        ' When there is no row for the current language, the English row is loaded instead.
        If dsLanguage.Tables("Language").Rows.Count < 1 Then
            strSql = "SELECT * FROM frmEmail WHERE CStr(MyLanguage) ="
            strSql = strSql & """" & "English" & """"
            daLanguage = New OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage = New DataSet
            daLanguage.Fill(dsLanguage, "Language")
        End If

        ' If the English row is missing as well, Rows(0) throws, and frmEmail_Load shows the error
        ' and closes the form.
        Dim drLanguage As DataRow = dsLanguage.Tables("Language").Rows(0)
        Me.Text = drLanguage("Form").ToString
        Label1.Text = drLanguage("Label1").ToString
        Label2.Text = drLanguage("Label2").ToString
        Label3.Text = drLanguage("Label3").ToString
        btnSend.Text = drLanguage("btnSend").ToString
        drLanguage = Nothing
    End Sub

    Private Sub LoadMyRec()
        strSql = "SELECT * FROM MyRecord"
        Dim daMyRec As New OleDbDataAdapter(strSql, ConCigars)
        dsMyRec = New DataSet
        daMyRec.Fill(dsMyRec, "MyRecord")
    End Sub

    Private Sub frmEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any failure in these three loaders shows its message and closes the form before it
            ' can be used.
            LoadMyRec()
            ReadText()
            ShowColors()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Err.Clear()
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' An empty or malformed recipient shows Msg1 and sends nothing. A failed send shows its
    ''' reason and the form stays open; a sent mail shows Msg2 and closes the form.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            ' The address is parsed only as a check and the object is then thrown away. An empty
            ' or malformed address throws here.
            Dim Recipient As New System.Net.Mail.MailAddress(txtTo.Text)
        Catch
            MsgBox(dsLanguage.Tables("Language").Rows(0).Item("Msg1").ToString, MsgBoxStyle.Information, "")
            Exit Sub
        End Try

        Try
            With dsMyRec.Tables("MyRecord").Rows(0)
                ' The sender address and the SMTP server both come from the first MyRecord row.
                SendMailMessage(.Item("MailAdresse").ToString, txtTo.Text, "", "", txtSubject.Text, txtBody.Text, .Item("SMTPserver").ToString)
            End With
            MsgBox(dsLanguage.Tables("Language").Rows(0).Item("Msg2").ToString, MsgBoxStyle.Information, "")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
        End Try
    End Sub

End Class
