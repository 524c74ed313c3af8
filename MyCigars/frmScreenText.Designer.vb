<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScreenText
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
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScreenText))
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.lstLanguage = New System.Windows.Forms.ListBox
		Me.btnUpdateRecordset = New System.Windows.Forms.Button
		Me.Grid1 = New System.Windows.Forms.DataGridView
		Me.dgvTables = New System.Windows.Forms.DataGridView
		Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgvTables, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.ForeColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(16, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(181, 21)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Screens in this program:"
		'
		'Label2
		'
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(197, 10)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(110, 21)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Language possible:"
		'
		'Label3
		'
		Me.Label3.ForeColor = System.Drawing.Color.White
		Me.Label3.Location = New System.Drawing.Point(329, 10)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(458, 21)
		Me.Label3.TabIndex = 7
		Me.Label3.Text = "Screen text:"
		'
		'lstLanguage
		'
		Me.lstLanguage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstLanguage.FormattingEnabled = True
		Me.lstLanguage.Location = New System.Drawing.Point(197, 34)
		Me.lstLanguage.Name = "lstLanguage"
		Me.lstLanguage.Size = New System.Drawing.Size(110, 236)
		Me.lstLanguage.TabIndex = 10
		'
		'btnUpdateRecordset
		'
		Me.btnUpdateRecordset.BackColor = System.Drawing.Color.Transparent
		Me.btnUpdateRecordset.BackgroundImage = CType(resources.GetObject("btnUpdateRecordset.BackgroundImage"), System.Drawing.Image)
		Me.btnUpdateRecordset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.btnUpdateRecordset.Image = CType(resources.GetObject("btnUpdateRecordset.Image"), System.Drawing.Image)
		Me.btnUpdateRecordset.Location = New System.Drawing.Point(320, 447)
		Me.btnUpdateRecordset.Name = "btnUpdateRecordset"
		Me.btnUpdateRecordset.Size = New System.Drawing.Size(532, 42)
		Me.btnUpdateRecordset.TabIndex = 19
		Me.btnUpdateRecordset.UseVisualStyleBackColor = False
		'
		'Grid1
		'
		Me.Grid1.AllowUserToAddRows = False
		Me.Grid1.AllowUserToDeleteRows = False
		Me.Grid1.AllowUserToOrderColumns = True
		Me.Grid1.BackgroundColor = System.Drawing.Color.DarkGray
		Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.Grid1.Location = New System.Drawing.Point(320, 34)
		Me.Grid1.MultiSelect = False
		Me.Grid1.Name = "Grid1"
		Me.Grid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		Me.Grid1.Size = New System.Drawing.Size(529, 407)
		Me.Grid1.TabIndex = 20
		'
		'dgvTables
		'
		Me.dgvTables.AllowUserToAddRows = False
		Me.dgvTables.AllowUserToDeleteRows = False
		Me.dgvTables.AllowUserToOrderColumns = True
		Me.dgvTables.AllowUserToResizeColumns = False
		Me.dgvTables.AllowUserToResizeRows = False
		Me.dgvTables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.dgvTables.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
		Me.dgvTables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvTables.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9})
		Me.dgvTables.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
		Me.dgvTables.Location = New System.Drawing.Point(8, 30)
		Me.dgvTables.MultiSelect = False
		Me.dgvTables.Name = "dgvTables"
		Me.dgvTables.ReadOnly = True
		Me.dgvTables.RowHeadersVisible = False
		Me.dgvTables.Size = New System.Drawing.Size(175, 461)
		Me.dgvTables.TabIndex = 22
		Me.ToolTip2.SetToolTip(Me.dgvTables, "Dbl. click to see the data!")
		'
		'Column1
		'
		Me.Column1.DataPropertyName = "TABLE_CATALOG"
		Me.Column1.HeaderText = "Column1"
		Me.Column1.Name = "Column1"
		Me.Column1.ReadOnly = True
		Me.Column1.Visible = False
		'
		'Column2
		'
		Me.Column2.DataPropertyName = "TABLE_SCHEMA"
		Me.Column2.HeaderText = "Column2"
		Me.Column2.Name = "Column2"
		Me.Column2.ReadOnly = True
		Me.Column2.Visible = False
		'
		'Column3
		'
		Me.Column3.DataPropertyName = "TABLE_NAME"
		Me.Column3.HeaderText = "Tables"
		Me.Column3.Name = "Column3"
		Me.Column3.ReadOnly = True
		'
		'Column4
		'
		Me.Column4.DataPropertyName = "TABLE_TYPE"
		Me.Column4.HeaderText = "Column4"
		Me.Column4.Name = "Column4"
		Me.Column4.ReadOnly = True
		Me.Column4.Visible = False
		'
		'Column5
		'
		Me.Column5.DataPropertyName = "TABLE_GUID"
		Me.Column5.HeaderText = "Column5"
		Me.Column5.Name = "Column5"
		Me.Column5.ReadOnly = True
		Me.Column5.Visible = False
		'
		'Column6
		'
		Me.Column6.DataPropertyName = "DESCRIPTION"
		Me.Column6.HeaderText = "Column6"
		Me.Column6.Name = "Column6"
		Me.Column6.ReadOnly = True
		Me.Column6.Visible = False
		'
		'Column7
		'
		Me.Column7.DataPropertyName = "TABLE_PROPID"
		Me.Column7.HeaderText = "Column7"
		Me.Column7.Name = "Column7"
		Me.Column7.ReadOnly = True
		Me.Column7.Visible = False
		'
		'Column8
		'
		Me.Column8.DataPropertyName = "DATE_CREATED"
		Me.Column8.HeaderText = "Column8"
		Me.Column8.Name = "Column8"
		Me.Column8.ReadOnly = True
		Me.Column8.Visible = False
		'
		'Column9
		'
		Me.Column9.DataPropertyName = "DATE_MODIFIED"
		Me.Column9.HeaderText = "Column9"
		Me.Column9.Name = "Column9"
		Me.Column9.ReadOnly = True
		Me.Column9.Visible = False
		'
		'frmScreenText
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.DimGray
		Me.ClientSize = New System.Drawing.Size(867, 498)
		Me.Controls.Add(Me.dgvTables)
		Me.Controls.Add(Me.Grid1)
		Me.Controls.Add(Me.btnUpdateRecordset)
		Me.Controls.Add(Me.lstLanguage)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmScreenText"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Screen Text Language "
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgvTables, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lstLanguage As System.Windows.Forms.ListBox
	Friend WithEvents btnUpdateRecordset As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
	Friend WithEvents dgvTables As System.Windows.Forms.DataGridView
	Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
End Class
