<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegister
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtCode4 As System.Windows.Forms.TextBox
	Public WithEvents txtCode3 As System.Windows.Forms.TextBox
	Public WithEvents txtCode2 As System.Windows.Forms.TextBox
	Public WithEvents txtCode1 As System.Windows.Forms.TextBox
	Public WithEvents lblCapt2 As System.Windows.Forms.Label
	Public WithEvents lblCapt1 As System.Windows.Forms.Label
	Public WithEvents lblBuyNow As System.Windows.Forms.Label
	Public WithEvents lblSerialNum As System.Windows.Forms.Label
	Public WithEvents _lblDash_2 As System.Windows.Forms.Label
	Public WithEvents _lblDash_1 As System.Windows.Forms.Label
	Public WithEvents _lblDash_0 As System.Windows.Forms.Label
	Public WithEvents lblRegCode As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtCode4 = New System.Windows.Forms.TextBox
		Me.txtCode3 = New System.Windows.Forms.TextBox
		Me.txtCode2 = New System.Windows.Forms.TextBox
		Me.txtCode1 = New System.Windows.Forms.TextBox
		Me.lblCapt2 = New System.Windows.Forms.Label
		Me.lblCapt1 = New System.Windows.Forms.Label
		Me.lblBuyNow = New System.Windows.Forms.Label
		Me.lblSerialNum = New System.Windows.Forms.Label
		Me._lblDash_2 = New System.Windows.Forms.Label
		Me._lblDash_1 = New System.Windows.Forms.Label
		Me._lblDash_0 = New System.Windows.Forms.Label
		Me.lblRegCode = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(236, 204)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(65, 24)
		Me.cmdCancel.TabIndex = 13
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Enabled = False
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(168, 204)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(65, 24)
		Me.cmdOK.TabIndex = 12
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		Me.txtCode4.AcceptsReturn = True
		Me.txtCode4.BackColor = System.Drawing.SystemColors.Window
		Me.txtCode4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCode4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCode4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCode4.Location = New System.Drawing.Point(216, 164)
		Me.txtCode4.MaxLength = 4
		Me.txtCode4.Name = "txtCode4"
		Me.txtCode4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCode4.Size = New System.Drawing.Size(37, 22)
		Me.txtCode4.TabIndex = 3
		Me.txtCode3.AcceptsReturn = True
		Me.txtCode3.BackColor = System.Drawing.SystemColors.Window
		Me.txtCode3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCode3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCode3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCode3.Location = New System.Drawing.Point(168, 164)
		Me.txtCode3.MaxLength = 4
		Me.txtCode3.Name = "txtCode3"
		Me.txtCode3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCode3.Size = New System.Drawing.Size(37, 22)
		Me.txtCode3.TabIndex = 2
		Me.txtCode2.AcceptsReturn = True
		Me.txtCode2.BackColor = System.Drawing.SystemColors.Window
		Me.txtCode2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCode2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCode2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCode2.Location = New System.Drawing.Point(120, 164)
		Me.txtCode2.MaxLength = 4
		Me.txtCode2.Name = "txtCode2"
		Me.txtCode2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCode2.Size = New System.Drawing.Size(37, 22)
		Me.txtCode2.TabIndex = 1
		Me.txtCode1.AcceptsReturn = True
		Me.txtCode1.BackColor = System.Drawing.SystemColors.Window
		Me.txtCode1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCode1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCode1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCode1.Location = New System.Drawing.Point(72, 164)
		Me.txtCode1.MaxLength = 4
		Me.txtCode1.Name = "txtCode1"
		Me.txtCode1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCode1.Size = New System.Drawing.Size(37, 22)
		Me.txtCode1.TabIndex = 0
		Me.lblCapt2.BackColor = System.Drawing.SystemColors.Control
		Me.lblCapt2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCapt2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCapt2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCapt2.Location = New System.Drawing.Point(36, 64)
		Me.lblCapt2.Name = "lblCapt2"
		Me.lblCapt2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCapt2.Size = New System.Drawing.Size(277, 57)
		Me.lblCapt2.TabIndex = 11
		Me.lblCapt2.Text = "If you do not have a registration code, click 'Buy Now' to purchase a copy of Eas" & _
			"y View."
		Me.lblCapt1.BackColor = System.Drawing.SystemColors.Control
		Me.lblCapt1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCapt1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCapt1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCapt1.Location = New System.Drawing.Point(36, 32)
		Me.lblCapt1.Name = "lblCapt1"
		Me.lblCapt1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCapt1.Size = New System.Drawing.Size(277, 21)
		Me.lblCapt1.TabIndex = 10
		Me.lblCapt1.Text = "Please enter your registration code below."
		Me.lblBuyNow.BackColor = System.Drawing.SystemColors.Control
		Me.lblBuyNow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBuyNow.ForeColor = System.Drawing.Color.Blue
		Me.lblBuyNow.Location = New System.Drawing.Point(32, 207)
		Me.lblBuyNow.Name = "lblBuyNow"
		Me.lblBuyNow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBuyNow.Size = New System.Drawing.Size(125, 17)
		Me.lblBuyNow.TabIndex = 9
		Me.lblBuyNow.Text = "Buy Now"
		Me.lblSerialNum.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialNum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialNum.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSerialNum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSerialNum.Location = New System.Drawing.Point(56, 132)
		Me.lblSerialNum.Name = "lblSerialNum"
		Me.lblSerialNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialNum.Size = New System.Drawing.Size(229, 24)
		Me.lblSerialNum.TabIndex = 7
		Me._lblDash_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblDash_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDash_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDash_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblDash_2.Location = New System.Drawing.Point(208, 168)
		Me._lblDash_2.Name = "_lblDash_2"
		Me._lblDash_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDash_2.Size = New System.Drawing.Size(5, 21)
		Me._lblDash_2.TabIndex = 6
		Me._lblDash_2.Text = "-"
		Me._lblDash_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblDash_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDash_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDash_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblDash_1.Location = New System.Drawing.Point(160, 168)
		Me._lblDash_1.Name = "_lblDash_1"
		Me._lblDash_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDash_1.Size = New System.Drawing.Size(5, 21)
		Me._lblDash_1.TabIndex = 5
		Me._lblDash_1.Text = "-"
		Me._lblDash_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblDash_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblDash_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblDash_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblDash_0.Location = New System.Drawing.Point(112, 168)
		Me._lblDash_0.Name = "_lblDash_0"
		Me._lblDash_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblDash_0.Size = New System.Drawing.Size(5, 21)
		Me._lblDash_0.TabIndex = 4
		Me._lblDash_0.Text = "-"
		Me.lblRegCode.BackColor = System.Drawing.SystemColors.Control
		Me.lblRegCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRegCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRegCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRegCode.Location = New System.Drawing.Point(56, 132)
		Me.lblRegCode.Name = "lblRegCode"
		Me.lblRegCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRegCode.Size = New System.Drawing.Size(249, 24)
		Me.lblRegCode.TabIndex = 8
		Me.lblRegCode.Visible = False
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(342, 249)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.txtCode4)
		Me.Controls.Add(Me.txtCode3)
		Me.Controls.Add(Me.txtCode2)
		Me.Controls.Add(Me.txtCode1)
		Me.Controls.Add(Me.lblCapt2)
		Me.Controls.Add(Me.lblCapt1)
		Me.Controls.Add(Me.lblBuyNow)
		Me.Controls.Add(Me.lblSerialNum)
		Me.Controls.Add(Me._lblDash_2)
		Me.Controls.Add(Me._lblDash_1)
		Me.Controls.Add(Me._lblDash_0)
		Me.Controls.Add(Me.lblRegCode)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Location = New System.Drawing.Point(3, 19)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRegister"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Register"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
