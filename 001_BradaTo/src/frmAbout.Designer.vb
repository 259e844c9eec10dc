<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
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
    Public WithEvents pctIcon As System.Windows.Forms.PictureBox
    Public WithEvents pctLogo As System.Windows.Forms.PictureBox
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblTrial As System.Windows.Forms.Label
    Public WithEvents lblURL As System.Windows.Forms.Label
    Public WithEvents lblSerial As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
		Me.lblURL = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.pctIcon = New System.Windows.Forms.PictureBox
		Me.pctLogo = New System.Windows.Forms.PictureBox
		Me.lblCompany = New System.Windows.Forms.Label
		Me.lblTitle = New System.Windows.Forms.Label
		Me.lblTrial = New System.Windows.Forms.Label
		Me.lblSerial = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		CType(Me.pctIcon, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pctLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lblURL
		'
		Me.lblURL.AutoSize = True
		Me.lblURL.BackColor = System.Drawing.Color.Transparent
		Me.lblURL.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblURL.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblURL.ForeColor = System.Drawing.Color.Yellow
		Me.lblURL.Location = New System.Drawing.Point(16, 212)
		Me.lblURL.Name = "lblURL"
		Me.lblURL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblURL.Size = New System.Drawing.Size(201, 18)
		Me.lblURL.TabIndex = 5
		Me.lblURL.Text = "www.reportvendor.example"
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(352, 236)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(69, 25)
		Me.cmdOK.TabIndex = 8
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'pctIcon
		'
		Me.pctIcon.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(166, Byte), Integer))
		Me.pctIcon.Cursor = System.Windows.Forms.Cursors.Default
		Me.pctIcon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pctIcon.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pctIcon.Image = CType(resources.GetObject("pctIcon.Image"), System.Drawing.Image)
		Me.pctIcon.Location = New System.Drawing.Point(376, 16)
		Me.pctIcon.Name = "pctIcon"
		Me.pctIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pctIcon.Size = New System.Drawing.Size(50, 55)
		Me.pctIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.pctIcon.TabIndex = 0
		Me.pctIcon.TabStop = False
		'
		'pctLogo
		'
		Me.pctLogo.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(166, Byte), Integer))
		Me.pctLogo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pctLogo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pctLogo.Image = CType(resources.GetObject("pctLogo.Image"), System.Drawing.Image)
		Me.pctLogo.Location = New System.Drawing.Point(8, 16)
		Me.pctLogo.Name = "pctLogo"
		Me.pctLogo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pctLogo.Size = New System.Drawing.Size(267, 60)
		Me.pctLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.pctLogo.TabIndex = 3
		Me.pctLogo.TabStop = False
		'
		'lblCompany
		'
		Me.lblCompany.AutoSize = True
		Me.lblCompany.BackColor = System.Drawing.Color.Transparent
		Me.lblCompany.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompany.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompany.ForeColor = System.Drawing.Color.Yellow
		Me.lblCompany.Location = New System.Drawing.Point(16, 120)
		Me.lblCompany.Name = "lblCompany"
		Me.lblCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompany.Size = New System.Drawing.Size(177, 18)
		Me.lblCompany.TabIndex = 7
		Me.lblCompany.Text = "By Northwind Reporting"
		'
		'lblTitle
		'
		Me.lblTitle.AutoSize = True
		Me.lblTitle.BackColor = System.Drawing.Color.Transparent
		Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitle.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.Color.Yellow
		Me.lblTitle.Location = New System.Drawing.Point(11, 80)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitle.Size = New System.Drawing.Size(171, 24)
		Me.lblTitle.TabIndex = 1
		Me.lblTitle.Text = "Application Title"
		'
		'lblTrial
		'
		Me.lblTrial.AutoSize = True
		Me.lblTrial.BackColor = System.Drawing.Color.Transparent
		Me.lblTrial.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrial.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrial.ForeColor = System.Drawing.Color.Yellow
		Me.lblTrial.Location = New System.Drawing.Point(16, 168)
		Me.lblTrial.Name = "lblTrial"
		Me.lblTrial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrial.Size = New System.Drawing.Size(38, 18)
		Me.lblTrial.TabIndex = 6
		Me.lblTrial.Text = "Trial"
		'
		'lblSerial
		'
		Me.lblSerial.AutoSize = True
		Me.lblSerial.BackColor = System.Drawing.Color.Transparent
		Me.lblSerial.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerial.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSerial.ForeColor = System.Drawing.Color.Yellow
		Me.lblSerial.Location = New System.Drawing.Point(16, 240)
		Me.lblSerial.Name = "lblSerial"
		Me.lblSerial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerial.Size = New System.Drawing.Size(112, 18)
		Me.lblSerial.TabIndex = 4
		Me.lblSerial.Text = "Serial Number:"
		'
		'lblVersion
		'
		Me.lblVersion.BackColor = System.Drawing.Color.Transparent
		Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVersion.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVersion.ForeColor = System.Drawing.Color.Yellow
		Me.lblVersion.Location = New System.Drawing.Point(286, 119)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(135, 19)
		Me.lblVersion.TabIndex = 2
		Me.lblVersion.Text = "Version"
		Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'frmAbout
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(166, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(442, 280)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.pctIcon)
		Me.Controls.Add(Me.pctLogo)
		Me.Controls.Add(Me.lblCompany)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.lblTrial)
		Me.Controls.Add(Me.lblURL)
		Me.Controls.Add(Me.lblSerial)
		Me.Controls.Add(Me.lblVersion)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Location = New System.Drawing.Point(153, 107)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbout"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "About MyApp"
		CType(Me.pctIcon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pctLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
