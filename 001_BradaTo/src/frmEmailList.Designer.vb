<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailList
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
	Public WithEvents cmdAddEmail As System.Windows.Forms.Button
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdNew As System.Windows.Forms.Button
	Public WithEvents txtAddEmail As System.Windows.Forms.TextBox
	Public WithEvents lstEmails As System.Windows.Forms.ListBox
	Public WithEvents txtFileName As System.Windows.Forms.TextBox
	Public WithEvents optFile As System.Windows.Forms.RadioButton
	Public WithEvents optDatabase As System.Windows.Forms.RadioButton
	Public WithEvents lstEmailList As System.Windows.Forms.ListBox
	Public cdlListFileOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblNotes As System.Windows.Forms.Label
	Public WithEvents lblEmailList As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdAddEmail = New System.Windows.Forms.Button
		Me.cmdBrowse = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdNew = New System.Windows.Forms.Button
		Me.txtAddEmail = New System.Windows.Forms.TextBox
		Me.lstEmails = New System.Windows.Forms.ListBox
		Me.txtFileName = New System.Windows.Forms.TextBox
		Me.optFile = New System.Windows.Forms.RadioButton
		Me.optDatabase = New System.Windows.Forms.RadioButton
		Me.lstEmailList = New System.Windows.Forms.ListBox
		Me.cdlListFileOpen = New System.Windows.Forms.OpenFileDialog
		Me.lblNotes = New System.Windows.Forms.Label
		Me.lblEmailList = New System.Windows.Forms.Label
		Me.cmdEdit = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.cmdAddEmail.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAddEmail.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAddEmail.Location = New System.Drawing.Point(397, 222)
		Me.cmdAddEmail.Name = "cmdAddEmail"
		Me.cmdAddEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddEmail.Size = New System.Drawing.Size(77, 24)
		Me.cmdAddEmail.TabIndex = 14
		Me.cmdAddEmail.Text = "&Add"
		Me.cmdAddEmail.UseVisualStyleBackColor = True
		Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowse.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBrowse.Location = New System.Drawing.Point(204, 72)
		Me.cmdBrowse.Name = "cmdBrowse"
		Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowse.Size = New System.Drawing.Size(77, 24)
		Me.cmdBrowse.TabIndex = 13
		Me.cmdBrowse.Text = "&Browse"
		Me.cmdBrowse.UseVisualStyleBackColor = True
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(252, 16)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(77, 24)
		Me.cmdCancel.TabIndex = 12
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Location = New System.Drawing.Point(172, 16)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.Size = New System.Drawing.Size(77, 24)
		Me.cmdSave.TabIndex = 11
		Me.cmdSave.Text = "&Save"
		Me.cmdSave.UseVisualStyleBackColor = True
		Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNew.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNew.Location = New System.Drawing.Point(12, 16)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNew.Size = New System.Drawing.Size(77, 24)
		Me.cmdNew.TabIndex = 9
		Me.cmdNew.Text = "&New"
		Me.cmdNew.UseVisualStyleBackColor = True
		Me.txtAddEmail.AcceptsReturn = True
		Me.txtAddEmail.BackColor = System.Drawing.SystemColors.Window
		Me.txtAddEmail.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAddEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAddEmail.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAddEmail.Location = New System.Drawing.Point(204, 224)
		Me.txtAddEmail.MaxLength = 0
		Me.txtAddEmail.Name = "txtAddEmail"
		Me.txtAddEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAddEmail.Size = New System.Drawing.Size(189, 22)
		Me.txtAddEmail.TabIndex = 5
		Me.lstEmails.BackColor = System.Drawing.SystemColors.Window
		Me.lstEmails.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstEmails.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstEmails.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstEmails.IntegralHeight = False
		Me.lstEmails.ItemHeight = 16
		Me.lstEmails.Location = New System.Drawing.Point(204, 256)
		Me.lstEmails.Name = "lstEmails"
		Me.lstEmails.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstEmails.Size = New System.Drawing.Size(269, 70)
		Me.lstEmails.TabIndex = 6
		Me.txtFileName.AcceptsReturn = True
		Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
		Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileName.Location = New System.Drawing.Point(205, 102)
		Me.txtFileName.MaxLength = 0
		Me.txtFileName.Name = "txtFileName"
		Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileName.Size = New System.Drawing.Size(269, 22)
		Me.txtFileName.TabIndex = 4
		Me.optFile.BackColor = System.Drawing.SystemColors.Control
		Me.optFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.optFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optFile.Location = New System.Drawing.Point(340, 44)
		Me.optFile.Name = "optFile"
		Me.optFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optFile.Size = New System.Drawing.Size(133, 24)
		Me.optFile.TabIndex = 3
		Me.optFile.TabStop = True
		Me.optFile.Text = "File"
		Me.optFile.UseVisualStyleBackColor = False
		Me.optDatabase.BackColor = System.Drawing.SystemColors.Control
		Me.optDatabase.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDatabase.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optDatabase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDatabase.Location = New System.Drawing.Point(203, 44)
		Me.optDatabase.Name = "optDatabase"
		Me.optDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDatabase.Size = New System.Drawing.Size(133, 24)
		Me.optDatabase.TabIndex = 2
		Me.optDatabase.TabStop = True
		Me.optDatabase.Text = "Database"
		Me.optDatabase.UseVisualStyleBackColor = False
		Me.lstEmailList.BackColor = System.Drawing.SystemColors.Window
		Me.lstEmailList.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstEmailList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstEmailList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstEmailList.IntegralHeight = False
		Me.lstEmailList.ItemHeight = 16
		Me.lstEmailList.Location = New System.Drawing.Point(12, 72)
		Me.lstEmailList.Name = "lstEmailList"
		Me.lstEmailList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstEmailList.Size = New System.Drawing.Size(185, 259)
		Me.lstEmailList.TabIndex = 1
		Me.lblNotes.BackColor = System.Drawing.SystemColors.Control
		Me.lblNotes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNotes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNotes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNotes.Location = New System.Drawing.Point(204, 134)
		Me.lblNotes.Name = "lblNotes"
		Me.lblNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNotes.Size = New System.Drawing.Size(269, 119)
		Me.lblNotes.TabIndex = 8
		Me.lblNotes.Text = "Notes"
		Me.lblEmailList.BackColor = System.Drawing.SystemColors.Control
		Me.lblEmailList.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEmailList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEmailList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEmailList.Location = New System.Drawing.Point(12, 48)
		Me.lblEmailList.Name = "lblEmailList"
		Me.lblEmailList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEmailList.Size = New System.Drawing.Size(185, 21)
		Me.lblEmailList.TabIndex = 0
		Me.lblEmailList.Text = "List Name"
		Me.cmdEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEdit.DialogResult = System.Windows.Forms.DialogResult.None
		Me.cmdEdit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEdit.Location = New System.Drawing.Point(92, 16)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEdit.Size = New System.Drawing.Size(77, 24)
		Me.cmdEdit.TabIndex = 15
		Me.cmdEdit.Text = "&Edit"
		Me.cmdEdit.UseVisualStyleBackColor = True
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(486, 342)
		Me.Controls.Add(Me.cmdEdit)
		Me.Controls.Add(Me.cmdAddEmail)
		Me.Controls.Add(Me.cmdBrowse)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdNew)
		Me.Controls.Add(Me.txtAddEmail)
		Me.Controls.Add(Me.lstEmails)
		Me.Controls.Add(Me.txtFileName)
		Me.Controls.Add(Me.optFile)
		Me.Controls.Add(Me.optDatabase)
		Me.Controls.Add(Me.lstEmailList)
		Me.Controls.Add(Me.lblNotes)
		Me.Controls.Add(Me.lblEmailList)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 30)
		Me.MinimumSize = New System.Drawing.Size(500, 375)
		Me.Name = "frmEmailList"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Email Lists"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents cmdEdit As System.Windows.Forms.Button
#End Region 
End Class
