<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirstRun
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
	Public WithEvents cboLanguage As System.Windows.Forms.ComboBox
	Public WithEvents optAutoReg As System.Windows.Forms.RadioButton
	Public WithEvents optCode As System.Windows.Forms.RadioButton
	Public WithEvents optTrial As System.Windows.Forms.RadioButton
	Public WithEvents pctIcon As System.Windows.Forms.PictureBox
	Public WithEvents lblSelectLang As System.Windows.Forms.Label
	Public WithEvents lblSerial As System.Windows.Forms.Label
	Public WithEvents lblTrial As System.Windows.Forms.Label
	Public WithEvents lblCode As System.Windows.Forms.Label
	Public WithEvents lblAuto As System.Windows.Forms.Label
	Public WithEvents lblCaption2 As System.Windows.Forms.Label
	Public WithEvents lblCaption1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.optAutoReg = New System.Windows.Forms.RadioButton
        Me.optCode = New System.Windows.Forms.RadioButton
        Me.optTrial = New System.Windows.Forms.RadioButton
        Me.pctIcon = New System.Windows.Forms.PictureBox
        Me.lblSelectLang = New System.Windows.Forms.Label
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblTrial = New System.Windows.Forms.Label
        Me.lblCode = New System.Windows.Forms.Label
        Me.lblAuto = New System.Windows.Forms.Label
        Me.lblCaption2 = New System.Windows.Forms.Label
        Me.lblCaption1 = New System.Windows.Forms.Label
        CType(Me.pctIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(352, 292)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 24)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(276, 292)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 24)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cboLanguage
        '
        Me.cboLanguage.BackColor = System.Drawing.SystemColors.Window
        Me.cboLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLanguage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLanguage.Location = New System.Drawing.Point(248, 68)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLanguage.Size = New System.Drawing.Size(177, 24)
        Me.cboLanguage.TabIndex = 10
        '
        'optAutoReg
        '
        Me.optAutoReg.BackColor = System.Drawing.SystemColors.Control
        Me.optAutoReg.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAutoReg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAutoReg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAutoReg.Location = New System.Drawing.Point(36, 164)
        Me.optAutoReg.Name = "optAutoReg"
        Me.optAutoReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAutoReg.Size = New System.Drawing.Size(389, 32)
        Me.optAutoReg.TabIndex = 5
        Me.optAutoReg.TabStop = True
        Me.optAutoReg.Text = "Use auto registration."
        Me.optAutoReg.UseVisualStyleBackColor = False
        '
        'optCode
        '
        Me.optCode.BackColor = System.Drawing.SystemColors.Control
        Me.optCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCode.Location = New System.Drawing.Point(36, 224)
        Me.optCode.Name = "optCode"
        Me.optCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCode.Size = New System.Drawing.Size(389, 32)
        Me.optCode.TabIndex = 2
        Me.optCode.TabStop = True
        Me.optCode.Text = "Enter the registration code."
        Me.optCode.UseVisualStyleBackColor = False
        '
        'optTrial
        '
        Me.optTrial.BackColor = System.Drawing.SystemColors.Control
        Me.optTrial.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTrial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTrial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTrial.Location = New System.Drawing.Point(36, 108)
        Me.optTrial.Name = "optTrial"
        Me.optTrial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTrial.Size = New System.Drawing.Size(389, 32)
        Me.optTrial.TabIndex = 1
        Me.optTrial.TabStop = True
        Me.optTrial.Text = "Run on a full featured 30 day trial period."
        Me.optTrial.UseVisualStyleBackColor = False
        '
        'pctIcon
        '
        Me.pctIcon.BackColor = System.Drawing.SystemColors.Control
        Me.pctIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.pctIcon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pctIcon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pctIcon.Location = New System.Drawing.Point(8, 16)
        Me.pctIcon.Name = "pctIcon"
        Me.pctIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pctIcon.Size = New System.Drawing.Size(45, 41)
        Me.pctIcon.TabIndex = 0
        '
        'lblSelectLang
        '
        Me.lblSelectLang.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelectLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelectLang.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectLang.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectLang.Location = New System.Drawing.Point(36, 72)
        Me.lblSelectLang.Name = "lblSelectLang"
        Me.lblSelectLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelectLang.Size = New System.Drawing.Size(209, 21)
        Me.lblSelectLang.TabIndex = 11
        Me.lblSelectLang.Text = "Select default language"
        '
        'lblSerial
        '
        Me.lblSerial.BackColor = System.Drawing.SystemColors.Control
        Me.lblSerial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSerial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSerial.Location = New System.Drawing.Point(36, 296)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSerial.Size = New System.Drawing.Size(237, 24)
        Me.lblSerial.TabIndex = 9
        '
        'lblTrial
        '
        Me.lblTrial.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrial.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTrial.Location = New System.Drawing.Point(52, 140)
        Me.lblTrial.Name = "lblTrial"
        Me.lblTrial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrial.Size = New System.Drawing.Size(373, 17)
        Me.lblTrial.TabIndex = 8
        Me.lblTrial.Text = "(The registration code can be entered at any time)"
        '
        'lblCode
        '
        Me.lblCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCode.Location = New System.Drawing.Point(52, 256)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCode.Size = New System.Drawing.Size(373, 17)
        Me.lblCode.TabIndex = 7
        Me.lblCode.Text = "(Enter the registration code you received from your order page)"
        '
        'lblAuto
        '
        Me.lblAuto.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuto.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuto.Location = New System.Drawing.Point(52, 196)
        Me.lblAuto.Name = "lblAuto"
        Me.lblAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuto.Size = New System.Drawing.Size(373, 17)
        Me.lblAuto.TabIndex = 6
        Me.lblAuto.Text = "(Order number and customer password are required)"
        '
        'lblCaption2
        '
        Me.lblCaption2.BackColor = System.Drawing.SystemColors.Control
        Me.lblCaption2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaption2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaption2.Location = New System.Drawing.Point(56, 40)
        Me.lblCaption2.Name = "lblCaption2"
        Me.lblCaption2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption2.Size = New System.Drawing.Size(369, 17)
        Me.lblCaption2.TabIndex = 4
        Me.lblCaption2.Text = "How would you like to run AppTitle?"
        '
        'lblCaption1
        '
        Me.lblCaption1.BackColor = System.Drawing.SystemColors.Control
        Me.lblCaption1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaption1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaption1.Location = New System.Drawing.Point(56, 16)
        Me.lblCaption1.Name = "lblCaption1"
        Me.lblCaption1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaption1.Size = New System.Drawing.Size(369, 17)
        Me.lblCaption1.TabIndex = 3
        Me.lblCaption1.Text = "AppTitle - Activation"
        '
        'frmFirstRun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(450, 344)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cboLanguage)
        Me.Controls.Add(Me.optAutoReg)
        Me.Controls.Add(Me.optCode)
        Me.Controls.Add(Me.optTrial)
        Me.Controls.Add(Me.pctIcon)
        Me.Controls.Add(Me.lblSelectLang)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.lblTrial)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.lblAuto)
        Me.Controls.Add(Me.lblCaption2)
        Me.Controls.Add(Me.lblCaption1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(3, 19)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFirstRun"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BradaTo"
        CType(Me.pctIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
