<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServerInfo
	Inherits System.Windows.Forms.Form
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.mnuPop_Delete = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuDelete_Selected = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDelete_All = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuDelete_ChangePasswords = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuShowPass = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuHidePass = New System.Windows.Forms.ToolStripMenuItem
		Me.grdServerInfo = New System.Windows.Forms.DataGridView
		Me.clmServerName = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmDatabaseName = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmUserID = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmUserPass = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmTableName = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmSchedID = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmTempPass = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmID = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.mnuPop_Delete.SuspendLayout()
		CType(Me.grdServerInfo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'mnuPop_Delete
		'
		Me.mnuPop_Delete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDelete_Selected, Me.mnuDelete_All, Me.ToolStripSeparator1, Me.mnuDelete_ChangePasswords, Me.mnuShowPass, Me.mnuHidePass})
		Me.mnuPop_Delete.Name = "mnuPop_Delete"
		Me.mnuPop_Delete.Size = New System.Drawing.Size(174, 120)
		'
		'mnuDelete_Selected
		'
		Me.mnuDelete_Selected.Name = "mnuDelete_Selected"
		Me.mnuDelete_Selected.Size = New System.Drawing.Size(173, 22)
		Me.mnuDelete_Selected.Text = "Delete Selected"
		'
		'mnuDelete_All
		'
		Me.mnuDelete_All.Name = "mnuDelete_All"
		Me.mnuDelete_All.Size = New System.Drawing.Size(173, 22)
		Me.mnuDelete_All.Text = "Delete All"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(170, 6)
		'
		'mnuDelete_ChangePasswords
		'
		Me.mnuDelete_ChangePasswords.Name = "mnuDelete_ChangePasswords"
		Me.mnuDelete_ChangePasswords.Size = New System.Drawing.Size(173, 22)
		Me.mnuDelete_ChangePasswords.Text = "Change Passwords"
		'
		'mnuShowPass
		'
		Me.mnuShowPass.Name = "mnuShowPass"
		Me.mnuShowPass.Size = New System.Drawing.Size(173, 22)
		Me.mnuShowPass.Text = "Show Passwords"
		'
		'mnuHidePass
		'
		Me.mnuHidePass.Name = "mnuHidePass"
		Me.mnuHidePass.Size = New System.Drawing.Size(173, 22)
		Me.mnuHidePass.Text = "Hide Passwords"
		'
		'grdServerInfo
		'
		DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.grdServerInfo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
		Me.grdServerInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdServerInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmServerName, Me.clmDatabaseName, Me.clmUserID, Me.clmUserPass, Me.clmTableName, Me.clmSchedID, Me.clmTempPass, Me.clmID})
		Me.grdServerInfo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
		Me.grdServerInfo.ContextMenuStrip = Me.mnuPop_Delete
		Me.grdServerInfo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grdServerInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdServerInfo.Name = "grdServerInfo"
		Me.grdServerInfo.Size = New System.Drawing.Size(690, 143)
		Me.grdServerInfo.TabIndex = 1
		'
		'clmServerName
		'
		Me.clmServerName.DataPropertyName = "ServerName"
		Me.clmServerName.HeaderText = "ServerName"
		Me.clmServerName.Name = "clmServerName"
		Me.clmServerName.Width = 92
		'
		'clmDatabaseName
		'
		Me.clmDatabaseName.DataPropertyName = "DatabaseName"
		Me.clmDatabaseName.HeaderText = "DatabaseName"
		Me.clmDatabaseName.Name = "clmDatabaseName"
		Me.clmDatabaseName.Width = 105
		'
		'clmUserID
		'
		Me.clmUserID.DataPropertyName = "UserID"
		Me.clmUserID.HeaderText = "UserID"
		Me.clmUserID.Name = "clmUserID"
		Me.clmUserID.Width = 64
		'
		'clmUserPass
		'
		Me.clmUserPass.HeaderText = "UserPass"
		Me.clmUserPass.Name = "clmUserPass"
		Me.clmUserPass.Width = 79
		'
		'clmTableName
		'
		Me.clmTableName.DataPropertyName = "TableName"
		Me.clmTableName.HeaderText = "TableName"
		Me.clmTableName.Name = "clmTableName"
		Me.clmTableName.Width = 85
		'
		'clmSchedID
		'
		Me.clmSchedID.DataPropertyName = "SchedID"
		Me.clmSchedID.HeaderText = "SchedID"
		Me.clmSchedID.Name = "clmSchedID"
		Me.clmSchedID.Width = 72
		'
		'clmTempPass
		'
		Me.clmTempPass.DataPropertyName = "UserPass"
		Me.clmTempPass.HeaderText = "TempPass"
		Me.clmTempPass.Name = "clmTempPass"
		Me.clmTempPass.Width = 82
		'
		'clmID
		'
		Me.clmID.DataPropertyName = "ID"
		Me.clmID.HeaderText = "ID"
		Me.clmID.Name = "clmID"
		Me.clmID.Width = 41
		'
		'frmServerInfo
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(690, 143)
		Me.Controls.Add(Me.grdServerInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(15, 55)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmServerInfo"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Server Information "
		Me.mnuPop_Delete.ResumeLayout(False)
		CType(Me.grdServerInfo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents mnuPop_Delete As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuDelete_Selected As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDelete_All As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuDelete_ChangePasswords As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents grdServerInfo As System.Windows.Forms.DataGridView
	Friend WithEvents mnuShowPass As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuHidePass As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents clmServerName As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmDatabaseName As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmUserID As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmUserPass As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmTableName As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmSchedID As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmTempPass As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmID As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
