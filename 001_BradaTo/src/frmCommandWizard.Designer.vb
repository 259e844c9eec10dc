<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommandWizard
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
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabStart = New System.Windows.Forms.TabPage
        Me.optExistingFile = New System.Windows.Forms.RadioButton
        Me.optNewFile = New System.Windows.Forms.RadioButton
        Me.cmdConfigFile = New System.Windows.Forms.Button
        Me.txtConfigFile = New System.Windows.Forms.TextBox
        Me.tabReport = New System.Windows.Forms.TabPage
        Me.fraExportFile = New System.Windows.Forms.GroupBox
        Me.lblFormat = New System.Windows.Forms.Label
        Me.cboExportFormat = New System.Windows.Forms.ComboBox
        Me.cmdExportFile = New System.Windows.Forms.Button
        Me.txtExportFile = New System.Windows.Forms.TextBox
        Me.fraReportFile = New System.Windows.Forms.GroupBox
        Me.lblReportType = New System.Windows.Forms.Label
        Me.lblSchedName = New System.Windows.Forms.Label
        Me.cmdReportFile = New System.Windows.Forms.Button
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.cboSched_Name = New System.Windows.Forms.ComboBox
        Me.txtReportFile = New System.Windows.Forms.TextBox
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.cmdExportOptions = New System.Windows.Forms.Button
        Me.fraOpt_Export = New System.Windows.Forms.GroupBox
        Me.chkDiscardData = New System.Windows.Forms.CheckBox
        Me.chkDeleteFile = New System.Windows.Forms.CheckBox
        Me.chkEncryptFile = New System.Windows.Forms.CheckBox
        Me.chkEmailFile = New System.Windows.Forms.CheckBox
        Me.chkOverwrite = New System.Windows.Forms.CheckBox
        Me.fraOpt_Printing = New System.Windows.Forms.GroupBox
        Me.chkPrint = New System.Windows.Forms.CheckBox
        Me.txtPrintCopies = New System.Windows.Forms.TextBox
        Me.lblCopies = New System.Windows.Forms.Label
        Me.tabLogon = New System.Windows.Forms.TabPage
        Me.txtServer = New System.Windows.Forms.TextBox
        Me.txtDatabase = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblServer = New System.Windows.Forms.Label
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.lblUserID = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.tabParameters = New System.Windows.Forms.TabPage
        Me.cmdAddParam = New System.Windows.Forms.Button
        Me.lblParamVal = New System.Windows.Forms.Label
        Me.cboParamValue = New System.Windows.Forms.ComboBox
        Me.lblParamName = New System.Windows.Forms.Label
        Me.cboParamName = New System.Windows.Forms.ComboBox
        Me.grdParameters = New System.Windows.Forms.DataGridView
        Me.clmParamName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmParamVal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tabEmail = New System.Windows.Forms.TabPage
        Me.cboEmail_Bcc = New System.Windows.Forms.ComboBox
        Me.cboEmail_Cc = New System.Windows.Forms.ComboBox
        Me.cboEmail_To = New System.Windows.Forms.ComboBox
        Me.cmdSched_Bcc = New System.Windows.Forms.Button
        Me.cmdSched_Cc = New System.Windows.Forms.Button
        Me.cmdSched_To = New System.Windows.Forms.Button
        Me.txtEmail_Subject = New System.Windows.Forms.TextBox
        Me.txtEmail_Text = New System.Windows.Forms.TextBox
        Me.cboEmailType = New System.Windows.Forms.ComboBox
        Me.lblSubject = New System.Windows.Forms.Label
        Me.lblMailType = New System.Windows.Forms.Label
        Me.tabShortcut = New System.Windows.Forms.TabPage
        Me.cmdShortcut = New System.Windows.Forms.Button
        Me.cmdCopyToClip = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.txtCommandLine = New System.Windows.Forms.TextBox
        Me.lstParamValues = New System.Windows.Forms.ListBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.tabMain.SuspendLayout()
        Me.tabStart.SuspendLayout()
        Me.tabReport.SuspendLayout()
        Me.fraExportFile.SuspendLayout()
        Me.fraReportFile.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.fraOpt_Export.SuspendLayout()
        Me.fraOpt_Printing.SuspendLayout()
        Me.tabLogon.SuspendLayout()
        Me.tabParameters.SuspendLayout()
        CType(Me.grdParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEmail.SuspendLayout()
        Me.tabShortcut.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabStart)
        Me.tabMain.Controls.Add(Me.tabReport)
        Me.tabMain.Controls.Add(Me.tabOptions)
        Me.tabMain.Controls.Add(Me.tabLogon)
        Me.tabMain.Controls.Add(Me.tabParameters)
        Me.tabMain.Controls.Add(Me.tabEmail)
        Me.tabMain.Controls.Add(Me.tabShortcut)
        Me.tabMain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(649, 296)
        Me.tabMain.TabIndex = 0
        '
        'tabStart
        '
        Me.tabStart.BackColor = System.Drawing.SystemColors.Control
        Me.tabStart.Controls.Add(Me.optExistingFile)
        Me.tabStart.Controls.Add(Me.optNewFile)
        Me.tabStart.Controls.Add(Me.cmdConfigFile)
        Me.tabStart.Controls.Add(Me.txtConfigFile)
        Me.tabStart.Location = New System.Drawing.Point(4, 25)
        Me.tabStart.Name = "tabStart"
        Me.tabStart.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStart.Size = New System.Drawing.Size(641, 267)
        Me.tabStart.TabIndex = 0
        Me.tabStart.Text = "Start"
        '
        'optExistingFile
        '
        Me.optExistingFile.AutoSize = True
        Me.optExistingFile.Location = New System.Drawing.Point(12, 49)
        Me.optExistingFile.Name = "optExistingFile"
        Me.optExistingFile.Size = New System.Drawing.Size(126, 20)
        Me.optExistingFile.TabIndex = 62
        Me.optExistingFile.TabStop = True
        Me.optExistingFile.Text = "Open existing file"
        Me.optExistingFile.UseVisualStyleBackColor = True
        '
        'optNewFile
        '
        Me.optNewFile.AutoSize = True
        Me.optNewFile.Location = New System.Drawing.Point(12, 23)
        Me.optNewFile.Name = "optNewFile"
        Me.optNewFile.Size = New System.Drawing.Size(122, 20)
        Me.optNewFile.TabIndex = 61
        Me.optNewFile.TabStop = True
        Me.optNewFile.Text = "Create a new file"
        Me.optNewFile.UseVisualStyleBackColor = True
        '
        'cmdConfigFile
        '
        Me.cmdConfigFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConfigFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfigFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConfigFile.Location = New System.Drawing.Point(12, 76)
        Me.cmdConfigFile.Name = "cmdConfigFile"
        Me.cmdConfigFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfigFile.Size = New System.Drawing.Size(142, 24)
        Me.cmdConfigFile.TabIndex = 60
        Me.cmdConfigFile.Text = "Open File"
        Me.cmdConfigFile.UseVisualStyleBackColor = True
        '
        'txtConfigFile
        '
        Me.txtConfigFile.AcceptsReturn = True
        Me.txtConfigFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtConfigFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConfigFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfigFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConfigFile.Location = New System.Drawing.Point(160, 76)
        Me.txtConfigFile.MaxLength = 0
        Me.txtConfigFile.Name = "txtConfigFile"
        Me.txtConfigFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConfigFile.Size = New System.Drawing.Size(469, 22)
        Me.txtConfigFile.TabIndex = 59
        '
        'tabReport
        '
        Me.tabReport.BackColor = System.Drawing.SystemColors.Control
        Me.tabReport.Controls.Add(Me.fraExportFile)
        Me.tabReport.Controls.Add(Me.fraReportFile)
        Me.tabReport.Location = New System.Drawing.Point(4, 25)
        Me.tabReport.Name = "tabReport"
        Me.tabReport.Size = New System.Drawing.Size(641, 267)
        Me.tabReport.TabIndex = 7
        Me.tabReport.Text = "Report"
        '
        'fraExportFile
        '
        Me.fraExportFile.Controls.Add(Me.lblFormat)
        Me.fraExportFile.Controls.Add(Me.cboExportFormat)
        Me.fraExportFile.Controls.Add(Me.cmdExportFile)
        Me.fraExportFile.Controls.Add(Me.txtExportFile)
        Me.fraExportFile.Location = New System.Drawing.Point(12, 108)
        Me.fraExportFile.Name = "fraExportFile"
        Me.fraExportFile.Size = New System.Drawing.Size(614, 87)
        Me.fraExportFile.TabIndex = 82
        Me.fraExportFile.TabStop = False
        Me.fraExportFile.Text = "Export File"
        '
        'lblFormat
        '
        Me.lblFormat.BackColor = System.Drawing.Color.Transparent
        Me.lblFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormat.Location = New System.Drawing.Point(6, 23)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFormat.Size = New System.Drawing.Size(141, 17)
        Me.lblFormat.TabIndex = 78
        Me.lblFormat.Text = "Export Format"
        '
        'cboExportFormat
        '
        Me.cboExportFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cboExportFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboExportFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExportFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboExportFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboExportFormat.Location = New System.Drawing.Point(154, 19)
        Me.cboExportFormat.Name = "cboExportFormat"
        Me.cboExportFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboExportFormat.Size = New System.Drawing.Size(233, 24)
        Me.cboExportFormat.TabIndex = 74
        '
        'cmdExportFile
        '
        Me.cmdExportFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExportFile.Location = New System.Drawing.Point(6, 50)
        Me.cmdExportFile.Name = "cmdExportFile"
        Me.cmdExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExportFile.Size = New System.Drawing.Size(145, 24)
        Me.cmdExportFile.TabIndex = 80
        Me.cmdExportFile.Text = "Export File"
        Me.cmdExportFile.UseVisualStyleBackColor = True
        '
        'txtExportFile
        '
        Me.txtExportFile.AcceptsReturn = True
        Me.txtExportFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtExportFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExportFile.Enabled = False
        Me.txtExportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExportFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExportFile.Location = New System.Drawing.Point(154, 50)
        Me.txtExportFile.MaxLength = 0
        Me.txtExportFile.Name = "txtExportFile"
        Me.txtExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExportFile.Size = New System.Drawing.Size(454, 22)
        Me.txtExportFile.TabIndex = 75
        '
        'fraReportFile
        '
        Me.fraReportFile.Controls.Add(Me.lblReportType)
        Me.fraReportFile.Controls.Add(Me.lblSchedName)
        Me.fraReportFile.Controls.Add(Me.cmdReportFile)
        Me.fraReportFile.Controls.Add(Me.cboType)
        Me.fraReportFile.Controls.Add(Me.cboSched_Name)
        Me.fraReportFile.Controls.Add(Me.txtReportFile)
        Me.fraReportFile.Location = New System.Drawing.Point(12, 12)
        Me.fraReportFile.Name = "fraReportFile"
        Me.fraReportFile.Size = New System.Drawing.Size(614, 90)
        Me.fraReportFile.TabIndex = 81
        Me.fraReportFile.TabStop = False
        Me.fraReportFile.Text = "Report File"
        '
        'lblReportType
        '
        Me.lblReportType.BackColor = System.Drawing.Color.Transparent
        Me.lblReportType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReportType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReportType.Location = New System.Drawing.Point(6, 23)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReportType.Size = New System.Drawing.Size(141, 17)
        Me.lblReportType.TabIndex = 76
        Me.lblReportType.Text = "Report Type"
        '
        'lblSchedName
        '
        Me.lblSchedName.BackColor = System.Drawing.Color.Transparent
        Me.lblSchedName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchedName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchedName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchedName.Location = New System.Drawing.Point(297, 23)
        Me.lblSchedName.Name = "lblSchedName"
        Me.lblSchedName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchedName.Size = New System.Drawing.Size(150, 17)
        Me.lblSchedName.TabIndex = 77
        Me.lblSchedName.Text = "Schedule Name"
        Me.lblSchedName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdReportFile
        '
        Me.cmdReportFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReportFile.Location = New System.Drawing.Point(6, 51)
        Me.cmdReportFile.Name = "cmdReportFile"
        Me.cmdReportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReportFile.Size = New System.Drawing.Size(145, 24)
        Me.cmdReportFile.TabIndex = 79
        Me.cmdReportFile.Text = "Report File"
        Me.cmdReportFile.UseVisualStyleBackColor = True
        '
        'cboType
        '
        Me.cboType.BackColor = System.Drawing.SystemColors.Window
        Me.cboType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboType.Location = New System.Drawing.Point(154, 19)
        Me.cboType.Name = "cboType"
        Me.cboType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboType.Size = New System.Drawing.Size(137, 24)
        Me.cboType.TabIndex = 71
        '
        'cboSched_Name
        '
        Me.cboSched_Name.BackColor = System.Drawing.SystemColors.Window
        Me.cboSched_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSched_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSched_Name.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSched_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSched_Name.Location = New System.Drawing.Point(450, 19)
        Me.cboSched_Name.Name = "cboSched_Name"
        Me.cboSched_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSched_Name.Size = New System.Drawing.Size(158, 24)
        Me.cboSched_Name.TabIndex = 72
        '
        'txtReportFile
        '
        Me.txtReportFile.AcceptsReturn = True
        Me.txtReportFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtReportFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReportFile.Enabled = False
        Me.txtReportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReportFile.Location = New System.Drawing.Point(154, 51)
        Me.txtReportFile.MaxLength = 0
        Me.txtReportFile.Name = "txtReportFile"
        Me.txtReportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReportFile.Size = New System.Drawing.Size(454, 22)
        Me.txtReportFile.TabIndex = 73
        '
        'tabOptions
        '
        Me.tabOptions.BackColor = System.Drawing.SystemColors.Control
        Me.tabOptions.Controls.Add(Me.cmdExportOptions)
        Me.tabOptions.Controls.Add(Me.fraOpt_Export)
        Me.tabOptions.Controls.Add(Me.fraOpt_Printing)
        Me.tabOptions.Location = New System.Drawing.Point(4, 25)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOptions.Size = New System.Drawing.Size(641, 267)
        Me.tabOptions.TabIndex = 1
        Me.tabOptions.Text = "Options"
        '
        'cmdExportOptions
        '
        Me.cmdExportOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExportOptions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExportOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExportOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExportOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExportOptions.Location = New System.Drawing.Point(261, 16)
        Me.cmdExportOptions.Name = "cmdExportOptions"
        Me.cmdExportOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExportOptions.Size = New System.Drawing.Size(153, 24)
        Me.cmdExportOptions.TabIndex = 67
        Me.cmdExportOptions.Text = "Export Options"
        Me.cmdExportOptions.UseVisualStyleBackColor = True
        '
        'fraOpt_Export
        '
        Me.fraOpt_Export.Controls.Add(Me.chkDiscardData)
        Me.fraOpt_Export.Controls.Add(Me.chkDeleteFile)
        Me.fraOpt_Export.Controls.Add(Me.chkEncryptFile)
        Me.fraOpt_Export.Controls.Add(Me.chkEmailFile)
        Me.fraOpt_Export.Controls.Add(Me.chkOverwrite)
        Me.fraOpt_Export.Location = New System.Drawing.Point(13, 10)
        Me.fraOpt_Export.Name = "fraOpt_Export"
        Me.fraOpt_Export.Size = New System.Drawing.Size(242, 129)
        Me.fraOpt_Export.TabIndex = 37
        Me.fraOpt_Export.TabStop = False
        Me.fraOpt_Export.Text = "Export"
        '
        'chkDiscardData
        '
        Me.chkDiscardData.AutoSize = True
        Me.chkDiscardData.BackColor = System.Drawing.Color.Transparent
        Me.chkDiscardData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDiscardData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDiscardData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDiscardData.Location = New System.Drawing.Point(9, 19)
        Me.chkDiscardData.Name = "chkDiscardData"
        Me.chkDiscardData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDiscardData.Size = New System.Drawing.Size(137, 20)
        Me.chkDiscardData.TabIndex = 31
        Me.chkDiscardData.Text = "Discard saved data"
        Me.chkDiscardData.UseVisualStyleBackColor = False
        '
        'chkDeleteFile
        '
        Me.chkDeleteFile.AutoSize = True
        Me.chkDeleteFile.BackColor = System.Drawing.Color.Transparent
        Me.chkDeleteFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDeleteFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeleteFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDeleteFile.Location = New System.Drawing.Point(9, 100)
        Me.chkDeleteFile.Name = "chkDeleteFile"
        Me.chkDeleteFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDeleteFile.Size = New System.Drawing.Size(84, 20)
        Me.chkDeleteFile.TabIndex = 30
        Me.chkDeleteFile.Text = "Delete file"
        Me.chkDeleteFile.UseVisualStyleBackColor = False
        '
        'chkEncryptFile
        '
        Me.chkEncryptFile.AutoSize = True
        Me.chkEncryptFile.BackColor = System.Drawing.Color.Transparent
        Me.chkEncryptFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEncryptFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEncryptFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEncryptFile.Location = New System.Drawing.Point(9, 79)
        Me.chkEncryptFile.Name = "chkEncryptFile"
        Me.chkEncryptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEncryptFile.Size = New System.Drawing.Size(92, 20)
        Me.chkEncryptFile.TabIndex = 29
        Me.chkEncryptFile.Text = "Encrypt file"
        Me.chkEncryptFile.UseVisualStyleBackColor = False
        '
        'chkEmailFile
        '
        Me.chkEmailFile.AutoSize = True
        Me.chkEmailFile.BackColor = System.Drawing.Color.Transparent
        Me.chkEmailFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEmailFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmailFile.Location = New System.Drawing.Point(9, 59)
        Me.chkEmailFile.Name = "chkEmailFile"
        Me.chkEmailFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEmailFile.Size = New System.Drawing.Size(80, 20)
        Me.chkEmailFile.TabIndex = 28
        Me.chkEmailFile.Text = "Email file"
        Me.chkEmailFile.UseVisualStyleBackColor = False
        '
        'chkOverwrite
        '
        Me.chkOverwrite.AutoSize = True
        Me.chkOverwrite.BackColor = System.Drawing.Color.Transparent
        Me.chkOverwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOverwrite.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOverwrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOverwrite.Location = New System.Drawing.Point(9, 39)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOverwrite.Size = New System.Drawing.Size(100, 20)
        Me.chkOverwrite.TabIndex = 25
        Me.chkOverwrite.Text = "Overwrite file"
        Me.chkOverwrite.UseVisualStyleBackColor = False
        '
        'fraOpt_Printing
        '
        Me.fraOpt_Printing.Controls.Add(Me.chkPrint)
        Me.fraOpt_Printing.Controls.Add(Me.txtPrintCopies)
        Me.fraOpt_Printing.Controls.Add(Me.lblCopies)
        Me.fraOpt_Printing.Location = New System.Drawing.Point(13, 145)
        Me.fraOpt_Printing.Name = "fraOpt_Printing"
        Me.fraOpt_Printing.Size = New System.Drawing.Size(242, 53)
        Me.fraOpt_Printing.TabIndex = 33
        Me.fraOpt_Printing.TabStop = False
        Me.fraOpt_Printing.Text = "Printing"
        '
        'chkPrint
        '
        Me.chkPrint.AutoSize = True
        Me.chkPrint.BackColor = System.Drawing.Color.Transparent
        Me.chkPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrint.Location = New System.Drawing.Point(9, 21)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrint.Size = New System.Drawing.Size(54, 20)
        Me.chkPrint.TabIndex = 26
        Me.chkPrint.Text = "Print"
        Me.chkPrint.UseVisualStyleBackColor = False
        '
        'txtPrintCopies
        '
        Me.txtPrintCopies.AcceptsReturn = True
        Me.txtPrintCopies.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrintCopies.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintCopies.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintCopies.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrintCopies.Location = New System.Drawing.Point(114, 19)
        Me.txtPrintCopies.MaxLength = 0
        Me.txtPrintCopies.Name = "txtPrintCopies"
        Me.txtPrintCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintCopies.Size = New System.Drawing.Size(29, 22)
        Me.txtPrintCopies.TabIndex = 27
        Me.txtPrintCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCopies
        '
        Me.lblCopies.BackColor = System.Drawing.Color.Transparent
        Me.lblCopies.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopies.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopies.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopies.Location = New System.Drawing.Point(149, 22)
        Me.lblCopies.Name = "lblCopies"
        Me.lblCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopies.Size = New System.Drawing.Size(65, 17)
        Me.lblCopies.TabIndex = 29
        Me.lblCopies.Text = "Copies"
        '
        'tabLogon
        '
        Me.tabLogon.BackColor = System.Drawing.SystemColors.Control
        Me.tabLogon.Controls.Add(Me.txtServer)
        Me.tabLogon.Controls.Add(Me.txtDatabase)
        Me.tabLogon.Controls.Add(Me.txtUserName)
        Me.tabLogon.Controls.Add(Me.txtPassword)
        Me.tabLogon.Controls.Add(Me.lblServer)
        Me.tabLogon.Controls.Add(Me.lblDatabase)
        Me.tabLogon.Controls.Add(Me.lblUserID)
        Me.tabLogon.Controls.Add(Me.lblPassword)
        Me.tabLogon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabLogon.Location = New System.Drawing.Point(4, 25)
        Me.tabLogon.Name = "tabLogon"
        Me.tabLogon.Size = New System.Drawing.Size(641, 267)
        Me.tabLogon.TabIndex = 4
        Me.tabLogon.Text = "Logon"
        '
        'txtServer
        '
        Me.txtServer.AcceptsReturn = True
        Me.txtServer.BackColor = System.Drawing.SystemColors.Window
        Me.txtServer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtServer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtServer.Location = New System.Drawing.Point(149, 21)
        Me.txtServer.MaxLength = 0
        Me.txtServer.Name = "txtServer"
        Me.txtServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServer.Size = New System.Drawing.Size(113, 22)
        Me.txtServer.TabIndex = 40
        '
        'txtDatabase
        '
        Me.txtDatabase.AcceptsReturn = True
        Me.txtDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.txtDatabase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDatabase.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDatabase.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDatabase.Location = New System.Drawing.Point(149, 49)
        Me.txtDatabase.MaxLength = 0
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDatabase.Size = New System.Drawing.Size(113, 22)
        Me.txtDatabase.TabIndex = 41
        '
        'txtUserName
        '
        Me.txtUserName.AcceptsReturn = True
        Me.txtUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUserName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUserName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUserName.Location = New System.Drawing.Point(149, 77)
        Me.txtUserName.MaxLength = 0
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUserName.Size = New System.Drawing.Size(113, 22)
        Me.txtUserName.TabIndex = 42
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(149, 105)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(113, 22)
        Me.txtPassword.TabIndex = 43
        '
        'lblServer
        '
        Me.lblServer.BackColor = System.Drawing.Color.Transparent
        Me.lblServer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblServer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblServer.Location = New System.Drawing.Point(21, 25)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblServer.Size = New System.Drawing.Size(129, 17)
        Me.lblServer.TabIndex = 47
        Me.lblServer.Text = "Server"
        '
        'lblDatabase
        '
        Me.lblDatabase.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabase.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabase.Location = New System.Drawing.Point(21, 53)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabase.Size = New System.Drawing.Size(129, 17)
        Me.lblDatabase.TabIndex = 46
        Me.lblDatabase.Text = "Database"
        '
        'lblUserID
        '
        Me.lblUserID.BackColor = System.Drawing.Color.Transparent
        Me.lblUserID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserID.Location = New System.Drawing.Point(21, 81)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserID.Size = New System.Drawing.Size(129, 17)
        Me.lblUserID.TabIndex = 45
        Me.lblUserID.Text = "User ID"
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(21, 109)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(129, 17)
        Me.lblPassword.TabIndex = 44
        Me.lblPassword.Text = "Password"
        '
        'tabParameters
        '
        Me.tabParameters.BackColor = System.Drawing.SystemColors.Control
        Me.tabParameters.Controls.Add(Me.cmdAddParam)
        Me.tabParameters.Controls.Add(Me.lblParamVal)
        Me.tabParameters.Controls.Add(Me.cboParamValue)
        Me.tabParameters.Controls.Add(Me.lblParamName)
        Me.tabParameters.Controls.Add(Me.cboParamName)
        Me.tabParameters.Controls.Add(Me.grdParameters)
        Me.tabParameters.Location = New System.Drawing.Point(4, 25)
        Me.tabParameters.Name = "tabParameters"
        Me.tabParameters.Size = New System.Drawing.Size(641, 267)
        Me.tabParameters.TabIndex = 3
        Me.tabParameters.Text = "Parameters"
        '
        'cmdAddParam
        '
        Me.cmdAddParam.Location = New System.Drawing.Point(498, 7)
        Me.cmdAddParam.Name = "cmdAddParam"
        Me.cmdAddParam.Size = New System.Drawing.Size(82, 24)
        Me.cmdAddParam.TabIndex = 5
        Me.cmdAddParam.Text = "Add"
        Me.cmdAddParam.UseVisualStyleBackColor = True
        '
        'lblParamVal
        '
        Me.lblParamVal.AutoSize = True
        Me.lblParamVal.Location = New System.Drawing.Point(286, 10)
        Me.lblParamVal.Name = "lblParamVal"
        Me.lblParamVal.Size = New System.Drawing.Size(41, 16)
        Me.lblParamVal.TabIndex = 4
        Me.lblParamVal.Text = "Value"
        '
        'cboParamValue
        '
        Me.cboParamValue.FormattingEnabled = True
        Me.cboParamValue.Location = New System.Drawing.Point(335, 7)
        Me.cboParamValue.Name = "cboParamValue"
        Me.cboParamValue.Size = New System.Drawing.Size(157, 24)
        Me.cboParamValue.TabIndex = 3
        '
        'lblParamName
        '
        Me.lblParamName.AutoSize = True
        Me.lblParamName.Location = New System.Drawing.Point(3, 10)
        Me.lblParamName.Name = "lblParamName"
        Me.lblParamName.Size = New System.Drawing.Size(106, 16)
        Me.lblParamName.TabIndex = 2
        Me.lblParamName.Text = "Parameter Name"
        '
        'cboParamName
        '
        Me.cboParamName.FormattingEnabled = True
        Me.cboParamName.Location = New System.Drawing.Point(120, 7)
        Me.cboParamName.Name = "cboParamName"
        Me.cboParamName.Size = New System.Drawing.Size(157, 24)
        Me.cboParamName.TabIndex = 1
        '
        'grdParameters
        '
        Me.grdParameters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdParameters.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmParamName, Me.clmParamVal})
        Me.grdParameters.Location = New System.Drawing.Point(0, 37)
        Me.grdParameters.Name = "grdParameters"
        Me.grdParameters.Size = New System.Drawing.Size(638, 230)
        Me.grdParameters.TabIndex = 0
        '
        'clmParamName
        '
        Me.clmParamName.HeaderText = "Parameter"
        Me.clmParamName.Name = "clmParamName"
        '
        'clmParamVal
        '
        Me.clmParamVal.HeaderText = "Value"
        Me.clmParamVal.Name = "clmParamVal"
        '
        'tabEmail
        '
        Me.tabEmail.BackColor = System.Drawing.SystemColors.Control
        Me.tabEmail.Controls.Add(Me.cboEmail_Bcc)
        Me.tabEmail.Controls.Add(Me.cboEmail_Cc)
        Me.tabEmail.Controls.Add(Me.cboEmail_To)
        Me.tabEmail.Controls.Add(Me.cmdSched_Bcc)
        Me.tabEmail.Controls.Add(Me.cmdSched_Cc)
        Me.tabEmail.Controls.Add(Me.cmdSched_To)
        Me.tabEmail.Controls.Add(Me.txtEmail_Subject)
        Me.tabEmail.Controls.Add(Me.txtEmail_Text)
        Me.tabEmail.Controls.Add(Me.cboEmailType)
        Me.tabEmail.Controls.Add(Me.lblSubject)
        Me.tabEmail.Controls.Add(Me.lblMailType)
        Me.tabEmail.Location = New System.Drawing.Point(4, 25)
        Me.tabEmail.Name = "tabEmail"
        Me.tabEmail.Size = New System.Drawing.Size(641, 267)
        Me.tabEmail.TabIndex = 2
        Me.tabEmail.Text = "Email"
        '
        'cboEmail_Bcc
        '
        Me.cboEmail_Bcc.FormattingEnabled = True
        Me.cboEmail_Bcc.Location = New System.Drawing.Point(122, 73)
        Me.cboEmail_Bcc.Name = "cboEmail_Bcc"
        Me.cboEmail_Bcc.Size = New System.Drawing.Size(493, 24)
        Me.cboEmail_Bcc.TabIndex = 81
        '
        'cboEmail_Cc
        '
        Me.cboEmail_Cc.FormattingEnabled = True
        Me.cboEmail_Cc.Location = New System.Drawing.Point(122, 45)
        Me.cboEmail_Cc.Name = "cboEmail_Cc"
        Me.cboEmail_Cc.Size = New System.Drawing.Size(493, 24)
        Me.cboEmail_Cc.TabIndex = 80
        '
        'cboEmail_To
        '
        Me.cboEmail_To.FormattingEnabled = True
        Me.cboEmail_To.Location = New System.Drawing.Point(122, 17)
        Me.cboEmail_To.Name = "cboEmail_To"
        Me.cboEmail_To.Size = New System.Drawing.Size(325, 24)
        Me.cboEmail_To.TabIndex = 79
        '
        'cmdSched_Bcc
        '
        Me.cmdSched_Bcc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_Bcc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_Bcc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_Bcc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_Bcc.Location = New System.Drawing.Point(15, 73)
        Me.cmdSched_Bcc.Name = "cmdSched_Bcc"
        Me.cmdSched_Bcc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_Bcc.Size = New System.Drawing.Size(101, 24)
        Me.cmdSched_Bcc.TabIndex = 77
        Me.cmdSched_Bcc.Text = "Bcc..."
        Me.cmdSched_Bcc.UseVisualStyleBackColor = True
        '
        'cmdSched_Cc
        '
        Me.cmdSched_Cc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_Cc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_Cc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_Cc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_Cc.Location = New System.Drawing.Point(15, 45)
        Me.cmdSched_Cc.Name = "cmdSched_Cc"
        Me.cmdSched_Cc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_Cc.Size = New System.Drawing.Size(101, 24)
        Me.cmdSched_Cc.TabIndex = 76
        Me.cmdSched_Cc.Text = "Cc..."
        Me.cmdSched_Cc.UseVisualStyleBackColor = True
        '
        'cmdSched_To
        '
        Me.cmdSched_To.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_To.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_To.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_To.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_To.Location = New System.Drawing.Point(15, 17)
        Me.cmdSched_To.Name = "cmdSched_To"
        Me.cmdSched_To.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_To.Size = New System.Drawing.Size(101, 24)
        Me.cmdSched_To.TabIndex = 75
        Me.cmdSched_To.Text = "To..."
        Me.cmdSched_To.UseVisualStyleBackColor = True
        '
        'txtEmail_Subject
        '
        Me.txtEmail_Subject.AcceptsReturn = True
        Me.txtEmail_Subject.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail_Subject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail_Subject.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail_Subject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail_Subject.Location = New System.Drawing.Point(122, 101)
        Me.txtEmail_Subject.MaxLength = 0
        Me.txtEmail_Subject.Name = "txtEmail_Subject"
        Me.txtEmail_Subject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail_Subject.Size = New System.Drawing.Size(493, 22)
        Me.txtEmail_Subject.TabIndex = 71
        '
        'txtEmail_Text
        '
        Me.txtEmail_Text.AcceptsReturn = True
        Me.txtEmail_Text.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail_Text.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail_Text.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail_Text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail_Text.Location = New System.Drawing.Point(18, 132)
        Me.txtEmail_Text.MaxLength = 719
        Me.txtEmail_Text.Multiline = True
        Me.txtEmail_Text.Name = "txtEmail_Text"
        Me.txtEmail_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail_Text.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmail_Text.Size = New System.Drawing.Size(597, 116)
        Me.txtEmail_Text.TabIndex = 72
        '
        'cboEmailType
        '
        Me.cboEmailType.BackColor = System.Drawing.SystemColors.Window
        Me.cboEmailType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboEmailType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmailType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEmailType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEmailType.Location = New System.Drawing.Point(546, 17)
        Me.cboEmailType.Name = "cboEmailType"
        Me.cboEmailType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboEmailType.Size = New System.Drawing.Size(69, 24)
        Me.cboEmailType.TabIndex = 68
        '
        'lblSubject
        '
        Me.lblSubject.BackColor = System.Drawing.Color.Transparent
        Me.lblSubject.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubject.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubject.Location = New System.Drawing.Point(18, 106)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubject.Size = New System.Drawing.Size(101, 17)
        Me.lblSubject.TabIndex = 74
        Me.lblSubject.Text = "Subject"
        '
        'lblMailType
        '
        Me.lblMailType.BackColor = System.Drawing.Color.Transparent
        Me.lblMailType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMailType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMailType.Location = New System.Drawing.Point(450, 21)
        Me.lblMailType.Name = "lblMailType"
        Me.lblMailType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMailType.Size = New System.Drawing.Size(89, 17)
        Me.lblMailType.TabIndex = 73
        Me.lblMailType.Text = "Mail Type"
        Me.lblMailType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabShortcut
        '
        Me.tabShortcut.BackColor = System.Drawing.SystemColors.Control
        Me.tabShortcut.Controls.Add(Me.cmdShortcut)
        Me.tabShortcut.Controls.Add(Me.cmdCopyToClip)
        Me.tabShortcut.Controls.Add(Me.cmdRefresh)
        Me.tabShortcut.Controls.Add(Me.txtCommandLine)
        Me.tabShortcut.Location = New System.Drawing.Point(4, 25)
        Me.tabShortcut.Name = "tabShortcut"
        Me.tabShortcut.Size = New System.Drawing.Size(641, 267)
        Me.tabShortcut.TabIndex = 6
        Me.tabShortcut.Text = "Shortcut"
        '
        'cmdShortcut
        '
        Me.cmdShortcut.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcut.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShortcut.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShortcut.Location = New System.Drawing.Point(298, 19)
        Me.cmdShortcut.Name = "cmdShortcut"
        Me.cmdShortcut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShortcut.Size = New System.Drawing.Size(153, 24)
        Me.cmdShortcut.TabIndex = 72
        Me.cmdShortcut.Text = "Create Shortcut"
        Me.cmdShortcut.UseVisualStyleBackColor = True
        '
        'cmdCopyToClip
        '
        Me.cmdCopyToClip.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCopyToClip.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopyToClip.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopyToClip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopyToClip.Location = New System.Drawing.Point(153, 19)
        Me.cmdCopyToClip.Name = "cmdCopyToClip"
        Me.cmdCopyToClip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCopyToClip.Size = New System.Drawing.Size(139, 24)
        Me.cmdCopyToClip.TabIndex = 71
        Me.cmdCopyToClip.Text = "Clipboard"
        Me.cmdCopyToClip.UseVisualStyleBackColor = True
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefresh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRefresh.Location = New System.Drawing.Point(8, 19)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefresh.Size = New System.Drawing.Size(139, 24)
        Me.cmdRefresh.TabIndex = 70
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'txtCommandLine
        '
        Me.txtCommandLine.AcceptsReturn = True
        Me.txtCommandLine.BackColor = System.Drawing.SystemColors.Window
        Me.txtCommandLine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCommandLine.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommandLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCommandLine.Location = New System.Drawing.Point(8, 49)
        Me.txtCommandLine.MaxLength = 0
        Me.txtCommandLine.Multiline = True
        Me.txtCommandLine.Name = "txtCommandLine"
        Me.txtCommandLine.ReadOnly = True
        Me.txtCommandLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCommandLine.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCommandLine.Size = New System.Drawing.Size(625, 206)
        Me.txtCommandLine.TabIndex = 69
        Me.txtCommandLine.TabStop = False
        '
        'lstParamValues
        '
        Me.lstParamValues.BackColor = System.Drawing.SystemColors.Window
        Me.lstParamValues.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstParamValues.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstParamValues.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstParamValues.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstParamValues.ItemHeight = 16
        Me.lstParamValues.Location = New System.Drawing.Point(231, 298)
        Me.lstParamValues.Name = "lstParamValues"
        Me.lstParamValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstParamValues.Size = New System.Drawing.Size(161, 98)
        Me.lstParamValues.TabIndex = 78
        Me.lstParamValues.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(524, 310)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(109, 24)
        Me.cmdCancel.TabIndex = 67
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(409, 310)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(109, 24)
        Me.cmdSave.TabIndex = 66
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(115, 310)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(97, 24)
        Me.cmdNext.TabIndex = 63
        Me.cmdNext.Text = "Next >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBack.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBack.Location = New System.Drawing.Point(12, 310)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBack.Size = New System.Drawing.Size(97, 24)
        Me.cmdBack.TabIndex = 64
        Me.cmdBack.Text = "<< Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'frmCommandWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 346)
        Me.Controls.Add(Me.lstParamValues)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCommandWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Command Line Wizard"
        Me.tabMain.ResumeLayout(False)
        Me.tabStart.ResumeLayout(False)
        Me.tabStart.PerformLayout()
        Me.tabReport.ResumeLayout(False)
        Me.fraExportFile.ResumeLayout(False)
        Me.fraExportFile.PerformLayout()
        Me.fraReportFile.ResumeLayout(False)
        Me.fraReportFile.PerformLayout()
        Me.tabOptions.ResumeLayout(False)
        Me.fraOpt_Export.ResumeLayout(False)
        Me.fraOpt_Export.PerformLayout()
        Me.fraOpt_Printing.ResumeLayout(False)
        Me.fraOpt_Printing.PerformLayout()
        Me.tabLogon.ResumeLayout(False)
        Me.tabLogon.PerformLayout()
        Me.tabParameters.ResumeLayout(False)
        Me.tabParameters.PerformLayout()
        CType(Me.grdParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEmail.ResumeLayout(False)
        Me.tabEmail.PerformLayout()
        Me.tabShortcut.ResumeLayout(False)
        Me.tabShortcut.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabStart As System.Windows.Forms.TabPage
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents tabEmail As System.Windows.Forms.TabPage
    Friend WithEvents tabParameters As System.Windows.Forms.TabPage
    Friend WithEvents tabLogon As System.Windows.Forms.TabPage
    Public WithEvents cmdSched_Bcc As System.Windows.Forms.Button
    Public WithEvents cmdSched_Cc As System.Windows.Forms.Button
    Public WithEvents cmdSched_To As System.Windows.Forms.Button
    Public WithEvents txtEmail_Subject As System.Windows.Forms.TextBox
    Public WithEvents txtEmail_Text As System.Windows.Forms.TextBox
    Public WithEvents cboEmailType As System.Windows.Forms.ComboBox
    Public WithEvents lblSubject As System.Windows.Forms.Label
    Public WithEvents lblMailType As System.Windows.Forms.Label
    Public WithEvents txtServer As System.Windows.Forms.TextBox
    Public WithEvents txtDatabase As System.Windows.Forms.TextBox
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents lblServer As System.Windows.Forms.Label
    Public WithEvents lblDatabase As System.Windows.Forms.Label
    Public WithEvents lblUserID As System.Windows.Forms.Label
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents chkEmailFile As System.Windows.Forms.CheckBox
    Public WithEvents chkPrint As System.Windows.Forms.CheckBox
    Public WithEvents txtPrintCopies As System.Windows.Forms.TextBox
    Public WithEvents chkOverwrite As System.Windows.Forms.CheckBox
    Public WithEvents lblCopies As System.Windows.Forms.Label
    Public WithEvents lstParamValues As System.Windows.Forms.ListBox
    Friend WithEvents tabShortcut As System.Windows.Forms.TabPage
    Public WithEvents cmdCopyToClip As System.Windows.Forms.Button
    Public WithEvents cmdRefresh As System.Windows.Forms.Button
    Public WithEvents txtCommandLine As System.Windows.Forms.TextBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdShortcut As System.Windows.Forms.Button
    Public WithEvents cmdConfigFile As System.Windows.Forms.Button
    Public WithEvents txtConfigFile As System.Windows.Forms.TextBox
    Friend WithEvents optExistingFile As System.Windows.Forms.RadioButton
    Friend WithEvents optNewFile As System.Windows.Forms.RadioButton
    Public WithEvents cmdNext As System.Windows.Forms.Button
    Public WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents tabReport As System.Windows.Forms.TabPage
    Public WithEvents cmdExportFile As System.Windows.Forms.Button
    Public WithEvents cmdReportFile As System.Windows.Forms.Button
    Public WithEvents txtExportFile As System.Windows.Forms.TextBox
    Public WithEvents txtReportFile As System.Windows.Forms.TextBox
    Public WithEvents cboExportFormat As System.Windows.Forms.ComboBox
    Public WithEvents cboSched_Name As System.Windows.Forms.ComboBox
    Public WithEvents cboType As System.Windows.Forms.ComboBox
    Public WithEvents lblFormat As System.Windows.Forms.Label
    Public WithEvents lblSchedName As System.Windows.Forms.Label
    Public WithEvents lblReportType As System.Windows.Forms.Label
    Friend WithEvents fraReportFile As System.Windows.Forms.GroupBox
    Friend WithEvents fraExportFile As System.Windows.Forms.GroupBox
    Friend WithEvents grdParameters As System.Windows.Forms.DataGridView
    Friend WithEvents clmParamName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmParamVal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblParamName As System.Windows.Forms.Label
    Friend WithEvents cboParamName As System.Windows.Forms.ComboBox
    Friend WithEvents lblParamVal As System.Windows.Forms.Label
    Friend WithEvents cboParamValue As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAddParam As System.Windows.Forms.Button
    Friend WithEvents cboEmail_Cc As System.Windows.Forms.ComboBox
    Friend WithEvents cboEmail_To As System.Windows.Forms.ComboBox
    Friend WithEvents cboEmail_Bcc As System.Windows.Forms.ComboBox
    Friend WithEvents fraOpt_Printing As System.Windows.Forms.GroupBox
    Friend WithEvents fraOpt_Export As System.Windows.Forms.GroupBox
    Public WithEvents chkEncryptFile As System.Windows.Forms.CheckBox
    Public WithEvents chkDeleteFile As System.Windows.Forms.CheckBox
    Public WithEvents chkDiscardData As System.Windows.Forms.CheckBox
    Public WithEvents cmdExportOptions As System.Windows.Forms.Button
End Class
