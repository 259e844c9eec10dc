<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailMessage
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
    Public WithEvents cmdCc As System.Windows.Forms.Button
    Public WithEvents cmdTo As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdSend As System.Windows.Forms.Button
    Public WithEvents txtCc As System.Windows.Forms.ComboBox
    Public WithEvents txtTo As System.Windows.Forms.ComboBox
    Public WithEvents cboMailType As System.Windows.Forms.ComboBox
    Public WithEvents txtBody As System.Windows.Forms.TextBox
    Public WithEvents txtSubject As System.Windows.Forms.TextBox
    Public WithEvents lbMailType As System.Windows.Forms.Label
    Public WithEvents lblSubject As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdCc = New System.Windows.Forms.Button
        Me.cmdTo = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSend = New System.Windows.Forms.Button
        Me.txtCc = New System.Windows.Forms.ComboBox
        Me.txtTo = New System.Windows.Forms.ComboBox
        Me.cboMailType = New System.Windows.Forms.ComboBox
        Me.txtBody = New System.Windows.Forms.TextBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.lbMailType = New System.Windows.Forms.Label
        Me.lblSubject = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCc
        '
        Me.cmdCc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCc.Location = New System.Drawing.Point(4, 60)
        Me.cmdCc.Name = "cmdCc"
        Me.cmdCc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCc.Size = New System.Drawing.Size(77, 24)
        Me.cmdCc.TabIndex = 10
        Me.cmdCc.Text = "&Cc..."
        Me.cmdCc.UseVisualStyleBackColor = True
        '
        'cmdTo
        '
        Me.cmdTo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTo.Location = New System.Drawing.Point(4, 32)
        Me.cmdTo.Name = "cmdTo"
        Me.cmdTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTo.Size = New System.Drawing.Size(77, 24)
        Me.cmdTo.TabIndex = 9
        Me.cmdTo.Text = "&To..."
        Me.cmdTo.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(84, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(77, 24)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSend
        '
        Me.cmdSend.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSend.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSend.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSend.Location = New System.Drawing.Point(4, 4)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSend.Size = New System.Drawing.Size(77, 24)
        Me.cmdSend.TabIndex = 7
        Me.cmdSend.Text = "&Send"
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'txtCc
        '
        Me.txtCc.BackColor = System.Drawing.SystemColors.Window
        Me.txtCc.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtCc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCc.Location = New System.Drawing.Point(84, 60)
        Me.txtCc.Name = "txtCc"
        Me.txtCc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCc.Size = New System.Drawing.Size(577, 24)
        Me.txtCc.TabIndex = 1
        '
        'txtTo
        '
        Me.txtTo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTo.Location = New System.Drawing.Point(84, 32)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTo.Size = New System.Drawing.Size(577, 24)
        Me.txtTo.TabIndex = 0
        '
        'cboMailType
        '
        Me.cboMailType.BackColor = System.Drawing.SystemColors.Window
        Me.cboMailType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMailType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMailType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMailType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMailType.Location = New System.Drawing.Point(584, 4)
        Me.cboMailType.Name = "cboMailType"
        Me.cboMailType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMailType.Size = New System.Drawing.Size(77, 24)
        Me.cboMailType.TabIndex = 5
        '
        'txtBody
        '
        Me.txtBody.AcceptsReturn = True
        Me.txtBody.BackColor = System.Drawing.SystemColors.Window
        Me.txtBody.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBody.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBody.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBody.Location = New System.Drawing.Point(4, 116)
        Me.txtBody.MaxLength = 0
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBody.Size = New System.Drawing.Size(657, 353)
        Me.txtBody.TabIndex = 4
        '
        'txtSubject
        '
        Me.txtSubject.AcceptsReturn = True
        Me.txtSubject.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSubject.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSubject.Location = New System.Drawing.Point(84, 88)
        Me.txtSubject.MaxLength = 0
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSubject.Size = New System.Drawing.Size(577, 22)
        Me.txtSubject.TabIndex = 3
        '
        'lbMailType
        '
        Me.lbMailType.BackColor = System.Drawing.SystemColors.Control
        Me.lbMailType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbMailType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMailType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbMailType.Location = New System.Drawing.Point(424, 8)
        Me.lbMailType.Name = "lbMailType"
        Me.lbMailType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbMailType.Size = New System.Drawing.Size(153, 17)
        Me.lbMailType.TabIndex = 6
        Me.lbMailType.Text = "Mail Type"
        Me.lbMailType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSubject
        '
        Me.lblSubject.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubject.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubject.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubject.Location = New System.Drawing.Point(4, 92)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubject.Size = New System.Drawing.Size(73, 17)
        Me.lblSubject.TabIndex = 2
        Me.lblSubject.Text = "Subject"
        '
        'frmEmailMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(665, 473)
        Me.Controls.Add(Me.cmdCc)
        Me.Controls.Add(Me.cmdTo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.txtCc)
        Me.Controls.Add(Me.txtTo)
        Me.Controls.Add(Me.cboMailType)
        Me.Controls.Add(Me.txtBody)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.lbMailType)
        Me.Controls.Add(Me.lblSubject)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimumSize = New System.Drawing.Size(350, 235)
        Me.Name = "frmEmailMessage"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Mail Message"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
