<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParameterScanner
#Region "Windows Form Designer generated code "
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
	'UPGRADE_WARNING: Event cmdCancel.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	'UPGRADE_WARNING: Event cmdOK.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public WithEvents cmdOK As System.Windows.Forms.Button
	'UPGRADE_WARNING: Event lstScanner.KeyUp may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Public WithEvents lstScanner As System.Windows.Forms.ListBox
	'UPGRADE_WARNING: Event txtScanner.Enter may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	'UPGRADE_WARNING: Event txtScanner.KeyUp may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	'UPGRADE_WARNING: Event txtScanner.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	'UPGRADE_WARNING: Event txtScanner.Leave may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public WithEvents txtScanner As System.Windows.Forms.TextBox
	Public WithEvents lblParamPrompt As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.lstScanner = New System.Windows.Forms.ListBox
		Me.txtScanner = New System.Windows.Forms.TextBox
		Me.lblParamPrompt = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(235, 220)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(73, 24)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(32, 220)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(73, 24)
		Me.cmdOK.TabIndex = 3
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		Me.lstScanner.BackColor = System.Drawing.SystemColors.Window
		Me.lstScanner.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstScanner.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstScanner.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstScanner.ItemHeight = 16
		Me.lstScanner.Location = New System.Drawing.Point(32, 80)
		Me.lstScanner.Name = "lstScanner"
		Me.lstScanner.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstScanner.Size = New System.Drawing.Size(276, 132)
		Me.lstScanner.TabIndex = 1
		Me.txtScanner.AcceptsReturn = True
		Me.txtScanner.BackColor = System.Drawing.SystemColors.Window
		Me.txtScanner.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtScanner.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtScanner.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtScanner.Location = New System.Drawing.Point(32, 48)
		Me.txtScanner.MaxLength = 0
		Me.txtScanner.Name = "txtScanner"
		Me.txtScanner.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtScanner.Size = New System.Drawing.Size(276, 22)
		Me.txtScanner.TabIndex = 0
		Me.lblParamPrompt.AutoSize = True
		Me.lblParamPrompt.BackColor = System.Drawing.SystemColors.Control
		Me.lblParamPrompt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblParamPrompt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblParamPrompt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblParamPrompt.Location = New System.Drawing.Point(32, 28)
		Me.lblParamPrompt.Name = "lblParamPrompt"
		Me.lblParamPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblParamPrompt.Size = New System.Drawing.Size(141, 16)
		Me.lblParamPrompt.TabIndex = 2
		Me.lblParamPrompt.Text = "Enter parameter values"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(346, 271)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(lstScanner)
		Me.Controls.Add(txtScanner)
		Me.Controls.Add(lblParamPrompt)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(184, 248)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmParameterScanner"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Bar Code Scanner"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
