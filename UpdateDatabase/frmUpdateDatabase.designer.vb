<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateDatabase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateDatabase))
        Me.cmdShow = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lstDatabaseStart = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtResult = New System.Windows.Forms.RichTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdStartUpdate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdShow
        '
        Me.cmdShow.BackColor = System.Drawing.Color.Transparent
        Me.cmdShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShow.Location = New System.Drawing.Point(459, 434)
        Me.cmdShow.Name = "cmdShow"
        Me.cmdShow.Size = New System.Drawing.Size(180, 31)
        Me.cmdShow.TabIndex = 7
        Me.cmdShow.Text = "&Show logfile"
        Me.cmdShow.UseVisualStyleBackColor = False
        Me.cmdShow.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.White
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 407)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(627, 21)
        Me.ProgressBar1.TabIndex = 8
        '
        'lstDatabaseStart
        '
        Me.lstDatabaseStart.BackColor = System.Drawing.Color.White
        Me.lstDatabaseStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDatabaseStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDatabaseStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDatabaseStart.HorizontalScrollbar = True
        Me.lstDatabaseStart.Location = New System.Drawing.Point(10, 35)
        Me.lstDatabaseStart.Name = "lstDatabaseStart"
        Me.lstDatabaseStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDatabaseStart.Size = New System.Drawing.Size(628, 366)
        Me.lstDatabaseStart.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(384, 23)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Databases to Compress/Compact:"
        '
        'txtResult
        '
        Me.txtResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtResult.Location = New System.Drawing.Point(10, 35)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.Size = New System.Drawing.Size(628, 366)
        Me.txtResult.TabIndex = 12
        Me.txtResult.Text = ""
        Me.txtResult.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 437)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(283, 23)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Compress/Compact is finnished !"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'cmdStartUpdate
        '
        Me.cmdStartUpdate.BackColor = System.Drawing.Color.Transparent
        Me.cmdStartUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartUpdate.ForeColor = System.Drawing.Color.Black
        Me.cmdStartUpdate.Location = New System.Drawing.Point(459, 434)
        Me.cmdStartUpdate.Name = "cmdStartUpdate"
        Me.cmdStartUpdate.Size = New System.Drawing.Size(180, 31)
        Me.cmdStartUpdate.TabIndex = 14
        Me.cmdStartUpdate.Text = "&Start Update"
        Me.cmdStartUpdate.UseVisualStyleBackColor = False
        '
        'frmUpdateDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CadetBlue
        Me.ClientSize = New System.Drawing.Size(650, 473)
        Me.Controls.Add(Me.cmdStartUpdate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstDatabaseStart)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cmdShow)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateDatabase"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Directory Database Compress / Back-up"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdShow As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents lstDatabaseStart As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtResult As System.Windows.Forms.RichTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdStartUpdate As System.Windows.Forms.Button

End Class
