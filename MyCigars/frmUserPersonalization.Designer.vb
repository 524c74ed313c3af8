<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboToolStrip1Color As System.Windows.Forms.ComboBox
    Friend WithEvents cboMenu1Color As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
    Friend WithEvents txtStatus1PictureID As System.Windows.Forms.TextBox
    Friend WithEvents txtButtonPictureID As System.Windows.Forms.TextBox
    Friend WithEvents txtToolStrip1BackPicID As System.Windows.Forms.TextBox
    Friend WithEvents cmdLoadStatus1Picture As System.Windows.Forms.Button
    Friend WithEvents txtStatus1PictureName As System.Windows.Forms.TextBox
    Friend WithEvents cmdLoadButtonPicture As System.Windows.Forms.Button
    Friend WithEvents txtButtonPictureName As System.Windows.Forms.TextBox
    Friend WithEvents cmdLoadToolStrip1BackPic As System.Windows.Forms.Button
    Friend WithEvents txtToolStrip1BackPic As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents cmdDeleteBackgroundPic As System.Windows.Forms.Button
    Friend WithEvents cmdNewBackgroundPicRecord As System.Windows.Forms.Button
    Friend WithEvents Frame6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPasteBackPic As System.Windows.Forms.Button
    Friend WithEvents cmdCopyBackPic As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteBackPic As System.Windows.Forms.Button
    Friend WithEvents cmdImportPic As System.Windows.Forms.Button
    Friend WithEvents Picture3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents txtBackPictureName As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents List3_1 As System.Windows.Forms.ListBox
    Friend WithEvents List3 As System.Windows.Forms.ListBox
End Class
