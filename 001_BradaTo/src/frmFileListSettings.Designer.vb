<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileListSettings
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
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdClearDir As System.Windows.Forms.Button
	Public WithEvents cmdAddDir As System.Windows.Forms.Button
	Public WithEvents chkFolderNameOnly As System.Windows.Forms.CheckBox
	Public WithEvents chkAdvanced As System.Windows.Forms.CheckBox
	Public WithEvents lstDirectories As System.Windows.Forms.ListBox
	Public WithEvents txtDirectories As System.Windows.Forms.TextBox
	Public WithEvents optDir As System.Windows.Forms.RadioButton
	Public WithEvents optRecent As System.Windows.Forms.RadioButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdClearDir = New System.Windows.Forms.Button
		Me.cmdAddDir = New System.Windows.Forms.Button
		Me.chkFolderNameOnly = New System.Windows.Forms.CheckBox
		Me.chkAdvanced = New System.Windows.Forms.CheckBox
		Me.lstDirectories = New System.Windows.Forms.ListBox
		Me.txtDirectories = New System.Windows.Forms.TextBox
		Me.optDir = New System.Windows.Forms.RadioButton
		Me.optRecent = New System.Windows.Forms.RadioButton
		Me.SuspendLayout()
		'
		'cmdApply
		'
		Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
		Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApply.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApply.Location = New System.Drawing.Point(600, 200)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApply.Size = New System.Drawing.Size(73, 24)
		Me.cmdApply.TabIndex = 10
		Me.cmdApply.Text = "&Apply"
		Me.cmdApply.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(520, 200)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 24)
		Me.cmdCancel.TabIndex = 9
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(440, 200)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(73, 24)
		Me.cmdOK.TabIndex = 8
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'cmdClearDir
		'
		Me.cmdClearDir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClearDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClearDir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClearDir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClearDir.Location = New System.Drawing.Point(160, 76)
		Me.cmdClearDir.Name = "cmdClearDir"
		Me.cmdClearDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClearDir.Size = New System.Drawing.Size(137, 24)
		Me.cmdClearDir.TabIndex = 7
		Me.cmdClearDir.Text = "Clear"
		Me.cmdClearDir.UseVisualStyleBackColor = True
		'
		'cmdAddDir
		'
		Me.cmdAddDir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAddDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddDir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddDir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAddDir.Location = New System.Drawing.Point(16, 76)
		Me.cmdAddDir.Name = "cmdAddDir"
		Me.cmdAddDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddDir.Size = New System.Drawing.Size(137, 24)
		Me.cmdAddDir.TabIndex = 6
		Me.cmdAddDir.Text = "Add Directory"
		Me.cmdAddDir.UseVisualStyleBackColor = True
		'
		'chkFolderNameOnly
		'
		Me.chkFolderNameOnly.AutoSize = True
		Me.chkFolderNameOnly.BackColor = System.Drawing.SystemColors.Control
		Me.chkFolderNameOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFolderNameOnly.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFolderNameOnly.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFolderNameOnly.Location = New System.Drawing.Point(308, 80)
		Me.chkFolderNameOnly.Name = "chkFolderNameOnly"
		Me.chkFolderNameOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFolderNameOnly.Size = New System.Drawing.Size(169, 20)
		Me.chkFolderNameOnly.TabIndex = 5
		Me.chkFolderNameOnly.Text = "Display folder name only"
		Me.chkFolderNameOnly.UseVisualStyleBackColor = False
		'
		'chkAdvanced
		'
		Me.chkAdvanced.AutoSize = True
		Me.chkAdvanced.BackColor = System.Drawing.SystemColors.Control
		Me.chkAdvanced.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAdvanced.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAdvanced.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAdvanced.Location = New System.Drawing.Point(16, 200)
		Me.chkAdvanced.Name = "chkAdvanced"
		Me.chkAdvanced.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAdvanced.Size = New System.Drawing.Size(94, 20)
		Me.chkAdvanced.TabIndex = 4
		Me.chkAdvanced.Text = "Manual edit"
		Me.chkAdvanced.UseVisualStyleBackColor = False
		'
		'lstDirectories
		'
		Me.lstDirectories.BackColor = System.Drawing.SystemColors.Window
		Me.lstDirectories.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstDirectories.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstDirectories.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstDirectories.IntegralHeight = False
		Me.lstDirectories.ItemHeight = 16
		Me.lstDirectories.Location = New System.Drawing.Point(36, 132)
		Me.lstDirectories.Name = "lstDirectories"
		Me.lstDirectories.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstDirectories.Size = New System.Drawing.Size(361, 39)
		Me.lstDirectories.TabIndex = 3
		'
		'txtDirectories
		'
		Me.txtDirectories.AcceptsReturn = True
		Me.txtDirectories.BackColor = System.Drawing.SystemColors.Window
		Me.txtDirectories.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDirectories.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDirectories.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDirectories.Location = New System.Drawing.Point(16, 108)
		Me.txtDirectories.MaxLength = 0
		Me.txtDirectories.Multiline = True
		Me.txtDirectories.Name = "txtDirectories"
		Me.txtDirectories.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDirectories.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtDirectories.Size = New System.Drawing.Size(657, 81)
		Me.txtDirectories.TabIndex = 2
		'
		'optDir
		'
		Me.optDir.AutoSize = True
		Me.optDir.BackColor = System.Drawing.SystemColors.Control
		Me.optDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optDir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDir.Location = New System.Drawing.Point(16, 44)
		Me.optDir.Name = "optDir"
		Me.optDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDir.Size = New System.Drawing.Size(263, 20)
		Me.optDir.TabIndex = 1
		Me.optDir.TabStop = True
		Me.optDir.Text = "List reports found in the directories below"
		Me.optDir.UseVisualStyleBackColor = False
		'
		'optRecent
		'
		Me.optRecent.AutoSize = True
		Me.optRecent.BackColor = System.Drawing.SystemColors.Control
		Me.optRecent.Cursor = System.Windows.Forms.Cursors.Default
		Me.optRecent.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optRecent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRecent.Location = New System.Drawing.Point(16, 20)
		Me.optRecent.Name = "optRecent"
		Me.optRecent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optRecent.Size = New System.Drawing.Size(153, 20)
		Me.optRecent.TabIndex = 0
		Me.optRecent.TabStop = True
		Me.optRecent.Text = "Do not use directories"
		Me.optRecent.UseVisualStyleBackColor = False
		'
		'frmFileListSettings
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(689, 244)
		Me.Controls.Add(Me.cmdApply)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdClearDir)
		Me.Controls.Add(Me.cmdAddDir)
		Me.Controls.Add(Me.chkFolderNameOnly)
		Me.Controls.Add(Me.chkAdvanced)
		Me.Controls.Add(Me.lstDirectories)
		Me.Controls.Add(Me.txtDirectories)
		Me.Controls.Add(Me.optDir)
		Me.Controls.Add(Me.optRecent)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFileListSettings"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Directories"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
