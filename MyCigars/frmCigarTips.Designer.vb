<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCigarTips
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCigarTips))
        Me.Tab1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnMail = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.lstCategory1 = New System.Windows.Forms.ListBox()
        Me.txtCatNo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.cboCategory1 = New System.Windows.Forms.ComboBox()
        Me.cboLanguage1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.List1_1 = New System.Windows.Forms.ListBox()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.lstCategory0 = New System.Windows.Forms.ListBox()
        Me.cboCategory0 = New System.Windows.Forms.ComboBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cboLanguage0 = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Frame6 = New System.Windows.Forms.GroupBox()
        Me.btnDeleteCategory = New System.Windows.Forms.Button()
        Me.btnNewCategory = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.cboLanguage2 = New System.Windows.Forms.ComboBox()
        Me.List2_1 = New System.Windows.Forms.ListBox()
        Me.List2 = New System.Windows.Forms.ListBox()
        Me.Tab1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.Controls.Add(Me.TabPage1)
        Me.Tab1.Controls.Add(Me.TabPage2)
        Me.Tab1.Location = New System.Drawing.Point(16, 15)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.SelectedIndex = 0
        Me.Tab1.Size = New System.Drawing.Size(634, 563)
        Me.Tab1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Black
        Me.TabPage1.Controls.Add(Me.btnHelp)
        Me.TabPage1.Controls.Add(Me.btnPrint)
        Me.TabPage1.Controls.Add(Me.btnMail)
        Me.TabPage1.Controls.Add(Me.btnDelete)
        Me.TabPage1.Controls.Add(Me.btnNew)
        Me.TabPage1.Controls.Add(Me.Frame4)
        Me.TabPage1.Controls.Add(Me.Frame3)
        Me.TabPage1.Controls.Add(Me.Frame2)
        Me.TabPage1.Controls.Add(Me.Frame1)
        Me.TabPage1.ForeColor = System.Drawing.Color.White
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(626, 537)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Cigar Tips"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Location = New System.Drawing.Point(179, 507)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(31, 22)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(117, 507)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(31, 22)
        Me.btnPrint.TabIndex = 11
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnMail
        '
        Me.btnMail.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMail.Image = CType(resources.GetObject("btnMail.Image"), System.Drawing.Image)
        Me.btnMail.Location = New System.Drawing.Point(80, 507)
        Me.btnMail.Name = "btnMail"
        Me.btnMail.Size = New System.Drawing.Size(31, 22)
        Me.btnMail.TabIndex = 10
        Me.btnMail.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(43, 507)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(31, 22)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.Location = New System.Drawing.Point(6, 507)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(31, 22)
        Me.btnNew.TabIndex = 8
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.lstCategory1)
        Me.Frame4.Controls.Add(Me.txtCatNo)
        Me.Frame4.Controls.Add(Me.Label5)
        Me.Frame4.Controls.Add(Me.Label4)
        Me.Frame4.Controls.Add(Me.Label3)
        Me.Frame4.Controls.Add(Me.Label1)
        Me.Frame4.Controls.Add(Me.TextBox3)
        Me.Frame4.Controls.Add(Me.TextBox2)
        Me.Frame4.Controls.Add(Me.TextBox1)
        Me.Frame4.Controls.Add(Me.cboCategory1)
        Me.Frame4.Controls.Add(Me.cboLanguage1)
        Me.Frame4.Controls.Add(Me.Label2)
        Me.Frame4.ForeColor = System.Drawing.Color.Yellow
        Me.Frame4.Location = New System.Drawing.Point(217, 12)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(403, 519)
        Me.Frame4.TabIndex = 3
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "The Tip:"
        '
        'lstCategory1
        '
        Me.lstCategory1.FormattingEnabled = True
        Me.lstCategory1.Location = New System.Drawing.Point(239, 46)
        Me.lstCategory1.Name = "lstCategory1"
        Me.lstCategory1.Size = New System.Drawing.Size(115, 17)
        Me.lstCategory1.TabIndex = 12
        Me.lstCategory1.Visible = False
        '
        'txtCatNo
        '
        Me.txtCatNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCatNo.Location = New System.Drawing.Point(184, 46)
        Me.txtCatNo.Name = "txtCatNo"
        Me.txtCatNo.Size = New System.Drawing.Size(40, 20)
        Me.txtCatNo.TabIndex = 11
        Me.txtCatNo.Visible = False
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(8, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 20)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "The Tip description:"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(8, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 20)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Tip Author:"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(8, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(170, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Tip Name:"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(8, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Language:"
        '
        'TextBox3
        '
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox3.Location = New System.Drawing.Point(10, 186)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox3.Size = New System.Drawing.Size(386, 319)
        Me.TextBox3.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Location = New System.Drawing.Point(11, 133)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(386, 20)
        Me.TextBox2.TabIndex = 4
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Location = New System.Drawing.Point(10, 90)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(386, 20)
        Me.TextBox1.TabIndex = 3
        '
        'cboCategory1
        '
        Me.cboCategory1.FormattingEnabled = True
        Me.cboCategory1.Location = New System.Drawing.Point(230, 45)
        Me.cboCategory1.Name = "cboCategory1"
        Me.cboCategory1.Size = New System.Drawing.Size(167, 21)
        Me.cboCategory1.TabIndex = 2
        '
        'cboLanguage1
        '
        Me.cboLanguage1.FormattingEnabled = True
        Me.cboLanguage1.Location = New System.Drawing.Point(11, 45)
        Me.cboLanguage1.Name = "cboLanguage1"
        Me.cboLanguage1.Size = New System.Drawing.Size(167, 21)
        Me.cboLanguage1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(227, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Category:"
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.List1_1)
        Me.Frame3.Controls.Add(Me.List1)
        Me.Frame3.ForeColor = System.Drawing.Color.Yellow
        Me.Frame3.Location = New System.Drawing.Point(7, 156)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(204, 345)
        Me.Frame3.TabIndex = 2
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Stored Tips:"
        '
        'List1_1
        '
        Me.List1_1.FormattingEnabled = True
        Me.List1_1.Location = New System.Drawing.Point(140, 19)
        Me.List1_1.Name = "List1_1"
        Me.List1_1.Size = New System.Drawing.Size(58, 316)
        Me.List1_1.TabIndex = 1
        Me.List1_1.Visible = False
        '
        'List1
        '
        Me.List1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.List1.FormattingEnabled = True
        Me.List1.Location = New System.Drawing.Point(8, 19)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(195, 314)
        Me.List1.TabIndex = 0
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.lstCategory0)
        Me.Frame2.Controls.Add(Me.cboCategory0)
        Me.Frame2.ForeColor = System.Drawing.Color.Yellow
        Me.Frame2.Location = New System.Drawing.Point(7, 84)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(204, 66)
        Me.Frame2.TabIndex = 1
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Tips Category:"
        '
        'lstCategory0
        '
        Me.lstCategory0.FormattingEnabled = True
        Me.lstCategory0.Location = New System.Drawing.Point(26, 34)
        Me.lstCategory0.Name = "lstCategory0"
        Me.lstCategory0.Size = New System.Drawing.Size(115, 17)
        Me.lstCategory0.TabIndex = 2
        Me.lstCategory0.Visible = False
        '
        'cboCategory0
        '
        Me.cboCategory0.FormattingEnabled = True
        Me.cboCategory0.Location = New System.Drawing.Point(19, 30)
        Me.cboCategory0.Name = "cboCategory0"
        Me.cboCategory0.Size = New System.Drawing.Size(167, 21)
        Me.cboCategory0.TabIndex = 1
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cboLanguage0)
        Me.Frame1.ForeColor = System.Drawing.Color.Yellow
        Me.Frame1.Location = New System.Drawing.Point(7, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(204, 66)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Language:"
        '
        'cboLanguage0
        '
        Me.cboLanguage0.FormattingEnabled = True
        Me.cboLanguage0.Location = New System.Drawing.Point(19, 27)
        Me.cboLanguage0.Name = "cboLanguage0"
        Me.cboLanguage0.Size = New System.Drawing.Size(167, 21)
        Me.cboLanguage0.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Black
        Me.TabPage2.Controls.Add(Me.Frame6)
        Me.TabPage2.Controls.Add(Me.Frame5)
        Me.TabPage2.ForeColor = System.Drawing.Color.White
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(626, 537)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Tips Categories"
        '
        'Frame6
        '
        Me.Frame6.Controls.Add(Me.btnDeleteCategory)
        Me.Frame6.Controls.Add(Me.btnNewCategory)
        Me.Frame6.Controls.Add(Me.Label7)
        Me.Frame6.Controls.Add(Me.Label6)
        Me.Frame6.Controls.Add(Me.TextBox5)
        Me.Frame6.Controls.Add(Me.TextBox4)
        Me.Frame6.Location = New System.Drawing.Point(243, 19)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Size = New System.Drawing.Size(360, 505)
        Me.Frame6.TabIndex = 1
        Me.Frame6.TabStop = False
        '
        'btnDeleteCategory
        '
        Me.btnDeleteCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteCategory.Image = CType(resources.GetObject("btnDeleteCategory.Image"), System.Drawing.Image)
        Me.btnDeleteCategory.Location = New System.Drawing.Point(304, 439)
        Me.btnDeleteCategory.Name = "btnDeleteCategory"
        Me.btnDeleteCategory.Size = New System.Drawing.Size(31, 22)
        Me.btnDeleteCategory.TabIndex = 14
        Me.btnDeleteCategory.UseVisualStyleBackColor = True
        '
        'btnNewCategory
        '
        Me.btnNewCategory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNewCategory.Image = CType(resources.GetObject("btnNewCategory.Image"), System.Drawing.Image)
        Me.btnNewCategory.Location = New System.Drawing.Point(267, 439)
        Me.btnNewCategory.Name = "btnNewCategory"
        Me.btnNewCategory.Size = New System.Drawing.Size(31, 22)
        Me.btnNewCategory.TabIndex = 13
        Me.btnNewCategory.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(29, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(306, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Category description:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(29, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(306, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Category:"
        '
        'TextBox5
        '
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox5.Location = New System.Drawing.Point(32, 101)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox5.Size = New System.Drawing.Size(303, 323)
        Me.TextBox5.TabIndex = 1
        '
        'TextBox4
        '
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox4.Location = New System.Drawing.Point(32, 48)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(303, 20)
        Me.TextBox4.TabIndex = 0
        '
        'Frame5
        '
        Me.Frame5.Controls.Add(Me.cboLanguage2)
        Me.Frame5.Controls.Add(Me.List2_1)
        Me.Frame5.Controls.Add(Me.List2)
        Me.Frame5.ForeColor = System.Drawing.Color.Yellow
        Me.Frame5.Location = New System.Drawing.Point(14, 19)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Size = New System.Drawing.Size(211, 505)
        Me.Frame5.TabIndex = 0
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Categories:"
        '
        'cboLanguage2
        '
        Me.cboLanguage2.FormattingEnabled = True
        Me.cboLanguage2.Location = New System.Drawing.Point(12, 27)
        Me.cboLanguage2.Name = "cboLanguage2"
        Me.cboLanguage2.Size = New System.Drawing.Size(185, 21)
        Me.cboLanguage2.TabIndex = 2
        '
        'List2_1
        '
        Me.List2_1.FormattingEnabled = True
        Me.List2_1.Location = New System.Drawing.Point(140, 60)
        Me.List2_1.Name = "List2_1"
        Me.List2_1.Size = New System.Drawing.Size(58, 433)
        Me.List2_1.TabIndex = 1
        Me.List2_1.Visible = False
        '
        'List2
        '
        Me.List2.FormattingEnabled = True
        Me.List2.Location = New System.Drawing.Point(12, 60)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(186, 433)
        Me.List2.TabIndex = 0
        '
        'frmCigarTips
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(668, 592)
        Me.Controls.Add(Me.Tab1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCigarTips"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cigar Tips"
        Me.Tab1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tab1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cboCategory1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboLanguage1 As System.Windows.Forms.ComboBox
    Friend WithEvents List1_1 As System.Windows.Forms.ListBox
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents cboCategory0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboLanguage0 As System.Windows.Forms.ComboBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnMail As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame6 As System.Windows.Forms.GroupBox
    Friend WithEvents Frame5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDeleteCategory As System.Windows.Forms.Button
    Friend WithEvents btnNewCategory As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents cboLanguage2 As System.Windows.Forms.ComboBox
    Friend WithEvents List2_1 As System.Windows.Forms.ListBox
    Friend WithEvents List2 As System.Windows.Forms.ListBox
    Friend WithEvents txtCatNo As System.Windows.Forms.TextBox
    Friend WithEvents lstCategory0 As System.Windows.Forms.ListBox
    Friend WithEvents lstCategory1 As System.Windows.Forms.ListBox
End Class
