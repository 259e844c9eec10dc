<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContacts
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents mnuPop_Delete As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuDeleteSelected As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDeleteAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents grdContacts As System.Windows.Forms.DataGridView
	Friend WithEvents clmName As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmEmail As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmID As System.Windows.Forms.DataGridViewTextBoxColumn
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  Do not modify it
	'using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.mnuPop_Delete = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuDeleteSelected = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDeleteAll = New System.Windows.Forms.ToolStripMenuItem
		Me.grdContacts = New System.Windows.Forms.DataGridView
		Me.clmName = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmID = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.mnuPop_Delete.SuspendLayout()
		CType(Me.grdContacts, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'mnuPop_Delete
		'
		Me.mnuPop_Delete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeleteSelected, Me.mnuDeleteAll})
		Me.mnuPop_Delete.Name = "mnuPop_Delete"
		Me.mnuPop_Delete.Size = New System.Drawing.Size(155, 48)
		'
		'mnuDeleteSelected
		'
		Me.mnuDeleteSelected.Name = "mnuDeleteSelected"
		Me.mnuDeleteSelected.Size = New System.Drawing.Size(154, 22)
		Me.mnuDeleteSelected.Text = "Delete Selected"
		'
		'mnuDeleteAll
		'
		Me.mnuDeleteAll.Name = "mnuDeleteAll"
		Me.mnuDeleteAll.Size = New System.Drawing.Size(154, 22)
		Me.mnuDeleteAll.Text = "Delete All"
		'
		'grdContacts
		'
		DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.grdContacts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
		Me.grdContacts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdContacts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmName, Me.clmEmail, Me.clmID})
		Me.grdContacts.ContextMenuStrip = Me.mnuPop_Delete
		Me.grdContacts.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdContacts.Location = New System.Drawing.Point(0, 0)
		Me.grdContacts.Name = "grdContacts"
		Me.grdContacts.Size = New System.Drawing.Size(600, 455)
		Me.grdContacts.TabIndex = 1
		'
		'clmName
		'
		Me.clmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
		Me.clmName.DataPropertyName = "Name"
		DataGridViewCellStyle15.NullValue = Nothing
		Me.clmName.DefaultCellStyle = DataGridViewCellStyle15
		Me.clmName.HeaderText = "Name"
		Me.clmName.Name = "clmName"
		Me.clmName.Width = 59
		'
		'clmEmail
		'
		Me.clmEmail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
		Me.clmEmail.DataPropertyName = "Email"
		Me.clmEmail.HeaderText = "Email"
		Me.clmEmail.Name = "clmEmail"
		Me.clmEmail.Width = 56
		'
		'clmID
		'
		Me.clmID.DataPropertyName = "ID"
		Me.clmID.HeaderText = "ID"
		Me.clmID.Name = "clmID"
		Me.clmID.Visible = False
		'
		'frmContacts
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(600, 455)
		Me.Controls.Add(Me.grdContacts)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 42)
		Me.Name = "frmContacts"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "My Contacts"
		Me.mnuPop_Delete.ResumeLayout(False)
		CType(Me.grdContacts, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
