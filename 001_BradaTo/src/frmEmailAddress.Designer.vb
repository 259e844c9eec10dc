<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailAddress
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
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdReset As System.Windows.Forms.Button
	Public WithEvents cmdBcc As System.Windows.Forms.Button
	Public WithEvents cmdCc As System.Windows.Forms.Button
	Public WithEvents cmdTo As System.Windows.Forms.Button
	Public WithEvents txtSearchText As System.Windows.Forms.TextBox
	Public WithEvents lstBcc As System.Windows.Forms.ListBox
	Public WithEvents lstCc As System.Windows.Forms.ListBox
	Public WithEvents lstTo As System.Windows.Forms.ListBox
	Public WithEvents cboContactList As System.Windows.Forms.ComboBox
	Public WithEvents lblSearchText As System.Windows.Forms.Label
	Public WithEvents lblContactList As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdReset = New System.Windows.Forms.Button
		Me.cmdBcc = New System.Windows.Forms.Button
		Me.cmdCc = New System.Windows.Forms.Button
		Me.cmdTo = New System.Windows.Forms.Button
		Me.txtSearchText = New System.Windows.Forms.TextBox
		Me.lstBcc = New System.Windows.Forms.ListBox
		Me.lstCc = New System.Windows.Forms.ListBox
		Me.lstTo = New System.Windows.Forms.ListBox
		Me.cboContactList = New System.Windows.Forms.ComboBox
		Me.lblSearchText = New System.Windows.Forms.Label
		Me.lblContactList = New System.Windows.Forms.Label
		Me.mnuPop_Grid = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuGrdContacts_To = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuGrdContacts_Cc = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuGrdContacts_Bcc = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuGrdContacts_Delete = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPop_To = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuLstTo_Remove = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPop_Cc = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuLstCc_Remove1 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPop_Bcc = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuLstBcc_Remove1 = New System.Windows.Forms.ToolStripMenuItem
		Me.grdContacts = New System.Windows.Forms.DataGridView
		Me.clmName = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.clmID = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.mnuPop_Grid.SuspendLayout()
		Me.mnuPop_To.SuspendLayout()
		Me.mnuPop_Cc.SuspendLayout()
		Me.mnuPop_Bcc.SuspendLayout()
		CType(Me.grdContacts, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(4, 306)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 24)
		Me.cmdOK.TabIndex = 13
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(424, 306)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 24)
		Me.cmdCancel.TabIndex = 12
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'cmdReset
		'
		Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReset.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReset.Location = New System.Drawing.Point(336, 306)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReset.Size = New System.Drawing.Size(81, 24)
		Me.cmdReset.TabIndex = 11
		Me.cmdReset.Text = "&Reset"
		Me.cmdReset.UseVisualStyleBackColor = True
		'
		'cmdBcc
		'
		Me.cmdBcc.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBcc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBcc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBcc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBcc.Location = New System.Drawing.Point(248, 210)
		Me.cmdBcc.Name = "cmdBcc"
		Me.cmdBcc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBcc.Size = New System.Drawing.Size(77, 24)
		Me.cmdBcc.TabIndex = 10
		Me.cmdBcc.Text = "Bcc ->"
		Me.cmdBcc.UseVisualStyleBackColor = True
		'
		'cmdCc
		'
		Me.cmdCc.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCc.Location = New System.Drawing.Point(248, 122)
		Me.cmdCc.Name = "cmdCc"
		Me.cmdCc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCc.Size = New System.Drawing.Size(77, 24)
		Me.cmdCc.TabIndex = 9
		Me.cmdCc.Text = "Cc ->"
		Me.cmdCc.UseVisualStyleBackColor = True
		'
		'cmdTo
		'
		Me.cmdTo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTo.Location = New System.Drawing.Point(248, 34)
		Me.cmdTo.Name = "cmdTo"
		Me.cmdTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTo.Size = New System.Drawing.Size(77, 24)
		Me.cmdTo.TabIndex = 8
		Me.cmdTo.Text = "To ->"
		Me.cmdTo.UseVisualStyleBackColor = True
		'
		'txtSearchText
		'
		Me.txtSearchText.AcceptsReturn = True
		Me.txtSearchText.BackColor = System.Drawing.SystemColors.Window
		Me.txtSearchText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSearchText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSearchText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSearchText.Location = New System.Drawing.Point(92, 6)
		Me.txtSearchText.MaxLength = 0
		Me.txtSearchText.Name = "txtSearchText"
		Me.txtSearchText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSearchText.Size = New System.Drawing.Size(125, 20)
		Me.txtSearchText.TabIndex = 7
		'
		'lstBcc
		'
		Me.lstBcc.BackColor = System.Drawing.SystemColors.Window
		Me.lstBcc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstBcc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstBcc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstBcc.IntegralHeight = False
		Me.lstBcc.ItemHeight = 16
		Me.lstBcc.Location = New System.Drawing.Point(376, 210)
		Me.lstBcc.Name = "lstBcc"
		Me.lstBcc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstBcc.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstBcc.Size = New System.Drawing.Size(197, 87)
		Me.lstBcc.Sorted = True
		Me.lstBcc.TabIndex = 5
		'
		'lstCc
		'
		Me.lstCc.BackColor = System.Drawing.SystemColors.Window
		Me.lstCc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstCc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstCc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstCc.IntegralHeight = False
		Me.lstCc.ItemHeight = 16
		Me.lstCc.Location = New System.Drawing.Point(376, 122)
		Me.lstCc.Name = "lstCc"
		Me.lstCc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstCc.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstCc.Size = New System.Drawing.Size(197, 87)
		Me.lstCc.Sorted = True
		Me.lstCc.TabIndex = 4
		'
		'lstTo
		'
		Me.lstTo.BackColor = System.Drawing.SystemColors.Window
		Me.lstTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstTo.IntegralHeight = False
		Me.lstTo.ItemHeight = 16
		Me.lstTo.Location = New System.Drawing.Point(376, 34)
		Me.lstTo.Name = "lstTo"
		Me.lstTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstTo.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstTo.Size = New System.Drawing.Size(197, 87)
		Me.lstTo.Sorted = True
		Me.lstTo.TabIndex = 2
		'
		'cboContactList
		'
		Me.cboContactList.BackColor = System.Drawing.SystemColors.Window
		Me.cboContactList.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboContactList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboContactList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboContactList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboContactList.Location = New System.Drawing.Point(424, 6)
		Me.cboContactList.Name = "cboContactList"
		Me.cboContactList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboContactList.Size = New System.Drawing.Size(149, 24)
		Me.cboContactList.TabIndex = 0
		'
		'lblSearchText
		'
		Me.lblSearchText.BackColor = System.Drawing.SystemColors.Control
		Me.lblSearchText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSearchText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSearchText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSearchText.Location = New System.Drawing.Point(4, 10)
		Me.lblSearchText.Name = "lblSearchText"
		Me.lblSearchText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSearchText.Size = New System.Drawing.Size(85, 17)
		Me.lblSearchText.TabIndex = 6
		Me.lblSearchText.Text = "Search Text"
		'
		'lblContactList
		'
		Me.lblContactList.BackColor = System.Drawing.SystemColors.Control
		Me.lblContactList.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblContactList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblContactList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblContactList.Location = New System.Drawing.Point(297, 10)
		Me.lblContactList.Name = "lblContactList"
		Me.lblContactList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblContactList.Size = New System.Drawing.Size(121, 17)
		Me.lblContactList.TabIndex = 1
		Me.lblContactList.Text = "Contact List"
		Me.lblContactList.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'mnuPop_Grid
		'
		Me.mnuPop_Grid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGrdContacts_To, Me.mnuGrdContacts_Cc, Me.mnuGrdContacts_Bcc, Me.mnuGrdContacts_Delete})
		Me.mnuPop_Grid.Name = "mnuPop_Grid"
		Me.mnuPop_Grid.Size = New System.Drawing.Size(153, 92)
		'
		'mnuGrdContacts_To
		'
		Me.mnuGrdContacts_To.Name = "mnuGrdContacts_To"
		Me.mnuGrdContacts_To.Size = New System.Drawing.Size(152, 22)
		Me.mnuGrdContacts_To.Text = "To ->"
		'
		'mnuGrdContacts_Cc
		'
		Me.mnuGrdContacts_Cc.Name = "mnuGrdContacts_Cc"
		Me.mnuGrdContacts_Cc.Size = New System.Drawing.Size(152, 22)
		Me.mnuGrdContacts_Cc.Text = "Cc ->"
		'
		'mnuGrdContacts_Bcc
		'
		Me.mnuGrdContacts_Bcc.Name = "mnuGrdContacts_Bcc"
		Me.mnuGrdContacts_Bcc.Size = New System.Drawing.Size(152, 22)
		Me.mnuGrdContacts_Bcc.Text = "Bcc ->"
		'
		'mnuGrdContacts_Delete
		'
		Me.mnuGrdContacts_Delete.Name = "mnuGrdContacts_Delete"
		Me.mnuGrdContacts_Delete.Size = New System.Drawing.Size(152, 22)
		Me.mnuGrdContacts_Delete.Text = "Delete Contact"
		'
		'mnuPop_To
		'
		Me.mnuPop_To.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLstTo_Remove})
		Me.mnuPop_To.Name = "mnuPop_To"
		Me.mnuPop_To.Size = New System.Drawing.Size(118, 26)
		'
		'mnuLstTo_Remove
		'
		Me.mnuLstTo_Remove.Name = "mnuLstTo_Remove"
		Me.mnuLstTo_Remove.Size = New System.Drawing.Size(117, 22)
		Me.mnuLstTo_Remove.Text = "Remove"
		'
		'mnuPop_Cc
		'
		Me.mnuPop_Cc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLstCc_Remove1})
		Me.mnuPop_Cc.Name = "mnuPop_Cc"
		Me.mnuPop_Cc.Size = New System.Drawing.Size(118, 26)
		'
		'mnuLstCc_Remove1
		'
		Me.mnuLstCc_Remove1.Name = "mnuLstCc_Remove1"
		Me.mnuLstCc_Remove1.Size = New System.Drawing.Size(117, 22)
		Me.mnuLstCc_Remove1.Text = "Remove"
		'
		'mnuPop_Bcc
		'
		Me.mnuPop_Bcc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLstBcc_Remove1})
		Me.mnuPop_Bcc.Name = "mnuPop_Bcc"
		Me.mnuPop_Bcc.Size = New System.Drawing.Size(118, 26)
		'
		'mnuLstBcc_Remove1
		'
		Me.mnuLstBcc_Remove1.Name = "mnuLstBcc_Remove1"
		Me.mnuLstBcc_Remove1.Size = New System.Drawing.Size(117, 22)
		Me.mnuLstBcc_Remove1.Text = "Remove"
		'
		'grdContacts
		'
		Me.grdContacts.AllowUserToAddRows = False
		Me.grdContacts.AllowUserToDeleteRows = False
		DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.grdContacts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
		Me.grdContacts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdContacts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmName, Me.clmEmail, Me.clmID})
		Me.grdContacts.ContextMenuStrip = Me.mnuPop_Grid
		Me.grdContacts.Location = New System.Drawing.Point(5, 34)
		Me.grdContacts.Name = "grdContacts"
		Me.grdContacts.ReadOnly = True
		Me.grdContacts.RowHeadersVisible = False
		Me.grdContacts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdContacts.Size = New System.Drawing.Size(237, 263)
		Me.grdContacts.TabIndex = 14
		'
		'clmName
		'
		Me.clmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.clmName.HeaderText = "Name"
		Me.clmName.Name = "clmName"
		Me.clmName.ReadOnly = True
		Me.clmName.Width = 59
		'
		'clmEmail
		'
		Me.clmEmail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me.clmEmail.HeaderText = "Email"
		Me.clmEmail.Name = "clmEmail"
		Me.clmEmail.ReadOnly = True
		Me.clmEmail.Width = 56
		'
		'clmID
		'
		Me.clmID.HeaderText = "ID"
		Me.clmID.Name = "clmID"
		Me.clmID.ReadOnly = True
		Me.clmID.Visible = False
		'
		'frmEmailAddress
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(580, 360)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdReset)
		Me.Controls.Add(Me.cmdBcc)
		Me.Controls.Add(Me.grdContacts)
		Me.Controls.Add(Me.cmdCc)
		Me.Controls.Add(Me.cmdTo)
		Me.Controls.Add(Me.txtSearchText)
		Me.Controls.Add(Me.lstBcc)
		Me.Controls.Add(Me.lstCc)
		Me.Controls.Add(Me.lstTo)
		Me.Controls.Add(Me.cboContactList)
		Me.Controls.Add(Me.lblSearchText)
		Me.Controls.Add(Me.lblContactList)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(15, 55)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(585, 185)
		Me.Name = "frmEmailAddress"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Select Names"
		Me.mnuPop_Grid.ResumeLayout(False)
		Me.mnuPop_To.ResumeLayout(False)
		Me.mnuPop_Cc.ResumeLayout(False)
		Me.mnuPop_Bcc.ResumeLayout(False)
		CType(Me.grdContacts, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents mnuPop_Grid As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuGrdContacts_To As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuGrdContacts_Cc As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuGrdContacts_Bcc As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuGrdContacts_Delete As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuPop_To As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuLstTo_Remove As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuPop_Cc As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuLstCc_Remove1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuPop_Bcc As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuLstBcc_Remove1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents grdContacts As System.Windows.Forms.DataGridView
	Friend WithEvents clmName As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmEmail As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents clmID As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region 
End Class
