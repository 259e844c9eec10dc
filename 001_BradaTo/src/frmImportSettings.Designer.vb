<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportSettings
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents chkDeleteConacts As System.Windows.Forms.CheckBox
	Public WithEvents chkHasHeader As System.Windows.Forms.CheckBox
	Public WithEvents cboEmailField As System.Windows.Forms.ComboBox
	Public WithEvents cboNameField As System.Windows.Forms.ComboBox
	Public WithEvents lblLabel4 As System.Windows.Forms.Label
	Public WithEvents lblLabel3 As System.Windows.Forms.Label
	Public WithEvents lblLabel2 As System.Windows.Forms.Label
	Public WithEvents lblLabel1 As System.Windows.Forms.Label
	Public WithEvents lblEmail As System.Windows.Forms.Label
	Public WithEvents lblName As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.chkDeleteConacts = New System.Windows.Forms.CheckBox
		Me.chkHasHeader = New System.Windows.Forms.CheckBox
		Me.cboEmailField = New System.Windows.Forms.ComboBox
		Me.cboNameField = New System.Windows.Forms.ComboBox
		Me.lblLabel4 = New System.Windows.Forms.Label
		Me.lblLabel3 = New System.Windows.Forms.Label
		Me.lblLabel2 = New System.Windows.Forms.Label
		Me.lblLabel1 = New System.Windows.Forms.Label
		Me.lblEmail = New System.Windows.Forms.Label
		Me.lblName = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(272, 264)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 24)
		Me.cmdCancel.TabIndex = 11
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(20, 264)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(73, 24)
		Me.cmdOK.TabIndex = 10
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'chkDeleteConacts
		'
		Me.chkDeleteConacts.AutoSize = True
		Me.chkDeleteConacts.BackColor = System.Drawing.SystemColors.Control
		Me.chkDeleteConacts.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDeleteConacts.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDeleteConacts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDeleteConacts.Location = New System.Drawing.Point(20, 236)
		Me.chkDeleteConacts.Name = "chkDeleteConacts"
		Me.chkDeleteConacts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDeleteConacts.Size = New System.Drawing.Size(258, 20)
		Me.chkDeleteConacts.TabIndex = 5
		Me.chkDeleteConacts.Text = "Delete existing BradaTo contacts first"
		Me.chkDeleteConacts.UseVisualStyleBackColor = False
		'
		'chkHasHeader
		'
		Me.chkHasHeader.AutoSize = True
		Me.chkHasHeader.BackColor = System.Drawing.SystemColors.Control
		Me.chkHasHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHasHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkHasHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHasHeader.Location = New System.Drawing.Point(20, 212)
		Me.chkHasHeader.Name = "chkHasHeader"
		Me.chkHasHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHasHeader.Size = New System.Drawing.Size(205, 20)
		Me.chkHasHeader.TabIndex = 4
		Me.chkHasHeader.Text = "This CSV file has a header row"
		Me.chkHasHeader.UseVisualStyleBackColor = False
		'
		'cboEmailField
		'
		Me.cboEmailField.BackColor = System.Drawing.SystemColors.Window
		Me.cboEmailField.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboEmailField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboEmailField.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboEmailField.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboEmailField.Location = New System.Drawing.Point(20, 172)
		Me.cboEmailField.Name = "cboEmailField"
		Me.cboEmailField.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboEmailField.Size = New System.Drawing.Size(325, 24)
		Me.cboEmailField.TabIndex = 1
		'
		'cboNameField
		'
		Me.cboNameField.BackColor = System.Drawing.SystemColors.Window
		Me.cboNameField.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboNameField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboNameField.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboNameField.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboNameField.Location = New System.Drawing.Point(20, 112)
		Me.cboNameField.Name = "cboNameField"
		Me.cboNameField.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboNameField.Size = New System.Drawing.Size(325, 24)
		Me.cboNameField.TabIndex = 0
		'
		'lblLabel4
		'
		Me.lblLabel4.BackColor = System.Drawing.SystemColors.Control
		Me.lblLabel4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLabel4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLabel4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLabel4.Location = New System.Drawing.Point(20, 60)
		Me.lblLabel4.Name = "lblLabel4"
		Me.lblLabel4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLabel4.Size = New System.Drawing.Size(321, 17)
		Me.lblLabel4.TabIndex = 9
		Me.lblLabel4.Text = "will be updated.  No duplicates are created."
		'
		'lblLabel3
		'
		Me.lblLabel3.BackColor = System.Drawing.SystemColors.Control
		Me.lblLabel3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLabel3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLabel3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLabel3.Location = New System.Drawing.Point(20, 44)
		Me.lblLabel3.Name = "lblLabel3"
		Me.lblLabel3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLabel3.Size = New System.Drawing.Size(321, 17)
		Me.lblLabel3.TabIndex = 8
		Me.lblLabel3.Text = "If BradaTo finds a matching email, the name "
		'
		'lblLabel2
		'
		Me.lblLabel2.BackColor = System.Drawing.SystemColors.Control
		Me.lblLabel2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLabel2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLabel2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLabel2.Location = New System.Drawing.Point(20, 24)
		Me.lblLabel2.Name = "lblLabel2"
		Me.lblLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLabel2.Size = New System.Drawing.Size(321, 17)
		Me.lblLabel2.TabIndex = 7
		Me.lblLabel2.Text = "contact name and email fields below."
		'
		'lblLabel1
		'
		Me.lblLabel1.BackColor = System.Drawing.SystemColors.Control
		Me.lblLabel1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLabel1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLabel1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLabel1.Location = New System.Drawing.Point(20, 8)
		Me.lblLabel1.Name = "lblLabel1"
		Me.lblLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLabel1.Size = New System.Drawing.Size(321, 17)
		Me.lblLabel1.TabIndex = 6
		Me.lblLabel1.Text = "Please match the fields in your CSV file to the"
		'
		'lblEmail
		'
		Me.lblEmail.AutoSize = True
		Me.lblEmail.BackColor = System.Drawing.SystemColors.Control
		Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEmail.Location = New System.Drawing.Point(20, 152)
		Me.lblEmail.Name = "lblEmail"
		Me.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEmail.Size = New System.Drawing.Size(228, 16)
		Me.lblEmail.TabIndex = 3
		Me.lblEmail.Text = "Select the field with the email address"
		'
		'lblName
		'
		Me.lblName.AutoSize = True
		Me.lblName.BackColor = System.Drawing.SystemColors.Control
		Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblName.Location = New System.Drawing.Point(20, 92)
		Me.lblName.Name = "lblName"
		Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblName.Size = New System.Drawing.Size(226, 16)
		Me.lblName.TabIndex = 2
		Me.lblName.Text = "Select the field with the contact name"
		'
		'frmImportSettings
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(366, 308)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.chkDeleteConacts)
		Me.Controls.Add(Me.chkHasHeader)
		Me.Controls.Add(Me.cboEmailField)
		Me.Controls.Add(Me.cboNameField)
		Me.Controls.Add(Me.lblLabel4)
		Me.Controls.Add(Me.lblLabel3)
		Me.Controls.Add(Me.lblLabel2)
		Me.Controls.Add(Me.lblLabel1)
		Me.Controls.Add(Me.lblEmail)
		Me.Controls.Add(Me.lblName)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmImportSettings"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Import Settings"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
