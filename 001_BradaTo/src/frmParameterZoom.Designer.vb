<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParameterZoom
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
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents optRange As System.Windows.Forms.RadioButton
	Public WithEvents optDiscrete As System.Windows.Forms.RadioButton
	Public WithEvents fraType As System.Windows.Forms.GroupBox
	Public WithEvents optDefaults As System.Windows.Forms.RadioButton
	Public WithEvents optVariables As System.Windows.Forms.RadioButton
	Public WithEvents fraList As System.Windows.Forms.GroupBox
	Public WithEvents cboParamName As System.Windows.Forms.ComboBox
	Public WithEvents cboParamValue2 As System.Windows.Forms.ComboBox
	Public WithEvents cboParamValue As System.Windows.Forms.ComboBox
	Public WithEvents lblParamType As System.Windows.Forms.Label
	Public WithEvents lblSample As System.Windows.Forms.Label
	Public WithEvents lblRange2 As System.Windows.Forms.Label
	Public WithEvents lblRange1 As System.Windows.Forms.Label
	Public WithEvents lblName As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.fraType = New System.Windows.Forms.GroupBox()
        Me.optRange = New System.Windows.Forms.RadioButton()
        Me.optDiscrete = New System.Windows.Forms.RadioButton()
        Me.fraList = New System.Windows.Forms.GroupBox()
        Me.optDefaults = New System.Windows.Forms.RadioButton()
        Me.optVariables = New System.Windows.Forms.RadioButton()
        Me.cboParamName = New System.Windows.Forms.ComboBox()
        Me.cboParamValue2 = New System.Windows.Forms.ComboBox()
        Me.cboParamValue = New System.Windows.Forms.ComboBox()
        Me.lblParamType = New System.Windows.Forms.Label()
        Me.lblSample = New System.Windows.Forms.Label()
        Me.lblRange2 = New System.Windows.Forms.Label()
        Me.lblRange1 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.fraType.SuspendLayout()
        Me.fraList.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(400, 172)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(77, 24)
        Me.cmdDelete.TabIndex = 16
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(104, 172)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(77, 24)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(20, 172)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(77, 24)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'fraType
        '
        Me.fraType.BackColor = System.Drawing.SystemColors.Control
        Me.fraType.Controls.Add(Me.optRange)
        Me.fraType.Controls.Add(Me.optDiscrete)
        Me.fraType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraType.Location = New System.Drawing.Point(136, 44)
        Me.fraType.Name = "fraType"
        Me.fraType.Padding = New System.Windows.Forms.Padding(0)
        Me.fraType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraType.Size = New System.Drawing.Size(141, 57)
        Me.fraType.TabIndex = 11
        Me.fraType.TabStop = False
        '
        'optRange
        '
        Me.optRange.AutoSize = True
        Me.optRange.BackColor = System.Drawing.SystemColors.Control
        Me.optRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRange.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRange.Location = New System.Drawing.Point(8, 32)
        Me.optRange.Name = "optRange"
        Me.optRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRange.Size = New System.Drawing.Size(96, 20)
        Me.optRange.TabIndex = 13
        Me.optRange.TabStop = True
        Me.optRange.Text = "Range value"
        Me.optRange.UseVisualStyleBackColor = False
        '
        'optDiscrete
        '
        Me.optDiscrete.AutoSize = True
        Me.optDiscrete.BackColor = System.Drawing.SystemColors.Control
        Me.optDiscrete.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDiscrete.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDiscrete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDiscrete.Location = New System.Drawing.Point(8, 12)
        Me.optDiscrete.Name = "optDiscrete"
        Me.optDiscrete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDiscrete.Size = New System.Drawing.Size(107, 20)
        Me.optDiscrete.TabIndex = 12
        Me.optDiscrete.TabStop = True
        Me.optDiscrete.Text = "Discrete value"
        Me.optDiscrete.UseVisualStyleBackColor = False
        '
        'fraList
        '
        Me.fraList.BackColor = System.Drawing.SystemColors.Control
        Me.fraList.Controls.Add(Me.optDefaults)
        Me.fraList.Controls.Add(Me.optVariables)
        Me.fraList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraList.Location = New System.Drawing.Point(284, 44)
        Me.fraList.Name = "fraList"
        Me.fraList.Padding = New System.Windows.Forms.Padding(0)
        Me.fraList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraList.Size = New System.Drawing.Size(193, 57)
        Me.fraList.TabIndex = 8
        Me.fraList.TabStop = False
        '
        'optDefaults
        '
        Me.optDefaults.AutoSize = True
        Me.optDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.optDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDefaults.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDefaults.Location = New System.Drawing.Point(8, 32)
        Me.optDefaults.Name = "optDefaults"
        Me.optDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDefaults.Size = New System.Drawing.Size(107, 20)
        Me.optDefaults.TabIndex = 10
        Me.optDefaults.TabStop = True
        Me.optDefaults.Text = "Show defaults"
        Me.optDefaults.UseVisualStyleBackColor = False
        '
        'optVariables
        '
        Me.optVariables.AutoSize = True
        Me.optVariables.BackColor = System.Drawing.SystemColors.Control
        Me.optVariables.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVariables.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVariables.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVariables.Location = New System.Drawing.Point(8, 12)
        Me.optVariables.Name = "optVariables"
        Me.optVariables.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVariables.Size = New System.Drawing.Size(112, 20)
        Me.optVariables.TabIndex = 9
        Me.optVariables.TabStop = True
        Me.optVariables.Text = "Show variables"
        Me.optVariables.UseVisualStyleBackColor = False
        '
        'cboParamName
        '
        Me.cboParamName.BackColor = System.Drawing.SystemColors.Window
        Me.cboParamName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboParamName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParamName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboParamName.Location = New System.Drawing.Point(136, 16)
        Me.cboParamName.Name = "cboParamName"
        Me.cboParamName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboParamName.Size = New System.Drawing.Size(249, 24)
        Me.cboParamName.TabIndex = 6
        '
        'cboParamValue2
        '
        Me.cboParamValue2.BackColor = System.Drawing.SystemColors.Window
        Me.cboParamValue2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboParamValue2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParamValue2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboParamValue2.Location = New System.Drawing.Point(136, 140)
        Me.cboParamValue2.Name = "cboParamValue2"
        Me.cboParamValue2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboParamValue2.Size = New System.Drawing.Size(341, 24)
        Me.cboParamValue2.TabIndex = 3
        '
        'cboParamValue
        '
        Me.cboParamValue.BackColor = System.Drawing.SystemColors.Window
        Me.cboParamValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboParamValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParamValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboParamValue.Location = New System.Drawing.Point(136, 108)
        Me.cboParamValue.Name = "cboParamValue"
        Me.cboParamValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboParamValue.Size = New System.Drawing.Size(341, 24)
        Me.cboParamValue.TabIndex = 0
        '
        'lblParamType
        '
        Me.lblParamType.BackColor = System.Drawing.SystemColors.Control
        Me.lblParamType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParamType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParamType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParamType.Location = New System.Drawing.Point(392, 20)
        Me.lblParamType.Name = "lblParamType"
        Me.lblParamType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParamType.Size = New System.Drawing.Size(81, 21)
        Me.lblParamType.TabIndex = 7
        '
        'lblSample
        '
        Me.lblSample.BackColor = System.Drawing.SystemColors.Control
        Me.lblSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSample.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSample.Location = New System.Drawing.Point(20, 204)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSample.Size = New System.Drawing.Size(457, 21)
        Me.lblSample.TabIndex = 5
        Me.lblSample.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRange2
        '
        Me.lblRange2.AutoSize = True
        Me.lblRange2.BackColor = System.Drawing.SystemColors.Control
        Me.lblRange2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRange2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRange2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRange2.Location = New System.Drawing.Point(20, 144)
        Me.lblRange2.Name = "lblRange2"
        Me.lblRange2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRange2.Size = New System.Drawing.Size(67, 16)
        Me.lblRange2.TabIndex = 4
        Me.lblRange2.Text = "End range"
        '
        'lblRange1
        '
        Me.lblRange1.AutoSize = True
        Me.lblRange1.BackColor = System.Drawing.SystemColors.Control
        Me.lblRange1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRange1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRange1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRange1.Location = New System.Drawing.Point(20, 112)
        Me.lblRange1.Name = "lblRange1"
        Me.lblRange1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRange1.Size = New System.Drawing.Size(41, 16)
        Me.lblRange1.TabIndex = 2
        Me.lblRange1.Text = "Value"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.SystemColors.Control
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(20, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(42, 16)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Name"
        '
        'frmParameterZoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(500, 244)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fraType)
        Me.Controls.Add(Me.fraList)
        Me.Controls.Add(Me.cboParamName)
        Me.Controls.Add(Me.cboParamValue2)
        Me.Controls.Add(Me.cboParamValue)
        Me.Controls.Add(Me.lblParamType)
        Me.Controls.Add(Me.lblSample)
        Me.Controls.Add(Me.lblRange2)
        Me.Controls.Add(Me.lblRange1)
        Me.Controls.Add(Me.lblName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParameterZoom"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report Parameter"
        Me.fraType.ResumeLayout(False)
        Me.fraType.PerformLayout()
        Me.fraList.ResumeLayout(False)
        Me.fraList.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
