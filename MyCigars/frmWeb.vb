''' <summary>
''' The program's own browser. frmInternetLinks.SiteConnect fills cboURL with the links' addresses
''' and sets the chosen one as its text before showing the form.
''' </summary>
Public Class frmWeb

    Private Sub frmWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WebBrowser1.Navigate(cboURL.Text)

    End Sub

    Private Sub cboURL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboURL.SelectedIndexChanged

        ' Setting the text of an open frmWeb to a listed address selects it, so this also follows
        ' a link opened again from frmInternetLinks.
        WebBrowser1.Navigate(cboURL.Text)

    End Sub

End Class
