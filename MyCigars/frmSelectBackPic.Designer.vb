<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectBackPic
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectBackPic))
        Me.List1 = New System.Windows.Forms.ListBox
        Me.List1_1 = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.cmdUsePicture = New System.Windows.Forms.Button
        Me.txtField = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'List1
        '
        Me.List1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.List1.FormattingEnabled = True
        Me.List1.Location = New System.Drawing.Point(12, 40)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(116, 171)
        Me.List1.TabIndex = 0
        '
        'List1_1
        '
        Me.List1_1.FormattingEnabled = True
        Me.List1_1.Location = New System.Drawing.Point(56, 40)
        Me.List1_1.Name = "List1_1"
        Me.List1_1.Size = New System.Drawing.Size(59, 160)
        Me.List1_1.TabIndex = 1
        Me.List1_1.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Background Pictures"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Picture1
        '
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture1.Location = New System.Drawing.Point(146, 40)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(251, 126)
        Me.Picture1.TabIndex = 3
        Me.Picture1.TabStop = False
        '
        'cmdUsePicture
        '
        Me.cmdUsePicture.BackColor = System.Drawing.Color.Transparent
        Me.cmdUsePicture.BackgroundImage = CType(resources.GetObject("cmdUsePicture.BackgroundImage"), System.Drawing.Image)
        Me.cmdUsePicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdUsePicture.ForeColor = System.Drawing.Color.Yellow
        Me.cmdUsePicture.Location = New System.Drawing.Point(142, 172)
        Me.cmdUsePicture.Name = "cmdUsePicture"
        Me.cmdUsePicture.Size = New System.Drawing.Size(255, 39)
        Me.cmdUsePicture.TabIndex = 4
        Me.cmdUsePicture.Text = "&OK, use this picture"
        Me.cmdUsePicture.UseVisualStyleBackColor = False
        '
        'txtField
        '
        Me.txtField.Location = New System.Drawing.Point(12, 230)
        Me.txtField.Name = "txtField"
        Me.txtField.Size = New System.Drawing.Size(58, 20)
        Me.txtField.TabIndex = 5
        Me.txtField.Visible = False
        '
        'txtName
        '
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Location = New System.Drawing.Point(146, 11)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(250, 20)
        Me.txtName.TabIndex = 6
        '
        'frmSelectBackPic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(409, 223)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtField)
        Me.Controls.Add(Me.cmdUsePicture)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.List1_1)
        Me.Controls.Add(Me.List1)
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectBackPic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select a background picture"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents List1_1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdUsePicture As System.Windows.Forms.Button
    Friend WithEvents txtField As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
End Class
