<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMyCigars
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuReference = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCigarBrand = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCigarType = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCigarGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRatings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCountry = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCigarTips = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInternetLinks = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuScreenText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTransferCigars = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWriteToMe = New System.Windows.Forms.ToolStripMenuItem
        Me.picButtonBackPicture = New System.Windows.Forms.PictureBox
        Me.MenuStrip1.SuspendLayout()
        CType(Me.picButtonBackPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReference, Me.mnuCigarTips, Me.mnuInternetLinks, Me.mnuTools, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(584, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuReference
        '
        Me.mnuReference.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCigarBrand, Me.mnuCigarType, Me.mnuCigarGroup, Me.mnuRatings, Me.mnuCountry})
        Me.mnuReference.Name = "mnuReference"
        Me.mnuReference.Text = "&Cigars"
        '
        'mnuCigarBrand
        '
        Me.mnuCigarBrand.Name = "mnuCigarBrand"
        Me.mnuCigarBrand.Text = "Cigar &Brands"
        '
        'mnuCigarType
        '
        Me.mnuCigarType.Name = "mnuCigarType"
        Me.mnuCigarType.Text = "Cigar &Types"
        '
        'mnuCigarGroup
        '
        Me.mnuCigarGroup.Name = "mnuCigarGroup"
        Me.mnuCigarGroup.Text = "Cigar &Groups"
        '
        'mnuRatings
        '
        Me.mnuRatings.Name = "mnuRatings"
        Me.mnuRatings.Text = "&Ratings"
        '
        'mnuCountry
        '
        Me.mnuCountry.Name = "mnuCountry"
        Me.mnuCountry.Text = "C&ountries and Language"
        '
        'mnuCigarTips
        '
        Me.mnuCigarTips.Name = "mnuCigarTips"
        Me.mnuCigarTips.Text = "Cigar T&ips"
        '
        'mnuInternetLinks
        '
        Me.mnuInternetLinks.Name = "mnuInternetLinks"
        Me.mnuInternetLinks.Text = "&Internet Links"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuScreenText, Me.mnuUser, Me.mnuTransferCigars})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Tools"
        '
        'mnuScreenText
        '
        Me.mnuScreenText.Name = "mnuScreenText"
        Me.mnuScreenText.Text = "&Screen Texts"
        '
        'mnuUser
        '
        Me.mnuUser.Name = "mnuUser"
        Me.mnuUser.Text = "&User Settings"
        '
        'mnuTransferCigars
        '
        Me.mnuTransferCigars.Name = "mnuTransferCigars"
        Me.mnuTransferCigars.Text = "T&ransfer Cigars"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowHelp, Me.mnuUpdate, Me.mnuWriteToMe})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        '
        'mnuShowHelp
        '
        Me.mnuShowHelp.Name = "mnuShowHelp"
        Me.mnuShowHelp.Text = "&Help"
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Name = "mnuUpdate"
        Me.mnuUpdate.Text = "Check for &Updates"
        '
        'mnuWriteToMe
        '
        Me.mnuWriteToMe.Name = "mnuWriteToMe"
        Me.mnuWriteToMe.Text = "&Write to Me"
        '
        'picButtonBackPicture
        '
        Me.picButtonBackPicture.Location = New System.Drawing.Point(12, 36)
        Me.picButtonBackPicture.Name = "picButtonBackPicture"
        Me.picButtonBackPicture.Size = New System.Drawing.Size(90, 25)
        Me.picButtonBackPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picButtonBackPicture.TabIndex = 1
        Me.picButtonBackPicture.TabStop = False
        '
        'frmMyCigars
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 362)
        Me.Controls.Add(Me.picButtonBackPicture)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMyCigars"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "My Cigars"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picButtonBackPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuReference As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCigarBrand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCigarType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCigarGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRatings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCountry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCigarTips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInternetLinks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScreenText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTransferCigars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWriteToMe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picButtonBackPicture As System.Windows.Forms.PictureBox
End Class
