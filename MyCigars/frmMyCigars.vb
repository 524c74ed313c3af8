Imports System.Data.OleDb
Imports System.IO
''' <summary>
''' The main window: opens the database, reads the settings and opens every screen from its menu.
''' </summary>
Public Class frmMyCigars

    ''' <summary>
    ''' Every query in this form writes its SQL here first, so the value only holds inside the
    ''' method that set it.
    ''' </summary>
    Dim strSql As String
    Dim dsLanguage As DataSet

    ''' <summary>
    ''' Styles this window from the first FormSetUp row: its back colour, the menu text colour and
    ''' the button picture. With no rows, the current look stays. frmUser calls it on closing so
    ''' that new settings show at once.
    ''' </summary>
    Public Sub ShowColors()
        strSql = "SELECT * FROM FormSetUp"
        Dim daShowColors As New OleDb.OleDbDataAdapter(strSql, ConCigars)
        Dim dsColor As New DataSet
        daShowColors.Fill(dsColor, "FormSetUp")
        If dsColor.Tables("FormSetUp").Rows.Count > 0 Then
            With dsColor.Tables("FormSetUp").Rows(0)
                Me.BackColor = SelectColors(.Item("FormBackColor").ToString)
                MenuStrip1.ForeColor = SelectColors(.Item("FormTextForeColor").ToString)
                ' frmUser reads this picture box's Image as its button preview, so it holds the
                ' picture even when not shown.
                picButtonBackPicture.Image = ReadPicture(.Item("ButtonPictureID").ToString)
            End With
        End If
    End Sub

    ''' <summary>The picture of a ButtonPictures ID, or Nothing when there is none.</summary>
    Friend Function ReadPicture(ByVal strPictureID As String) As Image
        strSql = "SELECT * FROM ButtonPictures WHERE CLng(ButtonPictureID) = ?"
        Dim daPicture As New OleDb.OleDbDataAdapter(strSql, ConCigars)
        ' Val turns an empty or non-numeric ID into 0, and text such as "12x" into 12, so the
        ' query never fails on a bad ID string.
        daPicture.SelectCommand.Parameters.AddWithValue("?", Val(strPictureID))
        Dim dsPicture As New DataSet
        daPicture.Fill(dsPicture, "ButtonPictures")
        If dsPicture.Tables("ButtonPictures").Rows.Count = 0 Then Return Nothing
        If IsDBNull(dsPicture.Tables("ButtonPictures").Rows(0).Item("ButtonPicture")) Then Return Nothing
        ' The MemoryStream is not closed because Image.FromStream needs its stream to stay open
        ' for as long as the image is used.
        Return Image.FromStream(New MemoryStream(CType(dsPicture.Tables("ButtonPictures").Rows(0).Item("ButtonPicture"), Byte())))
    End Function

    ''' <summary>
    ''' Sets the screen language in m_FileExt from LanguageScreen of MyRecord row 1. It must run
    ''' before ReadText, which selects its texts by m_FileExt.
    ''' </summary>
    Private Sub ReadMyRecord()
        strSql = "SELECT * FROM MyRecord WHERE CLng(RecID) = ?"
        Dim daMyRec As New OleDb.OleDbDataAdapter(strSql, ConCigars)
        daMyRec.SelectCommand.Parameters.AddWithValue("?", 1)
        Dim dsMyRec As New DataSet
        daMyRec.Fill(dsMyRec, "MyRecord")
        ' Cleared first so that a missing row, like an empty value, ends in English below.
        m_FileExt = ""
        If dsMyRec.Tables("MyRecord").Rows.Count > 0 Then
            m_FileExt = dsMyRec.Tables("MyRecord").Rows(0).Item("LanguageScreen").ToString
        End If
        If m_FileExt = "" Then m_FileExt = "English"
    End Sub

    ''' <summary>
    ''' Loads the window title and menu captions for the current language from the frmMyCigars
    ''' table, read through ConLanguage.
    ''' </summary>
    Public Sub ReadText()
        strSql = "SELECT * FROM frmMyCigars WHERE CStr(MyLanguage) = ?"
        Dim daLanguage As New OleDb.OleDbDataAdapter(strSql, ConLanguage)
        ' Appending "" turns a Nothing m_FileExt into an empty string, so the parameter always has
        ' a value.
        daLanguage.SelectCommand.Parameters.AddWithValue("?", m_FileExt & "")
        dsLanguage = New DataSet
        daLanguage.Fill(dsLanguage, "Language")
        ' When there is no row for the current language, the English texts are used instead.
        If dsLanguage.Tables("Language").Rows.Count <= 0 Then
            strSql = "SELECT * FROM frmMyCigars WHERE CStr(MyLanguage) ="
            ' Chr(34) puts double quotes round English, which the Access SQL dialect takes as a
            ' string literal.
            strSql &= Chr(34) & "English" & Chr(34)
            daLanguage = New OleDb.OleDbDataAdapter(strSql, ConLanguage)
            dsLanguage = New DataSet
            daLanguage.Fill(dsLanguage, "Language")
        End If
        With dsLanguage.Tables("Language").Rows(0)
            Me.Text = .Item("Form").ToString
            ' Each caption comes from the column named like the menu item, for example mnuRatings
            ' from column mnuRatings. A new menu item needs a matching column.
            For Each mnuItem As ToolStripMenuItem In New ToolStripMenuItem() {mnuReference, mnuCigarBrand, mnuCigarType, mnuCigarGroup, mnuRatings, mnuCountry, mnuCigarTips, mnuInternetLinks, mnuTools, mnuScreenText, mnuUser, mnuTransferCigars, mnuHelp, mnuShowHelp, mnuUpdate, mnuWriteToMe}
                mnuItem.Text = .Item(mnuItem.Name).ToString
            Next
        End With
    End Sub

    Private Sub frmMyCigars_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Order matters: path and connection string first, then both connections, then the
            ' language before the texts that use it, then the colours.
            m_Path = My.Application.Info.DirectoryPath
            m_strDateFormat = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
            m_strConnect = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(m_Path, "Cigars.db2")
            ConCigars = New OleDbConnection(m_strConnect)
            ConCigars.Open()
            ' Both connections open the same database file, so the texts are read from the same
            ' file as the data.
            ConLanguage = New OleDbConnection(m_strConnect)
            ConLanguage.Open()
            ReadMyRecord()
            ReadText()
            ShowColors()
        Catch ex As Exception
            ' Any failure during start-up, including a missing database or text row, shows its
            ' message and closes the main window.
            MsgBox(ex.Message, MsgBoxStyle.Information, "")
            Me.Close()
        End Try
    End Sub

    Private Sub frmMyCigars_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The checks allow for a start-up that failed before the connections were created.
        If ConCigars IsNot Nothing Then ConCigars.Close()
        If ConLanguage IsNot Nothing Then ConLanguage.Close()
    End Sub

    ''' <summary>
    ''' Each menu handler shows the form's default instance, so a second click brings back the same
    ''' window instead of making a new one.
    ''' </summary>
    Private Sub mnuCigarBrand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCigarBrand.Click
        frmCigarBrand.Show()
    End Sub

    Private Sub mnuCigarType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCigarType.Click
        frmCigarType.Show()
    End Sub

    Private Sub mnuCigarGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCigarGroup.Click
        frmCigarGroup.Show()
    End Sub

    Private Sub mnuRatings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRatings.Click
        frmRatings.Show()
    End Sub

    Private Sub mnuCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCountry.Click
        frmCountry.Show()
    End Sub

    Private Sub mnuCigarTips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCigarTips.Click
        frmCigarTips.Show()
    End Sub

    Private Sub mnuInternetLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInternetLinks.Click
        frmInternetLinks.Show()
    End Sub

    Private Sub mnuScreenText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScreenText.Click
        frmScreenText.Show()
    End Sub

    Private Sub mnuUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUser.Click
        frmUser.Show()
    End Sub

    Private Sub mnuTransferCigars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransferCigars.Click
        frmTransferCigars.Show()
    End Sub

    Private Sub mnuShowHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowHelp.Click
        With frmHelp
            ' The help window reads Label1 to know which form's help to show. frmUser sets it the
            ' same way.
            .Label1.Text = "frmMyCigars"
            .Show()
        End With
    End Sub

    Private Sub mnuUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdate.Click
        frmUpdate.Show()
    End Sub

    Private Sub mnuWriteToMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWriteToMe.Click
        frmWriteToMe.Show()
    End Sub

End Class
