<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportLog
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
	Public WithEvents cboUsers As System.Windows.Forms.ComboBox
	Public WithEvents cboReports As System.Windows.Forms.ComboBox
	Public WithEvents cboResults As System.Windows.Forms.ComboBox
	Public WithEvents lblUsers As System.Windows.Forms.Label
	Public WithEvents lblReports As System.Windows.Forms.Label
	Public WithEvents lblResults As System.Windows.Forms.Label
	Public WithEvents fraFilter As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Me.fraFilter = New System.Windows.Forms.GroupBox
Me.cboUsers = New System.Windows.Forms.ComboBox
Me.cboReports = New System.Windows.Forms.ComboBox
Me.cboResults = New System.Windows.Forms.ComboBox
Me.lblUsers = New System.Windows.Forms.Label
Me.lblReports = New System.Windows.Forms.Label
Me.lblResults = New System.Windows.Forms.Label
Me.mnuPop_Delete = New System.Windows.Forms.ContextMenuStrip(Me.components)
Me.mnuDeleteSelected = New System.Windows.Forms.ToolStripMenuItem
Me.mnuDeleteFiltered = New System.Windows.Forms.ToolStripMenuItem
Me.mnuDeleteAll = New System.Windows.Forms.ToolStripMenuItem
Me.grdReportLog = New System.Windows.Forms.DataGridView
Me.clmRunTime = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.clmReportName = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.clmResultText = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.clmScheduler = New System.Windows.Forms.DataGridViewCheckBoxColumn
Me.clmWinUser = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.clmResultCode = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.clmID = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.fraFilter.SuspendLayout()
Me.mnuPop_Delete.SuspendLayout()
CType(Me.grdReportLog, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'fraFilter
'
Me.fraFilter.BackColor = System.Drawing.SystemColors.Control
Me.fraFilter.Controls.Add(Me.cboUsers)
Me.fraFilter.Controls.Add(Me.cboReports)
Me.fraFilter.Controls.Add(Me.cboResults)
Me.fraFilter.Controls.Add(Me.lblUsers)
Me.fraFilter.Controls.Add(Me.lblReports)
Me.fraFilter.Controls.Add(Me.lblResults)
Me.fraFilter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraFilter.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraFilter.Location = New System.Drawing.Point(7, 7)
Me.fraFilter.Name = "fraFilter"
Me.fraFilter.Padding = New System.Windows.Forms.Padding(0)
Me.fraFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraFilter.Size = New System.Drawing.Size(609, 73)
Me.fraFilter.TabIndex = 1
Me.fraFilter.TabStop = False
Me.fraFilter.Text = "Filter Results"
'
'cboUsers
'
Me.cboUsers.BackColor = System.Drawing.SystemColors.Window
Me.cboUsers.Cursor = System.Windows.Forms.Cursors.Default
Me.cboUsers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboUsers.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboUsers.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboUsers.Location = New System.Drawing.Point(8, 40)
Me.cboUsers.Name = "cboUsers"
Me.cboUsers.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboUsers.Size = New System.Drawing.Size(197, 24)
Me.cboUsers.TabIndex = 4
'
'cboReports
'
Me.cboReports.BackColor = System.Drawing.SystemColors.Window
Me.cboReports.Cursor = System.Windows.Forms.Cursors.Default
Me.cboReports.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboReports.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboReports.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboReports.Location = New System.Drawing.Point(204, 40)
Me.cboReports.Name = "cboReports"
Me.cboReports.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboReports.Size = New System.Drawing.Size(197, 24)
Me.cboReports.TabIndex = 3
'
'cboResults
'
Me.cboResults.BackColor = System.Drawing.SystemColors.Window
Me.cboResults.Cursor = System.Windows.Forms.Cursors.Default
Me.cboResults.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboResults.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboResults.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboResults.Location = New System.Drawing.Point(404, 40)
Me.cboResults.Name = "cboResults"
Me.cboResults.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboResults.Size = New System.Drawing.Size(197, 24)
Me.cboResults.TabIndex = 2
'
'lblUsers
'
Me.lblUsers.BackColor = System.Drawing.SystemColors.Control
Me.lblUsers.Cursor = System.Windows.Forms.Cursors.Default
Me.lblUsers.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblUsers.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblUsers.Location = New System.Drawing.Point(8, 20)
Me.lblUsers.Name = "lblUsers"
Me.lblUsers.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblUsers.Size = New System.Drawing.Size(189, 21)
Me.lblUsers.TabIndex = 7
Me.lblUsers.Text = "Users"
'
'lblReports
'
Me.lblReports.BackColor = System.Drawing.SystemColors.Control
Me.lblReports.Cursor = System.Windows.Forms.Cursors.Default
Me.lblReports.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblReports.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblReports.Location = New System.Drawing.Point(204, 20)
Me.lblReports.Name = "lblReports"
Me.lblReports.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblReports.Size = New System.Drawing.Size(189, 21)
Me.lblReports.TabIndex = 6
Me.lblReports.Text = "Reports"
'
'lblResults
'
Me.lblResults.BackColor = System.Drawing.SystemColors.Control
Me.lblResults.Cursor = System.Windows.Forms.Cursors.Default
Me.lblResults.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblResults.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblResults.Location = New System.Drawing.Point(404, 20)
Me.lblResults.Name = "lblResults"
Me.lblResults.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblResults.Size = New System.Drawing.Size(189, 21)
Me.lblResults.TabIndex = 5
Me.lblResults.Text = "Results"
'
'mnuPop_Delete
'
Me.mnuPop_Delete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeleteSelected, Me.mnuDeleteFiltered, Me.mnuDeleteAll})
Me.mnuPop_Delete.Name = "mnuPop_Delete"
Me.mnuPop_Delete.Size = New System.Drawing.Size(190, 70)
'
'mnuDeleteSelected
'
Me.mnuDeleteSelected.Name = "mnuDeleteSelected"
Me.mnuDeleteSelected.Size = New System.Drawing.Size(189, 22)
Me.mnuDeleteSelected.Text = "Delete Selected"
'
'mnuDeleteFiltered
'
Me.mnuDeleteFiltered.Name = "mnuDeleteFiltered"
Me.mnuDeleteFiltered.Size = New System.Drawing.Size(189, 22)
Me.mnuDeleteFiltered.Text = "Delete Filtered Results"
'
'mnuDeleteAll
'
Me.mnuDeleteAll.Name = "mnuDeleteAll"
Me.mnuDeleteAll.Size = New System.Drawing.Size(189, 22)
Me.mnuDeleteAll.Text = "Delete All"
'
'grdReportLog
'
Me.grdReportLog.AllowUserToAddRows = False
Me.grdReportLog.AllowUserToDeleteRows = False
DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.grdReportLog.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
Me.grdReportLog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
Me.grdReportLog.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmRunTime, Me.clmReportName, Me.clmResultText, Me.clmScheduler, Me.clmWinUser, Me.clmResultCode, Me.clmID})
Me.grdReportLog.ContextMenuStrip = Me.mnuPop_Delete
Me.grdReportLog.Location = New System.Drawing.Point(7, 86)
Me.grdReportLog.Name = "grdReportLog"
Me.grdReportLog.ReadOnly = True
Me.grdReportLog.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
Me.grdReportLog.Size = New System.Drawing.Size(609, 113)
Me.grdReportLog.TabIndex = 2
'
'clmRunTime
'
Me.clmRunTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
Me.clmRunTime.DataPropertyName = "RunTime"
Me.clmRunTime.HeaderText = "RunTime"
Me.clmRunTime.Name = "clmRunTime"
Me.clmRunTime.ReadOnly = True
Me.clmRunTime.Width = 73
'
'clmReportName
'
Me.clmReportName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
Me.clmReportName.DataPropertyName = "ReportName"
Me.clmReportName.HeaderText = "ReportName"
Me.clmReportName.Name = "clmReportName"
Me.clmReportName.ReadOnly = True
Me.clmReportName.Width = 91
'
'clmResultText
'
Me.clmResultText.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
Me.clmResultText.DataPropertyName = "ResultText"
Me.clmResultText.HeaderText = "ResultText"
Me.clmResultText.Name = "clmResultText"
Me.clmResultText.ReadOnly = True
Me.clmResultText.Width = 83
'
'clmScheduler
'
Me.clmScheduler.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
Me.clmScheduler.DataPropertyName = "Scheduler"
Me.clmScheduler.HeaderText = "Scheduler"
Me.clmScheduler.Name = "clmScheduler"
Me.clmScheduler.ReadOnly = True
Me.clmScheduler.Width = 62
'
'clmWinUser
'
Me.clmWinUser.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
Me.clmWinUser.DataPropertyName = "WinUser"
Me.clmWinUser.HeaderText = "WinUser"
Me.clmWinUser.Name = "clmWinUser"
Me.clmWinUser.ReadOnly = True
Me.clmWinUser.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
Me.clmWinUser.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
Me.clmWinUser.Width = 54
'
'clmResultCode
'
Me.clmResultCode.DataPropertyName = "ResultCode"
Me.clmResultCode.HeaderText = "ResultCode"
Me.clmResultCode.Name = "clmResultCode"
Me.clmResultCode.ReadOnly = True
Me.clmResultCode.Visible = False
'
'clmID
'
Me.clmID.DataPropertyName = "ID"
Me.clmID.HeaderText = "ID"
Me.clmID.Name = "clmID"
Me.clmID.ReadOnly = True
Me.clmID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
Me.clmID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
Me.clmID.Visible = False
'
'frmReportLog
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(623, 206)
Me.Controls.Add(Me.fraFilter)
Me.Controls.Add(Me.grdReportLog)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Location = New System.Drawing.Point(4, 42)
Me.MinimumSize = New System.Drawing.Size(625, 225)
Me.Name = "frmReportLog"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Report Log"
Me.fraFilter.ResumeLayout(False)
Me.mnuPop_Delete.ResumeLayout(False)
CType(Me.grdReportLog, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
	Friend WithEvents mnuPop_Delete As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuDeleteSelected As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDeleteFiltered As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDeleteAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents grdReportLog As System.Windows.Forms.DataGridView
	Friend WithEvents clmRunTime As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmReportName As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmResultText As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmScheduler As System.Windows.Forms.DataGridViewCheckBoxColumn
	Friend WithEvents clmWinUser As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmResultCode As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmID As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region 
End Class
