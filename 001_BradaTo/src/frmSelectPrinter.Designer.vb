<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectPrinter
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
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents optSelectPrinter As System.Windows.Forms.RadioButton
    Public WithEvents optDefaultPrinter As System.Windows.Forms.RadioButton
    Public WithEvents cboPrinters As System.Windows.Forms.ComboBox
    Public WithEvents lblDefaultPrinter As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboPrinters = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.optSelectPrinter = New System.Windows.Forms.RadioButton
        Me.optDefaultPrinter = New System.Windows.Forms.RadioButton
        Me.lblDefaultPrinter = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cboPrinters
        '
        Me.cboPrinters.BackColor = System.Drawing.SystemColors.Window
        Me.cboPrinters.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPrinters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinters.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPrinters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPrinters.Location = New System.Drawing.Point(20, 76)
        Me.cboPrinters.Name = "cboPrinters"
        Me.cboPrinters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPrinters.Size = New System.Drawing.Size(382, 24)
        Me.cboPrinters.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboPrinters, "Format of the exported file")
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(20, 116)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(77, 24)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(324, 116)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(77, 24)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'optSelectPrinter
        '
        Me.optSelectPrinter.AutoSize = True
        Me.optSelectPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.optSelectPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSelectPrinter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSelectPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSelectPrinter.Location = New System.Drawing.Point(20, 48)
        Me.optSelectPrinter.Name = "optSelectPrinter"
        Me.optSelectPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSelectPrinter.Size = New System.Drawing.Size(142, 20)
        Me.optSelectPrinter.TabIndex = 2
        Me.optSelectPrinter.TabStop = True
        Me.optSelectPrinter.Text = "Use selected printer"
        Me.optSelectPrinter.UseVisualStyleBackColor = False
        '
        'optDefaultPrinter
        '
        Me.optDefaultPrinter.AutoSize = True
        Me.optDefaultPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.optDefaultPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDefaultPrinter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDefaultPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDefaultPrinter.Location = New System.Drawing.Point(20, 24)
        Me.optDefaultPrinter.Name = "optDefaultPrinter"
        Me.optDefaultPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDefaultPrinter.Size = New System.Drawing.Size(131, 20)
        Me.optDefaultPrinter.TabIndex = 1
        Me.optDefaultPrinter.TabStop = True
        Me.optDefaultPrinter.Text = "Use default printer"
        Me.optDefaultPrinter.UseVisualStyleBackColor = False
        '
        'lblDefaultPrinter
        '
        Me.lblDefaultPrinter.AutoSize = True
        Me.lblDefaultPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.lblDefaultPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefaultPrinter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDefaultPrinter.Location = New System.Drawing.Point(20, 148)
        Me.lblDefaultPrinter.Name = "lblDefaultPrinter"
        Me.lblDefaultPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefaultPrinter.Size = New System.Drawing.Size(107, 16)
        Me.lblDefaultPrinter.TabIndex = 3
        Me.lblDefaultPrinter.Text = "Windows Printer:"
        '
        'frmSelectPrinter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(424, 193)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.optSelectPrinter)
        Me.Controls.Add(Me.optDefaultPrinter)
        Me.Controls.Add(Me.cboPrinters)
        Me.Controls.Add(Me.lblDefaultPrinter)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Location = New System.Drawing.Point(3, 19)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectPrinter"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Printer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
