<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBarcodeConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstSections = New System.Windows.Forms.ListBox
        Me.txtParamName = New System.Windows.Forms.TextBox
        Me.lblParamName = New System.Windows.Forms.Label
        Me.lblBreakOn = New System.Windows.Forms.Label
        Me.optCR = New System.Windows.Forms.RadioButton
        Me.optCRLF = New System.Windows.Forms.RadioButton
        Me.optLength = New System.Windows.Forms.RadioButton
        Me.txtLength = New System.Windows.Forms.TextBox
        Me.chkPlaySound = New System.Windows.Forms.CheckBox
        Me.cmdAddReport = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstSections
        '
        Me.lstSections.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSections.FormattingEnabled = True
        Me.lstSections.ItemHeight = 16
        Me.lstSections.Location = New System.Drawing.Point(14, 41)
        Me.lstSections.Margin = New System.Windows.Forms.Padding(4)
        Me.lstSections.Name = "lstSections"
        Me.lstSections.Size = New System.Drawing.Size(196, 212)
        Me.lstSections.TabIndex = 0
        '
        'txtParamName
        '
        Me.txtParamName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParamName.Location = New System.Drawing.Point(407, 41)
        Me.txtParamName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtParamName.Name = "txtParamName"
        Me.txtParamName.Size = New System.Drawing.Size(264, 22)
        Me.txtParamName.TabIndex = 1
        '
        'lblParamName
        '
        Me.lblParamName.AutoSize = True
        Me.lblParamName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParamName.Location = New System.Drawing.Point(217, 45)
        Me.lblParamName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParamName.Name = "lblParamName"
        Me.lblParamName.Size = New System.Drawing.Size(104, 16)
        Me.lblParamName.TabIndex = 2
        Me.lblParamName.Text = "Parameter name"
        '
        'lblBreakOn
        '
        Me.lblBreakOn.AutoSize = True
        Me.lblBreakOn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBreakOn.Location = New System.Drawing.Point(217, 79)
        Me.lblBreakOn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBreakOn.Name = "lblBreakOn"
        Me.lblBreakOn.Size = New System.Drawing.Size(60, 16)
        Me.lblBreakOn.TabIndex = 3
        Me.lblBreakOn.Text = "Break on"
        '
        'optCR
        '
        Me.optCR.AutoSize = True
        Me.optCR.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCR.Location = New System.Drawing.Point(484, 79)
        Me.optCR.Margin = New System.Windows.Forms.Padding(4)
        Me.optCR.Name = "optCR"
        Me.optCR.Size = New System.Drawing.Size(44, 20)
        Me.optCR.TabIndex = 4
        Me.optCR.TabStop = True
        Me.optCR.Text = "CR"
        Me.optCR.UseVisualStyleBackColor = True
        '
        'optCRLF
        '
        Me.optCRLF.AutoSize = True
        Me.optCRLF.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCRLF.Location = New System.Drawing.Point(407, 79)
        Me.optCRLF.Margin = New System.Windows.Forms.Padding(4)
        Me.optCRLF.Name = "optCRLF"
        Me.optCRLF.Size = New System.Drawing.Size(59, 20)
        Me.optCRLF.TabIndex = 5
        Me.optCRLF.TabStop = True
        Me.optCRLF.Text = "CRLF"
        Me.optCRLF.UseVisualStyleBackColor = True
        '
        'optLength
        '
        Me.optLength.AutoSize = True
        Me.optLength.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLength.Location = New System.Drawing.Point(543, 79)
        Me.optLength.Margin = New System.Windows.Forms.Padding(4)
        Me.optLength.Name = "optLength"
        Me.optLength.Size = New System.Drawing.Size(65, 20)
        Me.optLength.TabIndex = 6
        Me.optLength.TabStop = True
        Me.optLength.Text = "Length"
        Me.optLength.UseVisualStyleBackColor = True
        '
        'txtLength
        '
        Me.txtLength.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLength.Location = New System.Drawing.Point(627, 79)
        Me.txtLength.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLength.MaxLength = 3
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(43, 22)
        Me.txtLength.TabIndex = 7
        '
        'chkPlaySound
        '
        Me.chkPlaySound.AutoSize = True
        Me.chkPlaySound.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlaySound.Location = New System.Drawing.Point(220, 112)
        Me.chkPlaySound.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPlaySound.Name = "chkPlaySound"
        Me.chkPlaySound.Size = New System.Drawing.Size(94, 20)
        Me.chkPlaySound.TabIndex = 9
        Me.chkPlaySound.Text = "Play Sound"
        Me.chkPlaySound.UseVisualStyleBackColor = True
        '
        'cmdAddReport
        '
        Me.cmdAddReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddReport.Location = New System.Drawing.Point(14, 12)
        Me.cmdAddReport.Name = "cmdAddReport"
        Me.cmdAddReport.Size = New System.Drawing.Size(94, 23)
        Me.cmdAddReport.TabIndex = 10
        Me.cmdAddReport.Text = "Add Report"
        Me.cmdAddReport.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(214, 12)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(94, 23)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(114, 12)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(94, 23)
        Me.cmdDelete.TabIndex = 12
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(314, 12)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(94, 23)
        Me.cmdClose.TabIndex = 13
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmBarcodeConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(686, 272)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdAddReport)
        Me.Controls.Add(Me.chkPlaySound)
        Me.Controls.Add(Me.txtLength)
        Me.Controls.Add(Me.optLength)
        Me.Controls.Add(Me.optCRLF)
        Me.Controls.Add(Me.optCR)
        Me.Controls.Add(Me.lblBreakOn)
        Me.Controls.Add(Me.lblParamName)
        Me.Controls.Add(Me.txtParamName)
        Me.Controls.Add(Me.lstSections)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmBarcodeConfig"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Barcode configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstSections As System.Windows.Forms.ListBox
    Friend WithEvents txtParamName As System.Windows.Forms.TextBox
    Friend WithEvents lblParamName As System.Windows.Forms.Label
    Friend WithEvents lblBreakOn As System.Windows.Forms.Label
    Friend WithEvents optCR As System.Windows.Forms.RadioButton
    Friend WithEvents optCRLF As System.Windows.Forms.RadioButton
    Friend WithEvents optLength As System.Windows.Forms.RadioButton
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents chkPlaySound As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAddReport As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
