<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransferCigars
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTransferCigars))
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.lstBrand1 = New System.Windows.Forms.ListBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cboBrand1 = New System.Windows.Forms.ComboBox
        Me.lstGroup1 = New System.Windows.Forms.ListBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboGroup1 = New System.Windows.Forms.ComboBox
        Me.lstType1 = New System.Windows.Forms.ListBox
        Me.lstCigar1 = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboCigar1 = New System.Windows.Forms.ComboBox
        Me.cboType1 = New System.Windows.Forms.ComboBox
        Me.cboCountry1 = New System.Windows.Forms.ComboBox
        Me.cboLanguage1 = New System.Windows.Forms.ComboBox
        Me.cboDatabase1 = New System.Windows.Forms.ComboBox
        Me.txtNameTo = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lstBrand0 = New System.Windows.Forms.ListBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboBrand0 = New System.Windows.Forms.ComboBox
        Me.lstGroup0 = New System.Windows.Forms.ListBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboGroup0 = New System.Windows.Forms.ComboBox
        Me.lstType0 = New System.Windows.Forms.ListBox
        Me.lstCigar0 = New System.Windows.Forms.ListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboCigar0 = New System.Windows.Forms.ComboBox
        Me.cboType0 = New System.Windows.Forms.ComboBox
        Me.cboCountry0 = New System.Windows.Forms.ComboBox
        Me.cboLanguage0 = New System.Windows.Forms.ComboBox
        Me.cboDatabase0 = New System.Windows.Forms.ComboBox
        Me.txtNameFrom = New System.Windows.Forms.TextBox
        Me.btnStart5 = New System.Windows.Forms.Button
        Me.btnStart4 = New System.Windows.Forms.Button
        Me.btnStart3 = New System.Windows.Forms.Button
        Me.btnStart2 = New System.Windows.Forms.Button
        Me.btnStart1 = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.txtTransfer = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblDone = New System.Windows.Forms.Label
        Me.ImageTo = New System.Windows.Forms.PictureBox
        Me.ImageFrom = New System.Windows.Forms.PictureBox
        Me.btnStart6 = New System.Windows.Forms.Button
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.ImageTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.lstBrand1)
        Me.Frame2.Controls.Add(Me.Label14)
        Me.Frame2.Controls.Add(Me.cboBrand1)
        Me.Frame2.Controls.Add(Me.lstGroup1)
        Me.Frame2.Controls.Add(Me.Label12)
        Me.Frame2.Controls.Add(Me.cboGroup1)
        Me.Frame2.Controls.Add(Me.lstType1)
        Me.Frame2.Controls.Add(Me.lstCigar1)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.cboCigar1)
        Me.Frame2.Controls.Add(Me.cboType1)
        Me.Frame2.Controls.Add(Me.cboCountry1)
        Me.Frame2.Controls.Add(Me.cboLanguage1)
        Me.Frame2.Controls.Add(Me.cboDatabase1)
        Me.Frame2.Controls.Add(Me.txtNameTo)
        Me.Frame2.ForeColor = System.Drawing.Color.Yellow
        Me.Frame2.Location = New System.Drawing.Point(429, 12)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(364, 241)
        Me.Frame2.TabIndex = 4
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Transfer TO Database:"
        '
        'lstBrand1
        '
        Me.lstBrand1.FormattingEnabled = True
        Me.lstBrand1.Location = New System.Drawing.Point(25, 177)
        Me.lstBrand1.Name = "lstBrand1"
        Me.lstBrand1.Size = New System.Drawing.Size(92, 17)
        Me.lstBrand1.TabIndex = 19
        Me.lstBrand1.Visible = False
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(161, 179)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(185, 14)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Transfer All TO Brand"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBrand1
        '
        Me.cboBrand1.FormattingEnabled = True
        Me.cboBrand1.Location = New System.Drawing.Point(17, 175)
        Me.cboBrand1.Name = "cboBrand1"
        Me.cboBrand1.Size = New System.Drawing.Size(137, 21)
        Me.cboBrand1.TabIndex = 17
        '
        'lstGroup1
        '
        Me.lstGroup1.FormattingEnabled = True
        Me.lstGroup1.Location = New System.Drawing.Point(25, 151)
        Me.lstGroup1.Name = "lstGroup1"
        Me.lstGroup1.Size = New System.Drawing.Size(92, 17)
        Me.lstGroup1.TabIndex = 16
        Me.lstGroup1.Visible = False
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(161, 154)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(185, 14)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Transfer All TO Group"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboGroup1
        '
        Me.cboGroup1.FormattingEnabled = True
        Me.cboGroup1.Location = New System.Drawing.Point(17, 150)
        Me.cboGroup1.Name = "cboGroup1"
        Me.cboGroup1.Size = New System.Drawing.Size(137, 21)
        Me.cboGroup1.TabIndex = 14
        '
        'lstType1
        '
        Me.lstType1.FormattingEnabled = True
        Me.lstType1.Location = New System.Drawing.Point(25, 122)
        Me.lstType1.Name = "lstType1"
        Me.lstType1.Size = New System.Drawing.Size(92, 17)
        Me.lstType1.TabIndex = 13
        Me.lstType1.Visible = False
        '
        'lstCigar1
        '
        Me.lstCigar1.FormattingEnabled = True
        Me.lstCigar1.Location = New System.Drawing.Point(25, 206)
        Me.lstCigar1.Name = "lstCigar1"
        Me.lstCigar1.Size = New System.Drawing.Size(92, 17)
        Me.lstCigar1.TabIndex = 12
        Me.lstCigar1.Visible = False
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(160, 207)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(185, 14)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Transfer TO a SINGLE Cigar"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(161, 129)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(185, 14)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Transfer All TO Type"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(161, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(185, 14)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Transfer All TO Country"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(160, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(185, 14)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Transfer All TO Language"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(22, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(129, 14)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "To the Datebase:"
        '
        'cboCigar1
        '
        Me.cboCigar1.FormattingEnabled = True
        Me.cboCigar1.Location = New System.Drawing.Point(17, 202)
        Me.cboCigar1.Name = "cboCigar1"
        Me.cboCigar1.Size = New System.Drawing.Size(137, 21)
        Me.cboCigar1.TabIndex = 5
        '
        'cboType1
        '
        Me.cboType1.FormattingEnabled = True
        Me.cboType1.Location = New System.Drawing.Point(17, 123)
        Me.cboType1.Name = "cboType1"
        Me.cboType1.Size = New System.Drawing.Size(137, 21)
        Me.cboType1.TabIndex = 4
        '
        'cboCountry1
        '
        Me.cboCountry1.FormattingEnabled = True
        Me.cboCountry1.Location = New System.Drawing.Point(17, 96)
        Me.cboCountry1.Name = "cboCountry1"
        Me.cboCountry1.Size = New System.Drawing.Size(137, 21)
        Me.cboCountry1.TabIndex = 3
        '
        'cboLanguage1
        '
        Me.cboLanguage1.FormattingEnabled = True
        Me.cboLanguage1.Location = New System.Drawing.Point(17, 69)
        Me.cboLanguage1.Name = "cboLanguage1"
        Me.cboLanguage1.Size = New System.Drawing.Size(137, 21)
        Me.cboLanguage1.TabIndex = 2
        '
        'cboDatabase1
        '
        Me.cboDatabase1.FormattingEnabled = True
        Me.cboDatabase1.Location = New System.Drawing.Point(17, 42)
        Me.cboDatabase1.Name = "cboDatabase1"
        Me.cboDatabase1.Size = New System.Drawing.Size(328, 21)
        Me.cboDatabase1.TabIndex = 1
        '
        'txtNameTo
        '
        Me.txtNameTo.Location = New System.Drawing.Point(252, 16)
        Me.txtNameTo.Name = "txtNameTo"
        Me.txtNameTo.Size = New System.Drawing.Size(94, 20)
        Me.txtNameTo.TabIndex = 0
        Me.txtNameTo.Visible = False
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.lstBrand0)
        Me.Frame1.Controls.Add(Me.Label15)
        Me.Frame1.Controls.Add(Me.cboBrand0)
        Me.Frame1.Controls.Add(Me.lstGroup0)
        Me.Frame1.Controls.Add(Me.Label13)
        Me.Frame1.Controls.Add(Me.cboGroup0)
        Me.Frame1.Controls.Add(Me.lstType0)
        Me.Frame1.Controls.Add(Me.lstCigar0)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.cboCigar0)
        Me.Frame1.Controls.Add(Me.cboType0)
        Me.Frame1.Controls.Add(Me.cboCountry0)
        Me.Frame1.Controls.Add(Me.cboLanguage0)
        Me.Frame1.Controls.Add(Me.cboDatabase0)
        Me.Frame1.Controls.Add(Me.txtNameFrom)
        Me.Frame1.ForeColor = System.Drawing.Color.Yellow
        Me.Frame1.Location = New System.Drawing.Point(12, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(364, 241)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Transfer FROM Database:"
        '
        'lstBrand0
        '
        Me.lstBrand0.FormattingEnabled = True
        Me.lstBrand0.Location = New System.Drawing.Point(214, 176)
        Me.lstBrand0.Name = "lstBrand0"
        Me.lstBrand0.Size = New System.Drawing.Size(92, 17)
        Me.lstBrand0.TabIndex = 18
        Me.lstBrand0.Visible = False
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(14, 182)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(185, 14)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Transfer All FROM Brand:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboBrand0
        '
        Me.cboBrand0.FormattingEnabled = True
        Me.cboBrand0.Location = New System.Drawing.Point(208, 175)
        Me.cboBrand0.Name = "cboBrand0"
        Me.cboBrand0.Size = New System.Drawing.Size(137, 21)
        Me.cboBrand0.TabIndex = 16
        '
        'lstGroup0
        '
        Me.lstGroup0.FormattingEnabled = True
        Me.lstGroup0.Location = New System.Drawing.Point(214, 154)
        Me.lstGroup0.Name = "lstGroup0"
        Me.lstGroup0.Size = New System.Drawing.Size(92, 17)
        Me.lstGroup0.TabIndex = 15
        Me.lstGroup0.Visible = False
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(17, 157)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(185, 14)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Transfer All FROM Group:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGroup0
        '
        Me.cboGroup0.FormattingEnabled = True
        Me.cboGroup0.Location = New System.Drawing.Point(208, 150)
        Me.cboGroup0.Name = "cboGroup0"
        Me.cboGroup0.Size = New System.Drawing.Size(137, 21)
        Me.cboGroup0.TabIndex = 13
        '
        'lstType0
        '
        Me.lstType0.FormattingEnabled = True
        Me.lstType0.Location = New System.Drawing.Point(214, 123)
        Me.lstType0.Name = "lstType0"
        Me.lstType0.Size = New System.Drawing.Size(92, 17)
        Me.lstType0.TabIndex = 12
        Me.lstType0.Visible = False
        '
        'lstCigar0
        '
        Me.lstCigar0.FormattingEnabled = True
        Me.lstCigar0.Location = New System.Drawing.Point(214, 202)
        Me.lstCigar0.Name = "lstCigar0"
        Me.lstCigar0.Size = New System.Drawing.Size(92, 17)
        Me.lstCigar0.TabIndex = 11
        Me.lstCigar0.Visible = False
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(18, 204)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(185, 14)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Transfer FROM a SINGLE Cigar:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(17, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(185, 14)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Transfer All FROM Type:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(17, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(185, 14)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Transfer All FROM Country:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(17, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(185, 14)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Transfer All FROM Language:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(22, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 14)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "From the Datebase:"
        '
        'cboCigar0
        '
        Me.cboCigar0.FormattingEnabled = True
        Me.cboCigar0.Location = New System.Drawing.Point(209, 202)
        Me.cboCigar0.Name = "cboCigar0"
        Me.cboCigar0.Size = New System.Drawing.Size(137, 21)
        Me.cboCigar0.TabIndex = 5
        '
        'cboType0
        '
        Me.cboType0.FormattingEnabled = True
        Me.cboType0.Location = New System.Drawing.Point(208, 123)
        Me.cboType0.Name = "cboType0"
        Me.cboType0.Size = New System.Drawing.Size(137, 21)
        Me.cboType0.TabIndex = 4
        '
        'cboCountry0
        '
        Me.cboCountry0.FormattingEnabled = True
        Me.cboCountry0.Location = New System.Drawing.Point(208, 96)
        Me.cboCountry0.Name = "cboCountry0"
        Me.cboCountry0.Size = New System.Drawing.Size(137, 21)
        Me.cboCountry0.TabIndex = 3
        '
        'cboLanguage0
        '
        Me.cboLanguage0.FormattingEnabled = True
        Me.cboLanguage0.Location = New System.Drawing.Point(208, 69)
        Me.cboLanguage0.Name = "cboLanguage0"
        Me.cboLanguage0.Size = New System.Drawing.Size(137, 21)
        Me.cboLanguage0.TabIndex = 2
        '
        'cboDatabase0
        '
        Me.cboDatabase0.FormattingEnabled = True
        Me.cboDatabase0.Location = New System.Drawing.Point(17, 42)
        Me.cboDatabase0.Name = "cboDatabase0"
        Me.cboDatabase0.Size = New System.Drawing.Size(328, 21)
        Me.cboDatabase0.TabIndex = 1
        '
        'txtNameFrom
        '
        Me.txtNameFrom.Location = New System.Drawing.Point(253, 16)
        Me.txtNameFrom.Name = "txtNameFrom"
        Me.txtNameFrom.Size = New System.Drawing.Size(93, 20)
        Me.txtNameFrom.TabIndex = 0
        Me.txtNameFrom.Visible = False
        '
        'btnStart5
        '
        Me.btnStart5.Enabled = False
        Me.btnStart5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStart5.Image = CType(resources.GetObject("btnStart5.Image"), System.Drawing.Image)
        Me.btnStart5.Location = New System.Drawing.Point(381, 164)
        Me.btnStart5.Name = "btnStart5"
        Me.btnStart5.Size = New System.Drawing.Size(42, 20)
        Me.btnStart5.TabIndex = 25
        Me.btnStart5.UseVisualStyleBackColor = True
        '
        'btnStart4
        '
        Me.btnStart4.Enabled = False
        Me.btnStart4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStart4.Image = CType(resources.GetObject("btnStart4.Image"), System.Drawing.Image)
        Me.btnStart4.Location = New System.Drawing.Point(381, 215)
        Me.btnStart4.Name = "btnStart4"
        Me.btnStart4.Size = New System.Drawing.Size(41, 20)
        Me.btnStart4.TabIndex = 24
        Me.btnStart4.UseVisualStyleBackColor = True
        '
        'btnStart3
        '
        Me.btnStart3.Enabled = False
        Me.btnStart3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStart3.Image = CType(resources.GetObject("btnStart3.Image"), System.Drawing.Image)
        Me.btnStart3.Location = New System.Drawing.Point(381, 138)
        Me.btnStart3.Name = "btnStart3"
        Me.btnStart3.Size = New System.Drawing.Size(42, 20)
        Me.btnStart3.TabIndex = 23
        Me.btnStart3.UseVisualStyleBackColor = True
        '
        'btnStart2
        '
        Me.btnStart2.Enabled = False
        Me.btnStart2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStart2.Image = CType(resources.GetObject("btnStart2.Image"), System.Drawing.Image)
        Me.btnStart2.Location = New System.Drawing.Point(381, 110)
        Me.btnStart2.Name = "btnStart2"
        Me.btnStart2.Size = New System.Drawing.Size(42, 20)
        Me.btnStart2.TabIndex = 22
        Me.btnStart2.UseVisualStyleBackColor = True
        '
        'btnStart1
        '
        Me.btnStart1.Enabled = False
        Me.btnStart1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStart1.Image = CType(resources.GetObject("btnStart1.Image"), System.Drawing.Image)
        Me.btnStart1.Location = New System.Drawing.Point(382, 82)
        Me.btnStart1.Name = "btnStart1"
        Me.btnStart1.Size = New System.Drawing.Size(41, 20)
        Me.btnStart1.TabIndex = 21
        Me.btnStart1.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.ForeColor = System.Drawing.Color.Turquoise
        Me.ProgressBar1.Location = New System.Drawing.Point(429, 259)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(364, 26)
        Me.ProgressBar1.TabIndex = 28
        Me.ProgressBar1.Visible = False
        '
        'txtTransfer
        '
        Me.txtTransfer.Location = New System.Drawing.Point(264, 259)
        Me.txtTransfer.Name = "txtTransfer"
        Me.txtTransfer.Size = New System.Drawing.Size(93, 20)
        Me.txtTransfer.TabIndex = 27
        Me.txtTransfer.Text = "0"
        Me.txtTransfer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(73, 265)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(185, 14)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Cigars To Transfer:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDone
        '
        Me.lblDone.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDone.ForeColor = System.Drawing.Color.Yellow
        Me.lblDone.Location = New System.Drawing.Point(427, 259)
        Me.lblDone.Name = "lblDone"
        Me.lblDone.Size = New System.Drawing.Size(367, 25)
        Me.lblDone.TabIndex = 29
        Me.lblDone.Text = "Transfer done successfully ! "
        Me.lblDone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageTo
        '
        Me.ImageTo.Location = New System.Drawing.Point(99, 338)
        Me.ImageTo.Name = "ImageTo"
        Me.ImageTo.Size = New System.Drawing.Size(40, 28)
        Me.ImageTo.TabIndex = 31
        Me.ImageTo.TabStop = False
        Me.ImageTo.Visible = False
        '
        'ImageFrom
        '
        Me.ImageFrom.Location = New System.Drawing.Point(38, 338)
        Me.ImageFrom.Name = "ImageFrom"
        Me.ImageFrom.Size = New System.Drawing.Size(40, 28)
        Me.ImageFrom.TabIndex = 30
        Me.ImageFrom.TabStop = False
        Me.ImageFrom.Visible = False
        '
        'btnStart6
        '
        Me.btnStart6.Enabled = False
        Me.btnStart6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStart6.Image = CType(resources.GetObject("btnStart6.Image"), System.Drawing.Image)
        Me.btnStart6.Location = New System.Drawing.Point(382, 190)
        Me.btnStart6.Name = "btnStart6"
        Me.btnStart6.Size = New System.Drawing.Size(41, 20)
        Me.btnStart6.TabIndex = 32
        Me.btnStart6.UseVisualStyleBackColor = True
        '
        'frmTransferCigars
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(808, 386)
        Me.Controls.Add(Me.btnStart6)
        Me.Controls.Add(Me.ImageTo)
        Me.Controls.Add(Me.ImageFrom)
        Me.Controls.Add(Me.lblDone)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.txtTransfer)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnStart5)
        Me.Controls.Add(Me.btnStart4)
        Me.Controls.Add(Me.btnStart3)
        Me.Controls.Add(Me.btnStart2)
        Me.Controls.Add(Me.btnStart1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransferCigars"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transfer Cigars"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.ImageTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstGroup1 As System.Windows.Forms.ListBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboGroup1 As System.Windows.Forms.ComboBox
    Friend WithEvents lstType1 As System.Windows.Forms.ListBox
    Friend WithEvents lstCigar1 As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboCigar1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboType1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboLanguage1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboDatabase1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtNameTo As System.Windows.Forms.TextBox
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstGroup0 As System.Windows.Forms.ListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboGroup0 As System.Windows.Forms.ComboBox
    Friend WithEvents lstType0 As System.Windows.Forms.ListBox
    Friend WithEvents lstCigar0 As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCigar0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboType0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboLanguage0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboDatabase0 As System.Windows.Forms.ComboBox
    Friend WithEvents txtNameFrom As System.Windows.Forms.TextBox
    Friend WithEvents btnStart5 As System.Windows.Forms.Button
    Friend WithEvents btnStart4 As System.Windows.Forms.Button
    Friend WithEvents btnStart3 As System.Windows.Forms.Button
    Friend WithEvents btnStart2 As System.Windows.Forms.Button
    Friend WithEvents btnStart1 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtTransfer As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDone As System.Windows.Forms.Label
    Friend WithEvents ImageTo As System.Windows.Forms.PictureBox
    Friend WithEvents ImageFrom As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboBrand1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboBrand0 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnStart6 As System.Windows.Forms.Button
    Friend WithEvents lstBrand1 As System.Windows.Forms.ListBox
    Friend WithEvents lstBrand0 As System.Windows.Forms.ListBox
End Class
