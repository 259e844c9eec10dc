Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.chkDiscardData = New System.Windows.Forms.CheckBox
        Me.chkSaveParameters = New System.Windows.Forms.CheckBox
        Me.chkUseLastParameters = New System.Windows.Forms.CheckBox
        Me.chkAlwaysPromptLogon = New System.Windows.Forms.CheckBox
        Me.chkPrint = New System.Windows.Forms.CheckBox
        Me.cboExportFormat = New System.Windows.Forms.ComboBox
        Me.chkEmail = New System.Windows.Forms.CheckBox
        Me.chkDefaultEmailProgram = New System.Windows.Forms.CheckBox
        Me.chkPromptExportOptions = New System.Windows.Forms.CheckBox
        Me.chkSelectPrinter = New System.Windows.Forms.CheckBox
        Me.txtPrintCopies = New System.Windows.Forms.TextBox
        Me.chkSched_DeleteExportedFile = New System.Windows.Forms.CheckBox
        Me.chkSched_Email_File = New System.Windows.Forms.CheckBox
        Me.chkSched_Overwrite = New System.Windows.Forms.CheckBox
        Me.cmdSched_SelectPrinter = New System.Windows.Forms.Button
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_PrinterSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFile_OpenReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFile_Register = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_Register_Code = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_Register_Auto = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_Register_Unregister = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_Register_Status = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFile_Import = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_ImportOutlook = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_Import_CSV = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFile_ImportSched = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_ImportOldSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_Export = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_ExportSched = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFile_Data = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_DataOpenFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFile_DataCompact = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFile_DataBackupNow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_DataRestoreBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_DataRestoreBlank = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFile_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFile_ExitAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView_QL = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView_RS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuView_RefreshRecent = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuView_TabPos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView_TabPos_Top = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView_TabPos_Bottom = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuView_StatusBar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_EmailAdress = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_ServerInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_Variables = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_CommandWizard = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_Bar1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTools_Users = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_EmailList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_EmailAccounts = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_Bar2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTools_ReportLog = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_Bar3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTools_Barcode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_Options = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools_Manager = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp_Help = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp_OnlineHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp_OnlineHelpTrans = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp_SendSupportFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp_Bar1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelp_CheckUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp_Bar2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelp_About = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrReset = New System.Windows.Forms.Timer(Me.components)
        Me.imgReportList = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrSchedule = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTitleReset = New System.Windows.Forms.Timer(Me.components)
        Me.cdlOpenReportOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdlExportFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdlExportFileSave = New System.Windows.Forms.SaveFileDialog
        Me.cdlSelectPrinterOpen = New System.Windows.Forms.OpenFileDialog
        Me.cdlSelectPrinterSave = New System.Windows.Forms.SaveFileDialog
        Me.cdlSelectPrinterFont = New System.Windows.Forms.FontDialog
        Me.cdlSelectPrinterColor = New System.Windows.Forms.ColorDialog
        Me.cdlSelectPrinterPrint = New System.Windows.Forms.PrintDialog
        Me.fraOutputOpt = New System.Windows.Forms.GroupBox
        Me.optPreview = New System.Windows.Forms.RadioButton
        Me.optExport = New System.Windows.Forms.RadioButton
        Me.optQuickPrint = New System.Windows.Forms.RadioButton
        Me.chkPromptParameters = New System.Windows.Forms.CheckBox
        Me.fraExport = New System.Windows.Forms.GroupBox
        Me.chkExportToTemp = New System.Windows.Forms.CheckBox
        Me.chkEncryptFile = New System.Windows.Forms.CheckBox
        Me.lblExpFormat = New System.Windows.Forms.Label
        Me.fraPrint = New System.Windows.Forms.GroupBox
        Me.lblPrintCopies = New System.Windows.Forms.Label
        Me.trReportList = New System.Windows.Forms.TreeView
        Me.mnuPop_RecGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRecGrid_OpenFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid_Run = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRecGrid_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid_DeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRecGrid_Parameters = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid_Parameters_ClearThis = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid_Parameters_ClearAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRecGrid_Settings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRecGrid_AddReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid_AddFavorite = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid_RemFavorite = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecGrid5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRecGrid_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.lstSchedReports = New System.Windows.Forms.ListBox
        Me.fraSched_Stats = New System.Windows.Forms.GroupBox
        Me.txtSched_LastResult = New System.Windows.Forms.TextBox
        Me.txtSched_NextRun = New System.Windows.Forms.TextBox
        Me.txtSched_LastRun = New System.Windows.Forms.TextBox
        Me.lblLastResult = New System.Windows.Forms.Label
        Me.lblNextRun = New System.Windows.Forms.Label
        Me.lblLastRun = New System.Windows.Forms.Label
        Me.fraSched_Email = New System.Windows.Forms.GroupBox
        Me.chkSched_Attach = New System.Windows.Forms.CheckBox
        Me.cmdSched_Bcc = New System.Windows.Forms.Button
        Me.cmdSched_Cc = New System.Windows.Forms.Button
        Me.lstParamValues = New System.Windows.Forms.ListBox
        Me.cmdSched_To = New System.Windows.Forms.Button
        Me.txtSched_Email_Subject = New System.Windows.Forms.TextBox
        Me.txtSched_Email_Text = New System.Windows.Forms.TextBox
        Me.cboSched_EmailType = New System.Windows.Forms.ComboBox
        Me.chkSched_HTML_Email_Body = New System.Windows.Forms.CheckBox
        Me.txtSched_Email_To = New System.Windows.Forms.ComboBox
        Me.txtSched_Email_Cc = New System.Windows.Forms.ComboBox
        Me.txtSched_Email_Bcc = New System.Windows.Forms.ComboBox
        Me.cboSched_EmailAccount = New System.Windows.Forms.ComboBox
        Me.lblSubject = New System.Windows.Forms.Label
        Me.lblMailType = New System.Windows.Forms.Label
        Me.lblMailAccount = New System.Windows.Forms.Label
        Me.fraSched_Export = New System.Windows.Forms.GroupBox
        Me.cmdSched_ExportOptions = New System.Windows.Forms.Button
        Me.chkSched_DontEmailEmpty = New System.Windows.Forms.CheckBox
        Me.chkSched_EncryptFile = New System.Windows.Forms.CheckBox
        Me.cmdSched_ExportFile = New System.Windows.Forms.Button
        Me.chkSched_Print = New System.Windows.Forms.CheckBox
        Me.txtSched_ExportFile = New System.Windows.Forms.TextBox
        Me.cboSched_ExportFormat = New System.Windows.Forms.ComboBox
        Me.txtSched_PrintCopies = New System.Windows.Forms.TextBox
        Me.lblSched_ExportFile = New System.Windows.Forms.Label
        Me.lblExportFormat = New System.Windows.Forms.Label
        Me.lblExportCopies = New System.Windows.Forms.Label
        Me.fraSched_Main = New System.Windows.Forms.GroupBox
        Me.cmdSched_ReportFile = New System.Windows.Forms.Button
        Me.cboSched_Type = New System.Windows.Forms.ComboBox
        Me.txtSched_ReportFile = New System.Windows.Forms.TextBox
        Me.txtSched_SchedName = New System.Windows.Forms.TextBox
        Me.lblSchedType = New System.Windows.Forms.Label
        Me.lblReportName = New System.Windows.Forms.Label
        Me.lblSched_ReportFile = New System.Windows.Forms.Label
        Me.fraSched_RunTimes = New System.Windows.Forms.GroupBox
        Me.cboSched_SchedUnit = New System.Windows.Forms.ComboBox
        Me.chkSched_Mon = New System.Windows.Forms.CheckBox
        Me.chkSched_Sun = New System.Windows.Forms.CheckBox
        Me.chkSched_Tue = New System.Windows.Forms.CheckBox
        Me.chkSched_Wed = New System.Windows.Forms.CheckBox
        Me.chkSched_Thu = New System.Windows.Forms.CheckBox
        Me.chkSched_Fri = New System.Windows.Forms.CheckBox
        Me.chkSched_Sat = New System.Windows.Forms.CheckBox
        Me.txtSched_SchedIncrement = New System.Windows.Forms.TextBox
        Me.txtSched_SchedMinPastHr = New System.Windows.Forms.TextBox
        Me.lblFrequency = New System.Windows.Forms.Label
        Me.dtSched_StartTime = New System.Windows.Forms.DateTimePicker
        Me.lblSched_Minutes = New System.Windows.Forms.Label
        Me.lblSched_Hours = New System.Windows.Forms.Label
        Me.dtSched_StartDate = New System.Windows.Forms.DateTimePicker
        Me.lblSched_MinPast = New System.Windows.Forms.Label
        Me.lblSched_DOM = New System.Windows.Forms.Label
        Me.lblSched_SchedIncrement = New System.Windows.Forms.Label
        Me.lblSched_StartDate = New System.Windows.Forms.Label
        Me.lblSched_StartTime = New System.Windows.Forms.Label
        Me.chkSched_Enabled = New System.Windows.Forms.CheckBox
        Me.fraSchedLogonInfo = New System.Windows.Forms.GroupBox
        Me.cmdSched_Advanced = New System.Windows.Forms.Button
        Me.txtSchedUserName = New System.Windows.Forms.TextBox
        Me.txtSchedPassword = New System.Windows.Forms.TextBox
        Me.lblUserID = New System.Windows.Forms.Label
        Me.lblUserPass = New System.Windows.Forms.Label
        Me.tabMain = New System.Windows.Forms.TabControl
        Me._QuickLaunch = New System.Windows.Forms.TabPage
        Me.grdRecent = New System.Windows.Forms.DataGridView
        Me.clmReportName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmFullPath = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmLastRun = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._Scheduler = New System.Windows.Forms.TabPage
        Me.grdReportParams = New System.Windows.Forms.DataGridView
        Me.clmParamNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmParamVal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSchedID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmIDNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mnuPop_Param = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuParam_Zoom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuParam_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuParam_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuParam_DeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPop_SysTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSysTray_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSysTray_Restore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPop_Sched = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSched_Run = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSched_New = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_Edit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSched_ChangeNextRun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_UpdateNextRunTimes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSched_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_DeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSched_Enabled = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_ServiceEnabled = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSched_ViewLog = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSched_ServiceLog = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_ServiceLog_Level0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_ServiceLog_Level1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_ServiceLog_Level2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_ServiceLog_Level3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSched_ServiceLog_ViewLog = New System.Windows.Forms.ToolStripMenuItem
        Me.tsQuickLaunch = New System.Windows.Forms.ToolStrip
        Me.tsbOpenReportFile = New System.Windows.Forms.ToolStripButton
        Me.tsbRunSelectedReport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.cboReportSearch = New System.Windows.Forms.ToolStripComboBox
        Me.tsReportScheduler = New System.Windows.Forms.ToolStrip
        Me.tsbSched_New = New System.Windows.Forms.ToolStripButton
        Me.tsbSched_Edit = New System.Windows.Forms.ToolStripButton
        Me.tsbSched_Cancel = New System.Windows.Forms.ToolStripButton
        Me.tsbSched_Save = New System.Windows.Forms.ToolStripButton
        Me.tsbSched_Copy = New System.Windows.Forms.ToolStripButton
        Me.tsbSched_Delete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbSched_RunNow = New System.Windows.Forms.ToolStripButton
        Me.notScheduler = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.stsStatusStrip = New System.Windows.Forms.StatusStrip
        Me.pbStatusBar = New System.Windows.Forms.ToolStripProgressBar
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.tmrProgressBar = New System.Windows.Forms.Timer(Me.components)
        Me.mnuFile_SchedReportCSV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMain.SuspendLayout()
        Me.fraOutputOpt.SuspendLayout()
        Me.fraExport.SuspendLayout()
        Me.fraPrint.SuspendLayout()
        Me.mnuPop_RecGrid.SuspendLayout()
        Me.fraSched_Stats.SuspendLayout()
        Me.fraSched_Email.SuspendLayout()
        Me.fraSched_Export.SuspendLayout()
        Me.fraSched_Main.SuspendLayout()
        Me.fraSched_RunTimes.SuspendLayout()
        Me.fraSchedLogonInfo.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me._QuickLaunch.SuspendLayout()
        CType(Me.grdRecent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Scheduler.SuspendLayout()
        CType(Me.grdReportParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuPop_Param.SuspendLayout()
        Me.mnuPop_SysTray.SuspendLayout()
        Me.mnuPop_Sched.SuspendLayout()
        Me.tsQuickLaunch.SuspendLayout()
        Me.tsReportScheduler.SuspendLayout()
        Me.stsStatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkDiscardData
        '
        Me.chkDiscardData.AutoSize = True
        Me.chkDiscardData.BackColor = System.Drawing.SystemColors.Control
        Me.chkDiscardData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDiscardData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDiscardData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDiscardData.Location = New System.Drawing.Point(8, 104)
        Me.chkDiscardData.Name = "chkDiscardData"
        Me.chkDiscardData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDiscardData.Size = New System.Drawing.Size(174, 20)
        Me.chkDiscardData.TabIndex = 14
        Me.chkDiscardData.Text = "Discard saved report data"
        Me.chkDiscardData.UseVisualStyleBackColor = False
        '
        'chkSaveParameters
        '
        Me.chkSaveParameters.AutoSize = True
        Me.chkSaveParameters.BackColor = System.Drawing.SystemColors.Control
        Me.chkSaveParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSaveParameters.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveParameters.Location = New System.Drawing.Point(8, 128)
        Me.chkSaveParameters.Name = "chkSaveParameters"
        Me.chkSaveParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSaveParameters.Size = New System.Drawing.Size(208, 20)
        Me.chkSaveParameters.TabIndex = 15
        Me.chkSaveParameters.Text = "Save previous parameter values"
        Me.chkSaveParameters.UseVisualStyleBackColor = False
        '
        'chkUseLastParameters
        '
        Me.chkUseLastParameters.AutoSize = True
        Me.chkUseLastParameters.BackColor = System.Drawing.SystemColors.Control
        Me.chkUseLastParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseLastParameters.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseLastParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseLastParameters.Location = New System.Drawing.Point(28, 152)
        Me.chkUseLastParameters.Name = "chkUseLastParameters"
        Me.chkUseLastParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseLastParameters.Size = New System.Drawing.Size(177, 20)
        Me.chkUseLastParameters.TabIndex = 16
        Me.chkUseLastParameters.Text = "Use last parameter values"
        Me.chkUseLastParameters.UseVisualStyleBackColor = False
        '
        'chkAlwaysPromptLogon
        '
        Me.chkAlwaysPromptLogon.AutoSize = True
        Me.chkAlwaysPromptLogon.BackColor = System.Drawing.SystemColors.Control
        Me.chkAlwaysPromptLogon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlwaysPromptLogon.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlwaysPromptLogon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAlwaysPromptLogon.Location = New System.Drawing.Point(8, 80)
        Me.chkAlwaysPromptLogon.Name = "chkAlwaysPromptLogon"
        Me.chkAlwaysPromptLogon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlwaysPromptLogon.Size = New System.Drawing.Size(186, 20)
        Me.chkAlwaysPromptLogon.TabIndex = 13
        Me.chkAlwaysPromptLogon.Text = "Always prompt for login info"
        Me.chkAlwaysPromptLogon.UseVisualStyleBackColor = False
        '
        'chkPrint
        '
        Me.chkPrint.AutoSize = True
        Me.chkPrint.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrint.Location = New System.Drawing.Point(8, 117)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrint.Size = New System.Drawing.Size(86, 20)
        Me.chkPrint.TabIndex = 20
        Me.chkPrint.Text = "Print copy"
        Me.chkPrint.UseVisualStyleBackColor = False
        '
        'cboExportFormat
        '
        Me.cboExportFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cboExportFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboExportFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExportFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboExportFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboExportFormat.Location = New System.Drawing.Point(8, 40)
        Me.cboExportFormat.Name = "cboExportFormat"
        Me.cboExportFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboExportFormat.Size = New System.Drawing.Size(225, 24)
        Me.cboExportFormat.TabIndex = 18
        '
        'chkEmail
        '
        Me.chkEmail.AutoSize = True
        Me.chkEmail.BackColor = System.Drawing.SystemColors.Control
        Me.chkEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmail.Location = New System.Drawing.Point(8, 166)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEmail.Size = New System.Drawing.Size(103, 20)
        Me.chkEmail.TabIndex = 22
        Me.chkEmail.Text = "Email a copy"
        Me.chkEmail.UseVisualStyleBackColor = False
        '
        'chkDefaultEmailProgram
        '
        Me.chkDefaultEmailProgram.AutoSize = True
        Me.chkDefaultEmailProgram.BackColor = System.Drawing.SystemColors.Control
        Me.chkDefaultEmailProgram.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDefaultEmailProgram.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDefaultEmailProgram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDefaultEmailProgram.Location = New System.Drawing.Point(27, 190)
        Me.chkDefaultEmailProgram.Name = "chkDefaultEmailProgram"
        Me.chkDefaultEmailProgram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDefaultEmailProgram.Size = New System.Drawing.Size(178, 20)
        Me.chkDefaultEmailProgram.TabIndex = 23
        Me.chkDefaultEmailProgram.Text = "Use default email program"
        Me.chkDefaultEmailProgram.UseVisualStyleBackColor = False
        '
        'chkPromptExportOptions
        '
        Me.chkPromptExportOptions.AutoSize = True
        Me.chkPromptExportOptions.BackColor = System.Drawing.SystemColors.Control
        Me.chkPromptExportOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPromptExportOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPromptExportOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPromptExportOptions.Location = New System.Drawing.Point(8, 141)
        Me.chkPromptExportOptions.Name = "chkPromptExportOptions"
        Me.chkPromptExportOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPromptExportOptions.Size = New System.Drawing.Size(173, 20)
        Me.chkPromptExportOptions.TabIndex = 21
        Me.chkPromptExportOptions.Text = "Prompt for export options"
        Me.chkPromptExportOptions.UseVisualStyleBackColor = False
        '
        'chkSelectPrinter
        '
        Me.chkSelectPrinter.AutoSize = True
        Me.chkSelectPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.chkSelectPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSelectPrinter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSelectPrinter.Location = New System.Drawing.Point(8, 20)
        Me.chkSelectPrinter.Name = "chkSelectPrinter"
        Me.chkSelectPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSelectPrinter.Size = New System.Drawing.Size(106, 20)
        Me.chkSelectPrinter.TabIndex = 24
        Me.chkSelectPrinter.Text = "Select Printer"
        Me.chkSelectPrinter.UseVisualStyleBackColor = False
        '
        'txtPrintCopies
        '
        Me.txtPrintCopies.AcceptsReturn = True
        Me.txtPrintCopies.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrintCopies.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrintCopies.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintCopies.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrintCopies.Location = New System.Drawing.Point(8, 44)
        Me.txtPrintCopies.MaxLength = 0
        Me.txtPrintCopies.Name = "txtPrintCopies"
        Me.txtPrintCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintCopies.Size = New System.Drawing.Size(29, 22)
        Me.txtPrintCopies.TabIndex = 25
        Me.txtPrintCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkSched_DeleteExportedFile
        '
        Me.chkSched_DeleteExportedFile.AutoSize = True
        Me.chkSched_DeleteExportedFile.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_DeleteExportedFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_DeleteExportedFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_DeleteExportedFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_DeleteExportedFile.Location = New System.Drawing.Point(96, 102)
        Me.chkSched_DeleteExportedFile.Name = "chkSched_DeleteExportedFile"
        Me.chkSched_DeleteExportedFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_DeleteExportedFile.Size = New System.Drawing.Size(89, 20)
        Me.chkSched_DeleteExportedFile.TabIndex = 79
        Me.chkSched_DeleteExportedFile.Text = "Delete File"
        Me.chkSched_DeleteExportedFile.UseVisualStyleBackColor = False
        '
        'chkSched_Email_File
        '
        Me.chkSched_Email_File.AutoSize = True
        Me.chkSched_Email_File.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Email_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Email_File.Enabled = False
        Me.chkSched_Email_File.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Email_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Email_File.Location = New System.Drawing.Point(8, 102)
        Me.chkSched_Email_File.Name = "chkSched_Email_File"
        Me.chkSched_Email_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Email_File.Size = New System.Drawing.Size(85, 20)
        Me.chkSched_Email_File.TabIndex = 78
        Me.chkSched_Email_File.Text = "Email File"
        Me.chkSched_Email_File.UseVisualStyleBackColor = False
        '
        'chkSched_Overwrite
        '
        Me.chkSched_Overwrite.AutoSize = True
        Me.chkSched_Overwrite.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Overwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Overwrite.Enabled = False
        Me.chkSched_Overwrite.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Overwrite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Overwrite.Location = New System.Drawing.Point(9, 76)
        Me.chkSched_Overwrite.Name = "chkSched_Overwrite"
        Me.chkSched_Overwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Overwrite.Size = New System.Drawing.Size(84, 20)
        Me.chkSched_Overwrite.TabIndex = 75
        Me.chkSched_Overwrite.Text = "Overwrite "
        Me.chkSched_Overwrite.UseVisualStyleBackColor = False
        '
        'cmdSched_SelectPrinter
        '
        Me.cmdSched_SelectPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_SelectPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_SelectPrinter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_SelectPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_SelectPrinter.Image = CType(resources.GetObject("cmdSched_SelectPrinter.Image"), System.Drawing.Image)
        Me.cmdSched_SelectPrinter.Location = New System.Drawing.Point(328, 52)
        Me.cmdSched_SelectPrinter.Name = "cmdSched_SelectPrinter"
        Me.cmdSched_SelectPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_SelectPrinter.Size = New System.Drawing.Size(24, 24)
        Me.cmdSched_SelectPrinter.TabIndex = 59
        Me.cmdSched_SelectPrinter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSched_SelectPrinter.UseVisualStyleBackColor = True
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuTools, Me.mnuHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(941, 24)
        Me.mnuMain.TabIndex = 31
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_PrinterSetup, Me.mnuFile1, Me.mnuFile_OpenReport, Me.mnuFile2, Me.mnuFile_Register, Me.mnuFile3, Me.mnuFile_Import, Me.mnuFile_Export, Me.mnuFile4, Me.mnuFile_Data, Me.mnuFile5, Me.mnuFile_Exit, Me.mnuFile_ExitAll})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "File"
        '
        'mnuFile_PrinterSetup
        '
        Me.mnuFile_PrinterSetup.Name = "mnuFile_PrinterSetup"
        Me.mnuFile_PrinterSetup.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_PrinterSetup.Text = "Printer Setup"
        Me.mnuFile_PrinterSetup.Visible = False
        '
        'mnuFile1
        '
        Me.mnuFile1.Name = "mnuFile1"
        Me.mnuFile1.Size = New System.Drawing.Size(181, 6)
        Me.mnuFile1.Visible = False
        '
        'mnuFile_OpenReport
        '
        Me.mnuFile_OpenReport.Name = "mnuFile_OpenReport"
        Me.mnuFile_OpenReport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFile_OpenReport.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_OpenReport.Text = "Open Report"
        '
        'mnuFile2
        '
        Me.mnuFile2.Name = "mnuFile2"
        Me.mnuFile2.Size = New System.Drawing.Size(181, 6)
        '
        'mnuFile_Register
        '
        Me.mnuFile_Register.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_Register_Code, Me.mnuFile_Register_Auto, Me.mnuFile_Register_Unregister, Me.mnuFile_Register_Status})
        Me.mnuFile_Register.Name = "mnuFile_Register"
        Me.mnuFile_Register.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_Register.Text = "Register"
        '
        'mnuFile_Register_Code
        '
        Me.mnuFile_Register_Code.Name = "mnuFile_Register_Code"
        Me.mnuFile_Register_Code.Size = New System.Drawing.Size(148, 22)
        Me.mnuFile_Register_Code.Text = "Enter Code"
        '
        'mnuFile_Register_Auto
        '
        Me.mnuFile_Register_Auto.Name = "mnuFile_Register_Auto"
        Me.mnuFile_Register_Auto.Size = New System.Drawing.Size(148, 22)
        Me.mnuFile_Register_Auto.Text = "Auto Register"
        '
        'mnuFile_Register_Unregister
        '
        Me.mnuFile_Register_Unregister.Name = "mnuFile_Register_Unregister"
        Me.mnuFile_Register_Unregister.Size = New System.Drawing.Size(148, 22)
        Me.mnuFile_Register_Unregister.Text = "Unregister"
        '
        'mnuFile_Register_Status
        '
        Me.mnuFile_Register_Status.Name = "mnuFile_Register_Status"
        Me.mnuFile_Register_Status.Size = New System.Drawing.Size(148, 22)
        Me.mnuFile_Register_Status.Text = "License Status"
        '
        'mnuFile3
        '
        Me.mnuFile3.Name = "mnuFile3"
        Me.mnuFile3.Size = New System.Drawing.Size(181, 6)
        '
        'mnuFile_Import
        '
        Me.mnuFile_Import.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_ImportOutlook, Me.mnuFile_Import_CSV, Me.ToolStripSeparator14, Me.mnuFile_ImportSched, Me.mnuFile_ImportOldSettings})
        Me.mnuFile_Import.Name = "mnuFile_Import"
        Me.mnuFile_Import.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_Import.Text = "Import"
        '
        'mnuFile_ImportOutlook
        '
        Me.mnuFile_ImportOutlook.Name = "mnuFile_ImportOutlook"
        Me.mnuFile_ImportOutlook.Size = New System.Drawing.Size(328, 22)
        Me.mnuFile_ImportOutlook.Text = "Contacts from Outlook"
        '
        'mnuFile_Import_CSV
        '
        Me.mnuFile_Import_CSV.Name = "mnuFile_Import_CSV"
        Me.mnuFile_Import_CSV.Size = New System.Drawing.Size(328, 22)
        Me.mnuFile_Import_CSV.Text = "Contacts from CSV File"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(325, 6)
        '
        'mnuFile_ImportSched
        '
        Me.mnuFile_ImportSched.Name = "mnuFile_ImportSched"
        Me.mnuFile_ImportSched.Size = New System.Drawing.Size(328, 22)
        Me.mnuFile_ImportSched.Text = "Report schedules"
        '
        'mnuFile_ImportOldSettings
        '
        Me.mnuFile_ImportOldSettings.Name = "mnuFile_ImportOldSettings"
        Me.mnuFile_ImportOldSettings.Size = New System.Drawing.Size(328, 22)
        Me.mnuFile_ImportOldSettings.Text = "Schedules and settings from old Report.mdb file"
        '
        'mnuFile_Export
        '
        Me.mnuFile_Export.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_ExportSched, Me.mnuFile_SchedReportCSV})
        Me.mnuFile_Export.Name = "mnuFile_Export"
        Me.mnuFile_Export.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_Export.Text = "Export"
        '
        'mnuFile_ExportSched
        '
        Me.mnuFile_ExportSched.Name = "mnuFile_ExportSched"
        Me.mnuFile_ExportSched.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_ExportSched.Text = "Report schedules"
        '
        'mnuFile4
        '
        Me.mnuFile4.Name = "mnuFile4"
        Me.mnuFile4.Size = New System.Drawing.Size(181, 6)
        '
        'mnuFile_Data
        '
        Me.mnuFile_Data.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_DataOpenFolder, Me.ToolStripSeparator12, Me.mnuFile_DataCompact, Me.ToolStripSeparator11, Me.mnuFile_DataBackupNow, Me.mnuFile_DataRestoreBackup, Me.mnuFile_DataRestoreBlank})
        Me.mnuFile_Data.Name = "mnuFile_Data"
        Me.mnuFile_Data.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_Data.Text = "BradaTo Data"
        '
        'mnuFile_DataOpenFolder
        '
        Me.mnuFile_DataOpenFolder.Name = "mnuFile_DataOpenFolder"
        Me.mnuFile_DataOpenFolder.Size = New System.Drawing.Size(192, 22)
        Me.mnuFile_DataOpenFolder.Text = "Open data folder"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(189, 6)
        '
        'mnuFile_DataCompact
        '
        Me.mnuFile_DataCompact.Name = "mnuFile_DataCompact"
        Me.mnuFile_DataCompact.Size = New System.Drawing.Size(192, 22)
        Me.mnuFile_DataCompact.Text = "Compact database file"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(189, 6)
        '
        'mnuFile_DataBackupNow
        '
        Me.mnuFile_DataBackupNow.Name = "mnuFile_DataBackupNow"
        Me.mnuFile_DataBackupNow.Size = New System.Drawing.Size(192, 22)
        Me.mnuFile_DataBackupNow.Text = "Backup now"
        '
        'mnuFile_DataRestoreBackup
        '
        Me.mnuFile_DataRestoreBackup.Name = "mnuFile_DataRestoreBackup"
        Me.mnuFile_DataRestoreBackup.Size = New System.Drawing.Size(192, 22)
        Me.mnuFile_DataRestoreBackup.Text = "Restore backup"
        '
        'mnuFile_DataRestoreBlank
        '
        Me.mnuFile_DataRestoreBlank.Name = "mnuFile_DataRestoreBlank"
        Me.mnuFile_DataRestoreBlank.Size = New System.Drawing.Size(192, 22)
        Me.mnuFile_DataRestoreBlank.Text = "Restore blank data file"
        '
        'mnuFile5
        '
        Me.mnuFile5.Name = "mnuFile5"
        Me.mnuFile5.Size = New System.Drawing.Size(181, 6)
        '
        'mnuFile_Exit
        '
        Me.mnuFile_Exit.Name = "mnuFile_Exit"
        Me.mnuFile_Exit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuFile_Exit.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_Exit.Text = "Exit"
        '
        'mnuFile_ExitAll
        '
        Me.mnuFile_ExitAll.Name = "mnuFile_ExitAll"
        Me.mnuFile_ExitAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuFile_ExitAll.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_ExitAll.Text = "Exit All"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_QL, Me.mnuView_RS, Me.mnuView1, Me.mnuView_RefreshRecent, Me.ToolStripSeparator9, Me.mnuView_TabPos, Me.ToolStripSeparator10, Me.mnuView_StatusBar})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "View"
        '
        'mnuView_QL
        '
        Me.mnuView_QL.Name = "mnuView_QL"
        Me.mnuView_QL.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuView_QL.Size = New System.Drawing.Size(185, 22)
        Me.mnuView_QL.Text = "Quick Launch"
        '
        'mnuView_RS
        '
        Me.mnuView_RS.Name = "mnuView_RS"
        Me.mnuView_RS.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuView_RS.Size = New System.Drawing.Size(185, 22)
        Me.mnuView_RS.Text = "Report Scheduler"
        '
        'mnuView1
        '
        Me.mnuView1.Name = "mnuView1"
        Me.mnuView1.Size = New System.Drawing.Size(182, 6)
        '
        'mnuView_RefreshRecent
        '
        Me.mnuView_RefreshRecent.Name = "mnuView_RefreshRecent"
        Me.mnuView_RefreshRecent.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuView_RefreshRecent.Size = New System.Drawing.Size(185, 22)
        Me.mnuView_RefreshRecent.Text = "Refresh report list"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(182, 6)
        '
        'mnuView_TabPos
        '
        Me.mnuView_TabPos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView_TabPos_Top, Me.mnuView_TabPos_Bottom})
        Me.mnuView_TabPos.Name = "mnuView_TabPos"
        Me.mnuView_TabPos.Size = New System.Drawing.Size(185, 22)
        Me.mnuView_TabPos.Text = "Tab position"
        '
        'mnuView_TabPos_Top
        '
        Me.mnuView_TabPos_Top.Name = "mnuView_TabPos_Top"
        Me.mnuView_TabPos_Top.Size = New System.Drawing.Size(114, 22)
        Me.mnuView_TabPos_Top.Text = "Top"
        '
        'mnuView_TabPos_Bottom
        '
        Me.mnuView_TabPos_Bottom.Name = "mnuView_TabPos_Bottom"
        Me.mnuView_TabPos_Bottom.Size = New System.Drawing.Size(114, 22)
        Me.mnuView_TabPos_Bottom.Text = "Bottom"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(182, 6)
        '
        'mnuView_StatusBar
        '
        Me.mnuView_StatusBar.Name = "mnuView_StatusBar"
        Me.mnuView_StatusBar.Size = New System.Drawing.Size(185, 22)
        Me.mnuView_StatusBar.Text = "Status Bar"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTools_EmailAdress, Me.mnuTools_ServerInfo, Me.mnuTools_Variables, Me.mnuTools_CommandWizard, Me.mnuTools_Bar1, Me.mnuTools_Users, Me.mnuTools_EmailList, Me.mnuTools_EmailAccounts, Me.mnuTools_Bar2, Me.mnuTools_ReportLog, Me.mnuTools_Bar3, Me.mnuTools_Barcode, Me.mnuTools_Options, Me.mnuTools_Manager})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(48, 20)
        Me.mnuTools.Text = "Tools"
        '
        'mnuTools_EmailAdress
        '
        Me.mnuTools_EmailAdress.Name = "mnuTools_EmailAdress"
        Me.mnuTools_EmailAdress.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_EmailAdress.Text = "Contact List"
        '
        'mnuTools_ServerInfo
        '
        Me.mnuTools_ServerInfo.Name = "mnuTools_ServerInfo"
        Me.mnuTools_ServerInfo.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_ServerInfo.Text = "Server Info"
        '
        'mnuTools_Variables
        '
        Me.mnuTools_Variables.Name = "mnuTools_Variables"
        Me.mnuTools_Variables.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_Variables.Text = "Variable settings"
        '
        'mnuTools_CommandWizard
        '
        Me.mnuTools_CommandWizard.Name = "mnuTools_CommandWizard"
        Me.mnuTools_CommandWizard.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_CommandWizard.Text = "Command Line Wizard"
        '
        'mnuTools_Bar1
        '
        Me.mnuTools_Bar1.Name = "mnuTools_Bar1"
        Me.mnuTools_Bar1.Size = New System.Drawing.Size(201, 6)
        '
        'mnuTools_Users
        '
        Me.mnuTools_Users.Name = "mnuTools_Users"
        Me.mnuTools_Users.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_Users.Text = "Manage Users"
        '
        'mnuTools_EmailList
        '
        Me.mnuTools_EmailList.Name = "mnuTools_EmailList"
        Me.mnuTools_EmailList.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_EmailList.Text = "Email Lists"
        '
        'mnuTools_EmailAccounts
        '
        Me.mnuTools_EmailAccounts.Name = "mnuTools_EmailAccounts"
        Me.mnuTools_EmailAccounts.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_EmailAccounts.Text = "Email Accounts"
        '
        'mnuTools_Bar2
        '
        Me.mnuTools_Bar2.Name = "mnuTools_Bar2"
        Me.mnuTools_Bar2.Size = New System.Drawing.Size(201, 6)
        '
        'mnuTools_ReportLog
        '
        Me.mnuTools_ReportLog.Name = "mnuTools_ReportLog"
        Me.mnuTools_ReportLog.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuTools_ReportLog.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_ReportLog.Text = "Report Log"
        '
        'mnuTools_Bar3
        '
        Me.mnuTools_Bar3.Name = "mnuTools_Bar3"
        Me.mnuTools_Bar3.Size = New System.Drawing.Size(201, 6)
        '
        'mnuTools_Barcode
        '
        Me.mnuTools_Barcode.Name = "mnuTools_Barcode"
        Me.mnuTools_Barcode.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_Barcode.Text = "Barcode scanner options"
        '
        'mnuTools_Options
        '
        Me.mnuTools_Options.Name = "mnuTools_Options"
        Me.mnuTools_Options.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuTools_Options.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_Options.Text = "Options"
        '
        'mnuTools_Manager
        '
        Me.mnuTools_Manager.Name = "mnuTools_Manager"
        Me.mnuTools_Manager.Size = New System.Drawing.Size(204, 22)
        Me.mnuTools_Manager.Text = "BradaTo Manager"
        Me.mnuTools_Manager.Visible = False
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp_Help, Me.mnuHelp_OnlineHelp, Me.mnuHelp_OnlineHelpTrans, Me.mnuHelp_SendSupportFiles, Me.mnuHelp_Bar1, Me.mnuHelp_CheckUpdate, Me.mnuHelp_Bar2, Me.mnuHelp_About})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "Help"
        '
        'mnuHelp_Help
        '
        Me.mnuHelp_Help.Name = "mnuHelp_Help"
        Me.mnuHelp_Help.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHelp_Help.Size = New System.Drawing.Size(246, 22)
        Me.mnuHelp_Help.Text = "Help"
        '
        'mnuHelp_OnlineHelp
        '
        Me.mnuHelp_OnlineHelp.Name = "mnuHelp_OnlineHelp"
        Me.mnuHelp_OnlineHelp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuHelp_OnlineHelp.Size = New System.Drawing.Size(246, 22)
        Me.mnuHelp_OnlineHelp.Text = "Online Help"
        '
        'mnuHelp_OnlineHelpTrans
        '
        Me.mnuHelp_OnlineHelpTrans.Name = "mnuHelp_OnlineHelpTrans"
        Me.mnuHelp_OnlineHelpTrans.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.mnuHelp_OnlineHelpTrans.Size = New System.Drawing.Size(246, 22)
        Me.mnuHelp_OnlineHelpTrans.Text = "Online Help Translated"
        '
        'mnuHelp_SendSupportFiles
        '
        Me.mnuHelp_SendSupportFiles.Name = "mnuHelp_SendSupportFiles"
        Me.mnuHelp_SendSupportFiles.Size = New System.Drawing.Size(246, 22)
        Me.mnuHelp_SendSupportFiles.Text = "Send support files"
        Me.mnuHelp_SendSupportFiles.Visible = False
        '
        'mnuHelp_Bar1
        '
        Me.mnuHelp_Bar1.Name = "mnuHelp_Bar1"
        Me.mnuHelp_Bar1.Size = New System.Drawing.Size(243, 6)
        '
        'mnuHelp_CheckUpdate
        '
        Me.mnuHelp_CheckUpdate.Name = "mnuHelp_CheckUpdate"
        Me.mnuHelp_CheckUpdate.Size = New System.Drawing.Size(246, 22)
        Me.mnuHelp_CheckUpdate.Text = "Check for updates"
        '
        'mnuHelp_Bar2
        '
        Me.mnuHelp_Bar2.Name = "mnuHelp_Bar2"
        Me.mnuHelp_Bar2.Size = New System.Drawing.Size(243, 6)
        '
        'mnuHelp_About
        '
        Me.mnuHelp_About.Name = "mnuHelp_About"
        Me.mnuHelp_About.Size = New System.Drawing.Size(246, 22)
        Me.mnuHelp_About.Text = "About"
        '
        'tmrReset
        '
        Me.tmrReset.Enabled = True
        Me.tmrReset.Interval = 5000
        '
        'imgReportList
        '
        Me.imgReportList.ImageStream = CType(resources.GetObject("imgReportList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgReportList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imgReportList.Images.SetKeyName(0, "Favorites")
        Me.imgReportList.Images.SetKeyName(1, "CrystalXI")
        Me.imgReportList.Images.SetKeyName(2, "Crystal")
        Me.imgReportList.Images.SetKeyName(3, "Recent")
        Me.imgReportList.Images.SetKeyName(4, "DirClosed")
        Me.imgReportList.Images.SetKeyName(5, "DirOpen")
        Me.imgReportList.Images.SetKeyName(6, "LastRun")
        Me.imgReportList.Images.SetKeyName(7, "Path")
        Me.imgReportList.Images.SetKeyName(8, "TimesRun")
        Me.imgReportList.Images.SetKeyName(9, "LastUser")
        Me.imgReportList.Images.SetKeyName(10, "FavoritesOld")
        Me.imgReportList.Images.SetKeyName(11, "DirClosedOld")
        Me.imgReportList.Images.SetKeyName(12, "DirOpenOld")
        '
        'tmrSchedule
        '
        Me.tmrSchedule.Enabled = True
        Me.tmrSchedule.Interval = 10000
        '
        'tmrTitleReset
        '
        Me.tmrTitleReset.Interval = 5000
        '
        'fraOutputOpt
        '
        Me.fraOutputOpt.BackColor = System.Drawing.SystemColors.Control
        Me.fraOutputOpt.Controls.Add(Me.optPreview)
        Me.fraOutputOpt.Controls.Add(Me.optExport)
        Me.fraOutputOpt.Controls.Add(Me.optQuickPrint)
        Me.fraOutputOpt.Controls.Add(Me.chkDiscardData)
        Me.fraOutputOpt.Controls.Add(Me.chkSaveParameters)
        Me.fraOutputOpt.Controls.Add(Me.chkUseLastParameters)
        Me.fraOutputOpt.Controls.Add(Me.chkAlwaysPromptLogon)
        Me.fraOutputOpt.Controls.Add(Me.chkPromptParameters)
        Me.fraOutputOpt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraOutputOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutputOpt.Location = New System.Drawing.Point(10, 5)
        Me.fraOutputOpt.Name = "fraOutputOpt"
        Me.fraOutputOpt.Padding = New System.Windows.Forms.Padding(0)
        Me.fraOutputOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOutputOpt.Size = New System.Drawing.Size(241, 201)
        Me.fraOutputOpt.TabIndex = 20
        Me.fraOutputOpt.TabStop = False
        Me.fraOutputOpt.Text = "Output Options"
        '
        'optPreview
        '
        Me.optPreview.AutoSize = True
        Me.optPreview.BackColor = System.Drawing.SystemColors.Control
        Me.optPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPreview.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPreview.Location = New System.Drawing.Point(8, 20)
        Me.optPreview.Name = "optPreview"
        Me.optPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPreview.Size = New System.Drawing.Size(70, 20)
        Me.optPreview.TabIndex = 10
        Me.optPreview.TabStop = True
        Me.optPreview.Text = "Preview"
        Me.optPreview.UseVisualStyleBackColor = False
        '
        'optExport
        '
        Me.optExport.AutoSize = True
        Me.optExport.BackColor = System.Drawing.SystemColors.Control
        Me.optExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.optExport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExport.Location = New System.Drawing.Point(8, 60)
        Me.optExport.Name = "optExport"
        Me.optExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optExport.Size = New System.Drawing.Size(64, 20)
        Me.optExport.TabIndex = 12
        Me.optExport.TabStop = True
        Me.optExport.Text = "Export"
        Me.optExport.UseVisualStyleBackColor = False
        '
        'optQuickPrint
        '
        Me.optQuickPrint.AutoSize = True
        Me.optQuickPrint.BackColor = System.Drawing.SystemColors.Control
        Me.optQuickPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.optQuickPrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optQuickPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQuickPrint.Location = New System.Drawing.Point(8, 40)
        Me.optQuickPrint.Name = "optQuickPrint"
        Me.optQuickPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optQuickPrint.Size = New System.Drawing.Size(91, 20)
        Me.optQuickPrint.TabIndex = 11
        Me.optQuickPrint.TabStop = True
        Me.optQuickPrint.Text = "Quick Print"
        Me.optQuickPrint.UseVisualStyleBackColor = False
        '
        'chkPromptParameters
        '
        Me.chkPromptParameters.AutoSize = True
        Me.chkPromptParameters.BackColor = System.Drawing.SystemColors.Control
        Me.chkPromptParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPromptParameters.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPromptParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPromptParameters.Location = New System.Drawing.Point(28, 176)
        Me.chkPromptParameters.Name = "chkPromptParameters"
        Me.chkPromptParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPromptParameters.Size = New System.Drawing.Size(161, 20)
        Me.chkPromptParameters.TabIndex = 17
        Me.chkPromptParameters.Text = "Prompt with last values"
        Me.chkPromptParameters.UseVisualStyleBackColor = False
        '
        'fraExport
        '
        Me.fraExport.BackColor = System.Drawing.SystemColors.Control
        Me.fraExport.Controls.Add(Me.chkExportToTemp)
        Me.fraExport.Controls.Add(Me.chkEncryptFile)
        Me.fraExport.Controls.Add(Me.chkPrint)
        Me.fraExport.Controls.Add(Me.cboExportFormat)
        Me.fraExport.Controls.Add(Me.chkEmail)
        Me.fraExport.Controls.Add(Me.chkDefaultEmailProgram)
        Me.fraExport.Controls.Add(Me.chkPromptExportOptions)
        Me.fraExport.Controls.Add(Me.lblExpFormat)
        Me.fraExport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraExport.Location = New System.Drawing.Point(10, 212)
        Me.fraExport.Name = "fraExport"
        Me.fraExport.Padding = New System.Windows.Forms.Padding(0)
        Me.fraExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraExport.Size = New System.Drawing.Size(241, 216)
        Me.fraExport.TabIndex = 12
        Me.fraExport.TabStop = False
        Me.fraExport.Text = "Export Options"
        '
        'chkExportToTemp
        '
        Me.chkExportToTemp.AutoSize = True
        Me.chkExportToTemp.BackColor = System.Drawing.SystemColors.Control
        Me.chkExportToTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExportToTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExportToTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExportToTemp.Location = New System.Drawing.Point(8, 70)
        Me.chkExportToTemp.Name = "chkExportToTemp"
        Me.chkExportToTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExportToTemp.Size = New System.Drawing.Size(190, 20)
        Me.chkExportToTemp.TabIndex = 24
        Me.chkExportToTemp.Text = "Export to temp file and open"
        Me.chkExportToTemp.UseVisualStyleBackColor = False
        '
        'chkEncryptFile
        '
        Me.chkEncryptFile.AutoSize = True
        Me.chkEncryptFile.BackColor = System.Drawing.SystemColors.Control
        Me.chkEncryptFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEncryptFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEncryptFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEncryptFile.Location = New System.Drawing.Point(8, 93)
        Me.chkEncryptFile.Name = "chkEncryptFile"
        Me.chkEncryptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEncryptFile.Size = New System.Drawing.Size(132, 20)
        Me.chkEncryptFile.TabIndex = 19
        Me.chkEncryptFile.Text = "Encrypt export file"
        Me.chkEncryptFile.UseVisualStyleBackColor = False
        '
        'lblExpFormat
        '
        Me.lblExpFormat.AutoSize = True
        Me.lblExpFormat.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpFormat.Location = New System.Drawing.Point(8, 20)
        Me.lblExpFormat.Name = "lblExpFormat"
        Me.lblExpFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpFormat.Size = New System.Drawing.Size(49, 16)
        Me.lblExpFormat.TabIndex = 19
        Me.lblExpFormat.Text = "Format"
        '
        'fraPrint
        '
        Me.fraPrint.BackColor = System.Drawing.SystemColors.Control
        Me.fraPrint.Controls.Add(Me.chkSelectPrinter)
        Me.fraPrint.Controls.Add(Me.txtPrintCopies)
        Me.fraPrint.Controls.Add(Me.lblPrintCopies)
        Me.fraPrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPrint.Location = New System.Drawing.Point(10, 434)
        Me.fraPrint.Name = "fraPrint"
        Me.fraPrint.Padding = New System.Windows.Forms.Padding(0)
        Me.fraPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPrint.Size = New System.Drawing.Size(241, 77)
        Me.fraPrint.TabIndex = 8
        Me.fraPrint.TabStop = False
        Me.fraPrint.Text = "Printing Options"
        '
        'lblPrintCopies
        '
        Me.lblPrintCopies.AutoSize = True
        Me.lblPrintCopies.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrintCopies.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrintCopies.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintCopies.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrintCopies.Location = New System.Drawing.Point(43, 47)
        Me.lblPrintCopies.Name = "lblPrintCopies"
        Me.lblPrintCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrintCopies.Size = New System.Drawing.Size(48, 16)
        Me.lblPrintCopies.TabIndex = 11
        Me.lblPrintCopies.Text = "Copies"
        '
        'trReportList
        '
        Me.trReportList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trReportList.ContextMenuStrip = Me.mnuPop_RecGrid
        Me.trReportList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trReportList.FullRowSelect = True
        Me.trReportList.Indent = 18
        Me.trReportList.Location = New System.Drawing.Point(263, 94)
        Me.trReportList.Name = "trReportList"
        Me.trReportList.Size = New System.Drawing.Size(633, 69)
        Me.trReportList.TabIndex = 27
        '
        'mnuPop_RecGrid
        '
        Me.mnuPop_RecGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecGrid_OpenFile, Me.mnuRecGrid_Run, Me.mnuRecGrid1, Me.mnuRecGrid_Delete, Me.mnuRecGrid_DeleteAll, Me.mnuRecGrid2, Me.mnuRecGrid_Parameters, Me.mnuRecGrid3, Me.mnuRecGrid_Settings, Me.mnuRecGrid4, Me.mnuRecGrid_AddReport, Me.mnuRecGrid_AddFavorite, Me.mnuRecGrid_RemFavorite, Me.mnuRecGrid5, Me.mnuRecGrid_Refresh})
        Me.mnuPop_RecGrid.Name = "mnuPop_RecGrid"
        Me.mnuPop_RecGrid.Size = New System.Drawing.Size(220, 254)
        '
        'mnuRecGrid_OpenFile
        '
        Me.mnuRecGrid_OpenFile.Name = "mnuRecGrid_OpenFile"
        Me.mnuRecGrid_OpenFile.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_OpenFile.Text = "Open report file"
        '
        'mnuRecGrid_Run
        '
        Me.mnuRecGrid_Run.Name = "mnuRecGrid_Run"
        Me.mnuRecGrid_Run.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_Run.Text = "Run Report"
        '
        'mnuRecGrid1
        '
        Me.mnuRecGrid1.Name = "mnuRecGrid1"
        Me.mnuRecGrid1.Size = New System.Drawing.Size(216, 6)
        '
        'mnuRecGrid_Delete
        '
        Me.mnuRecGrid_Delete.Name = "mnuRecGrid_Delete"
        Me.mnuRecGrid_Delete.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_Delete.Text = "Remove report from list"
        '
        'mnuRecGrid_DeleteAll
        '
        Me.mnuRecGrid_DeleteAll.Name = "mnuRecGrid_DeleteAll"
        Me.mnuRecGrid_DeleteAll.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_DeleteAll.Text = "Remove all reports from list"
        '
        'mnuRecGrid2
        '
        Me.mnuRecGrid2.Name = "mnuRecGrid2"
        Me.mnuRecGrid2.Size = New System.Drawing.Size(216, 6)
        '
        'mnuRecGrid_Parameters
        '
        Me.mnuRecGrid_Parameters.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRecGrid_Parameters_ClearThis, Me.mnuRecGrid_Parameters_ClearAll})
        Me.mnuRecGrid_Parameters.Name = "mnuRecGrid_Parameters"
        Me.mnuRecGrid_Parameters.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_Parameters.Text = "Parameters"
        '
        'mnuRecGrid_Parameters_ClearThis
        '
        Me.mnuRecGrid_Parameters_ClearThis.Name = "mnuRecGrid_Parameters_ClearThis"
        Me.mnuRecGrid_Parameters_ClearThis.Size = New System.Drawing.Size(271, 22)
        Me.mnuRecGrid_Parameters_ClearThis.Text = "Clear saved parameters for this report"
        '
        'mnuRecGrid_Parameters_ClearAll
        '
        Me.mnuRecGrid_Parameters_ClearAll.Name = "mnuRecGrid_Parameters_ClearAll"
        Me.mnuRecGrid_Parameters_ClearAll.Size = New System.Drawing.Size(271, 22)
        Me.mnuRecGrid_Parameters_ClearAll.Text = "Clear saved parameters for all reports"
        '
        'mnuRecGrid3
        '
        Me.mnuRecGrid3.Name = "mnuRecGrid3"
        Me.mnuRecGrid3.Size = New System.Drawing.Size(216, 6)
        '
        'mnuRecGrid_Settings
        '
        Me.mnuRecGrid_Settings.Name = "mnuRecGrid_Settings"
        Me.mnuRecGrid_Settings.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_Settings.Text = "Manage directories"
        '
        'mnuRecGrid4
        '
        Me.mnuRecGrid4.Name = "mnuRecGrid4"
        Me.mnuRecGrid4.Size = New System.Drawing.Size(216, 6)
        '
        'mnuRecGrid_AddReport
        '
        Me.mnuRecGrid_AddReport.Name = "mnuRecGrid_AddReport"
        Me.mnuRecGrid_AddReport.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_AddReport.Text = "Add report to list"
        '
        'mnuRecGrid_AddFavorite
        '
        Me.mnuRecGrid_AddFavorite.Name = "mnuRecGrid_AddFavorite"
        Me.mnuRecGrid_AddFavorite.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_AddFavorite.Text = "Add to favorites"
        '
        'mnuRecGrid_RemFavorite
        '
        Me.mnuRecGrid_RemFavorite.Name = "mnuRecGrid_RemFavorite"
        Me.mnuRecGrid_RemFavorite.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_RemFavorite.Text = "Remove from favorites"
        '
        'mnuRecGrid5
        '
        Me.mnuRecGrid5.Name = "mnuRecGrid5"
        Me.mnuRecGrid5.Size = New System.Drawing.Size(216, 6)
        '
        'mnuRecGrid_Refresh
        '
        Me.mnuRecGrid_Refresh.Name = "mnuRecGrid_Refresh"
        Me.mnuRecGrid_Refresh.Size = New System.Drawing.Size(219, 22)
        Me.mnuRecGrid_Refresh.Text = "Refresh"
        '
        'lstSchedReports
        '
        Me.lstSchedReports.BackColor = System.Drawing.SystemColors.Window
        Me.lstSchedReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSchedReports.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSchedReports.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSchedReports.IntegralHeight = False
        Me.lstSchedReports.ItemHeight = 16
        Me.lstSchedReports.Location = New System.Drawing.Point(10, 10)
        Me.lstSchedReports.Name = "lstSchedReports"
        Me.lstSchedReports.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSchedReports.Size = New System.Drawing.Size(197, 95)
        Me.lstSchedReports.TabIndex = 50
        '
        'fraSched_Stats
        '
        Me.fraSched_Stats.BackColor = System.Drawing.SystemColors.Control
        Me.fraSched_Stats.Controls.Add(Me.txtSched_LastResult)
        Me.fraSched_Stats.Controls.Add(Me.txtSched_NextRun)
        Me.fraSched_Stats.Controls.Add(Me.txtSched_LastRun)
        Me.fraSched_Stats.Controls.Add(Me.lblLastResult)
        Me.fraSched_Stats.Controls.Add(Me.lblNextRun)
        Me.fraSched_Stats.Controls.Add(Me.lblLastRun)
        Me.fraSched_Stats.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSched_Stats.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSched_Stats.Location = New System.Drawing.Point(592, 3)
        Me.fraSched_Stats.Name = "fraSched_Stats"
        Me.fraSched_Stats.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSched_Stats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSched_Stats.Size = New System.Drawing.Size(272, 93)
        Me.fraSched_Stats.TabIndex = 91
        Me.fraSched_Stats.TabStop = False
        Me.fraSched_Stats.Text = "Statistics"
        '
        'txtSched_LastResult
        '
        Me.txtSched_LastResult.AcceptsReturn = True
        Me.txtSched_LastResult.BackColor = System.Drawing.SystemColors.Control
        Me.txtSched_LastResult.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSched_LastResult.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_LastResult.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_LastResult.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_LastResult.Location = New System.Drawing.Point(120, 68)
        Me.txtSched_LastResult.MaxLength = 0
        Me.txtSched_LastResult.Name = "txtSched_LastResult"
        Me.txtSched_LastResult.ReadOnly = True
        Me.txtSched_LastResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_LastResult.Size = New System.Drawing.Size(149, 15)
        Me.txtSched_LastResult.TabIndex = 94
        Me.txtSched_LastResult.TabStop = False
        '
        'txtSched_NextRun
        '
        Me.txtSched_NextRun.AcceptsReturn = True
        Me.txtSched_NextRun.BackColor = System.Drawing.SystemColors.Control
        Me.txtSched_NextRun.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSched_NextRun.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_NextRun.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_NextRun.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_NextRun.Location = New System.Drawing.Point(120, 44)
        Me.txtSched_NextRun.MaxLength = 0
        Me.txtSched_NextRun.Name = "txtSched_NextRun"
        Me.txtSched_NextRun.ReadOnly = True
        Me.txtSched_NextRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_NextRun.Size = New System.Drawing.Size(149, 15)
        Me.txtSched_NextRun.TabIndex = 93
        Me.txtSched_NextRun.TabStop = False
        '
        'txtSched_LastRun
        '
        Me.txtSched_LastRun.AcceptsReturn = True
        Me.txtSched_LastRun.BackColor = System.Drawing.SystemColors.Control
        Me.txtSched_LastRun.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSched_LastRun.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_LastRun.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_LastRun.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_LastRun.Location = New System.Drawing.Point(120, 20)
        Me.txtSched_LastRun.MaxLength = 0
        Me.txtSched_LastRun.Name = "txtSched_LastRun"
        Me.txtSched_LastRun.ReadOnly = True
        Me.txtSched_LastRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_LastRun.Size = New System.Drawing.Size(149, 15)
        Me.txtSched_LastRun.TabIndex = 92
        Me.txtSched_LastRun.TabStop = False
        '
        'lblLastResult
        '
        Me.lblLastResult.BackColor = System.Drawing.SystemColors.Control
        Me.lblLastResult.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastResult.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastResult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastResult.Location = New System.Drawing.Point(12, 68)
        Me.lblLastResult.Name = "lblLastResult"
        Me.lblLastResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastResult.Size = New System.Drawing.Size(105, 17)
        Me.lblLastResult.TabIndex = 97
        Me.lblLastResult.Text = "Last Result"
        '
        'lblNextRun
        '
        Me.lblNextRun.BackColor = System.Drawing.SystemColors.Control
        Me.lblNextRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNextRun.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNextRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNextRun.Location = New System.Drawing.Point(12, 44)
        Me.lblNextRun.Name = "lblNextRun"
        Me.lblNextRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNextRun.Size = New System.Drawing.Size(105, 17)
        Me.lblNextRun.TabIndex = 96
        Me.lblNextRun.Text = "Next Run"
        '
        'lblLastRun
        '
        Me.lblLastRun.BackColor = System.Drawing.SystemColors.Control
        Me.lblLastRun.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastRun.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastRun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastRun.Location = New System.Drawing.Point(12, 20)
        Me.lblLastRun.Name = "lblLastRun"
        Me.lblLastRun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastRun.Size = New System.Drawing.Size(105, 17)
        Me.lblLastRun.TabIndex = 95
        Me.lblLastRun.Text = "Last Run"
        '
        'fraSched_Email
        '
        Me.fraSched_Email.BackColor = System.Drawing.SystemColors.Control
        Me.fraSched_Email.Controls.Add(Me.chkSched_Attach)
        Me.fraSched_Email.Controls.Add(Me.cmdSched_Bcc)
        Me.fraSched_Email.Controls.Add(Me.cmdSched_Cc)
        Me.fraSched_Email.Controls.Add(Me.lstParamValues)
        Me.fraSched_Email.Controls.Add(Me.cmdSched_To)
        Me.fraSched_Email.Controls.Add(Me.txtSched_Email_Subject)
        Me.fraSched_Email.Controls.Add(Me.txtSched_Email_Text)
        Me.fraSched_Email.Controls.Add(Me.cboSched_EmailType)
        Me.fraSched_Email.Controls.Add(Me.chkSched_HTML_Email_Body)
        Me.fraSched_Email.Controls.Add(Me.txtSched_Email_To)
        Me.fraSched_Email.Controls.Add(Me.txtSched_Email_Cc)
        Me.fraSched_Email.Controls.Add(Me.txtSched_Email_Bcc)
        Me.fraSched_Email.Controls.Add(Me.cboSched_EmailAccount)
        Me.fraSched_Email.Controls.Add(Me.lblSubject)
        Me.fraSched_Email.Controls.Add(Me.lblMailType)
        Me.fraSched_Email.Controls.Add(Me.lblMailAccount)
        Me.fraSched_Email.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSched_Email.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSched_Email.Location = New System.Drawing.Point(220, 231)
        Me.fraSched_Email.Name = "fraSched_Email"
        Me.fraSched_Email.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSched_Email.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSched_Email.Size = New System.Drawing.Size(644, 213)
        Me.fraSched_Email.TabIndex = 79
        Me.fraSched_Email.TabStop = False
        Me.fraSched_Email.Text = "Email Options"
        '
        'chkSched_Attach
        '
        Me.chkSched_Attach.AutoSize = True
        Me.chkSched_Attach.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Attach.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Attach.Enabled = False
        Me.chkSched_Attach.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Attach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Attach.Location = New System.Drawing.Point(460, 112)
        Me.chkSched_Attach.Name = "chkSched_Attach"
        Me.chkSched_Attach.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Attach.Size = New System.Drawing.Size(156, 20)
        Me.chkSched_Attach.TabIndex = 91
        Me.chkSched_Attach.Text = "Attach exported report"
        Me.chkSched_Attach.UseVisualStyleBackColor = False
        '
        'cmdSched_Bcc
        '
        Me.cmdSched_Bcc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_Bcc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_Bcc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_Bcc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_Bcc.Location = New System.Drawing.Point(8, 84)
        Me.cmdSched_Bcc.Name = "cmdSched_Bcc"
        Me.cmdSched_Bcc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_Bcc.Size = New System.Drawing.Size(101, 24)
        Me.cmdSched_Bcc.TabIndex = 87
        Me.cmdSched_Bcc.Text = "Bcc..."
        Me.cmdSched_Bcc.UseVisualStyleBackColor = True
        '
        'cmdSched_Cc
        '
        Me.cmdSched_Cc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_Cc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_Cc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_Cc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_Cc.Location = New System.Drawing.Point(8, 56)
        Me.cmdSched_Cc.Name = "cmdSched_Cc"
        Me.cmdSched_Cc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_Cc.Size = New System.Drawing.Size(101, 24)
        Me.cmdSched_Cc.TabIndex = 85
        Me.cmdSched_Cc.Text = "Cc..."
        Me.cmdSched_Cc.UseVisualStyleBackColor = True
        '
        'lstParamValues
        '
        Me.lstParamValues.BackColor = System.Drawing.SystemColors.Window
        Me.lstParamValues.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstParamValues.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstParamValues.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstParamValues.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstParamValues.IntegralHeight = False
        Me.lstParamValues.ItemHeight = 16
        Me.lstParamValues.Location = New System.Drawing.Point(274, 176)
        Me.lstParamValues.Name = "lstParamValues"
        Me.lstParamValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstParamValues.Size = New System.Drawing.Size(161, 34)
        Me.lstParamValues.TabIndex = 36
        Me.lstParamValues.Visible = False
        '
        'cmdSched_To
        '
        Me.cmdSched_To.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_To.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_To.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_To.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_To.Location = New System.Drawing.Point(8, 28)
        Me.cmdSched_To.Name = "cmdSched_To"
        Me.cmdSched_To.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_To.Size = New System.Drawing.Size(101, 24)
        Me.cmdSched_To.TabIndex = 82
        Me.cmdSched_To.Text = "To..."
        Me.cmdSched_To.UseVisualStyleBackColor = True
        '
        'txtSched_Email_Subject
        '
        Me.txtSched_Email_Subject.AcceptsReturn = True
        Me.txtSched_Email_Subject.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_Email_Subject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_Email_Subject.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_Email_Subject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_Email_Subject.Location = New System.Drawing.Point(112, 112)
        Me.txtSched_Email_Subject.MaxLength = 0
        Me.txtSched_Email_Subject.Name = "txtSched_Email_Subject"
        Me.txtSched_Email_Subject.ReadOnly = True
        Me.txtSched_Email_Subject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_Email_Subject.Size = New System.Drawing.Size(323, 22)
        Me.txtSched_Email_Subject.TabIndex = 90
        '
        'txtSched_Email_Text
        '
        Me.txtSched_Email_Text.AcceptsReturn = True
        Me.txtSched_Email_Text.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_Email_Text.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_Email_Text.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_Email_Text.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_Email_Text.Location = New System.Drawing.Point(8, 160)
        Me.txtSched_Email_Text.MaxLength = 0
        Me.txtSched_Email_Text.Multiline = True
        Me.txtSched_Email_Text.Name = "txtSched_Email_Text"
        Me.txtSched_Email_Text.ReadOnly = True
        Me.txtSched_Email_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_Email_Text.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSched_Email_Text.Size = New System.Drawing.Size(617, 40)
        Me.txtSched_Email_Text.TabIndex = 93
        '
        'cboSched_EmailType
        '
        Me.cboSched_EmailType.BackColor = System.Drawing.SystemColors.Window
        Me.cboSched_EmailType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSched_EmailType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSched_EmailType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSched_EmailType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSched_EmailType.Location = New System.Drawing.Point(528, 28)
        Me.cboSched_EmailType.Name = "cboSched_EmailType"
        Me.cboSched_EmailType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSched_EmailType.Size = New System.Drawing.Size(69, 24)
        Me.cboSched_EmailType.TabIndex = 84
        '
        'chkSched_HTML_Email_Body
        '
        Me.chkSched_HTML_Email_Body.AutoSize = True
        Me.chkSched_HTML_Email_Body.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_HTML_Email_Body.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_HTML_Email_Body.Enabled = False
        Me.chkSched_HTML_Email_Body.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_HTML_Email_Body.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_HTML_Email_Body.Location = New System.Drawing.Point(8, 140)
        Me.chkSched_HTML_Email_Body.Name = "chkSched_HTML_Email_Body"
        Me.chkSched_HTML_Email_Body.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_HTML_Email_Body.Size = New System.Drawing.Size(315, 20)
        Me.chkSched_HTML_Email_Body.TabIndex = 92
        Me.chkSched_HTML_Email_Body.Text = "Embed the HTML report into the body of the email"
        Me.chkSched_HTML_Email_Body.UseVisualStyleBackColor = False
        '
        'txtSched_Email_To
        '
        Me.txtSched_Email_To.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_Email_To.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtSched_Email_To.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_Email_To.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_Email_To.ItemHeight = 16
        Me.txtSched_Email_To.Location = New System.Drawing.Point(112, 28)
        Me.txtSched_Email_To.Name = "txtSched_Email_To"
        Me.txtSched_Email_To.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_Email_To.Size = New System.Drawing.Size(333, 24)
        Me.txtSched_Email_To.TabIndex = 83
        Me.txtSched_Email_To.Text = "txtSched_Email_To"
        '
        'txtSched_Email_Cc
        '
        Me.txtSched_Email_Cc.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_Email_Cc.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtSched_Email_Cc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_Email_Cc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_Email_Cc.Location = New System.Drawing.Point(112, 56)
        Me.txtSched_Email_Cc.Name = "txtSched_Email_Cc"
        Me.txtSched_Email_Cc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_Email_Cc.Size = New System.Drawing.Size(333, 24)
        Me.txtSched_Email_Cc.TabIndex = 86
        Me.txtSched_Email_Cc.Text = "txtSched_Email_To"
        '
        'txtSched_Email_Bcc
        '
        Me.txtSched_Email_Bcc.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_Email_Bcc.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtSched_Email_Bcc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_Email_Bcc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_Email_Bcc.Location = New System.Drawing.Point(112, 84)
        Me.txtSched_Email_Bcc.Name = "txtSched_Email_Bcc"
        Me.txtSched_Email_Bcc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_Email_Bcc.Size = New System.Drawing.Size(281, 24)
        Me.txtSched_Email_Bcc.TabIndex = 88
        Me.txtSched_Email_Bcc.Text = "txtSched_Email_To"
        '
        'cboSched_EmailAccount
        '
        Me.cboSched_EmailAccount.BackColor = System.Drawing.SystemColors.Window
        Me.cboSched_EmailAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSched_EmailAccount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSched_EmailAccount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSched_EmailAccount.Location = New System.Drawing.Point(460, 84)
        Me.cboSched_EmailAccount.Name = "cboSched_EmailAccount"
        Me.cboSched_EmailAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSched_EmailAccount.Size = New System.Drawing.Size(137, 24)
        Me.cboSched_EmailAccount.TabIndex = 89
        Me.cboSched_EmailAccount.Text = "cboSched_EmailAccount"
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubject.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubject.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubject.Location = New System.Drawing.Point(8, 116)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubject.Size = New System.Drawing.Size(52, 16)
        Me.lblSubject.TabIndex = 90
        Me.lblSubject.Text = "Subject"
        '
        'lblMailType
        '
        Me.lblMailType.BackColor = System.Drawing.SystemColors.Control
        Me.lblMailType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMailType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMailType.Location = New System.Drawing.Point(460, 32)
        Me.lblMailType.Name = "lblMailType"
        Me.lblMailType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMailType.Size = New System.Drawing.Size(65, 17)
        Me.lblMailType.TabIndex = 89
        Me.lblMailType.Text = "Mail Type"
        '
        'lblMailAccount
        '
        Me.lblMailAccount.BackColor = System.Drawing.SystemColors.Control
        Me.lblMailAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMailAccount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailAccount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMailAccount.Location = New System.Drawing.Point(400, 88)
        Me.lblMailAccount.Name = "lblMailAccount"
        Me.lblMailAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMailAccount.Size = New System.Drawing.Size(57, 17)
        Me.lblMailAccount.TabIndex = 88
        Me.lblMailAccount.Text = "Account"
        Me.lblMailAccount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraSched_Export
        '
        Me.fraSched_Export.BackColor = System.Drawing.SystemColors.Control
        Me.fraSched_Export.Controls.Add(Me.cmdSched_ExportOptions)
        Me.fraSched_Export.Controls.Add(Me.chkSched_DontEmailEmpty)
        Me.fraSched_Export.Controls.Add(Me.chkSched_EncryptFile)
        Me.fraSched_Export.Controls.Add(Me.cmdSched_ExportFile)
        Me.fraSched_Export.Controls.Add(Me.chkSched_DeleteExportedFile)
        Me.fraSched_Export.Controls.Add(Me.chkSched_Email_File)
        Me.fraSched_Export.Controls.Add(Me.chkSched_Print)
        Me.fraSched_Export.Controls.Add(Me.txtSched_ExportFile)
        Me.fraSched_Export.Controls.Add(Me.cboSched_ExportFormat)
        Me.fraSched_Export.Controls.Add(Me.chkSched_Overwrite)
        Me.fraSched_Export.Controls.Add(Me.txtSched_PrintCopies)
        Me.fraSched_Export.Controls.Add(Me.lblSched_ExportFile)
        Me.fraSched_Export.Controls.Add(Me.lblExportFormat)
        Me.fraSched_Export.Controls.Add(Me.lblExportCopies)
        Me.fraSched_Export.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSched_Export.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSched_Export.Location = New System.Drawing.Point(476, 97)
        Me.fraSched_Export.Name = "fraSched_Export"
        Me.fraSched_Export.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSched_Export.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSched_Export.Size = New System.Drawing.Size(388, 133)
        Me.fraSched_Export.TabIndex = 68
        Me.fraSched_Export.TabStop = False
        Me.fraSched_Export.Text = "Export Options"
        '
        'cmdSched_ExportOptions
        '
        Me.cmdSched_ExportOptions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_ExportOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_ExportOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_ExportOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_ExportOptions.Location = New System.Drawing.Point(276, 100)
        Me.cmdSched_ExportOptions.Name = "cmdSched_ExportOptions"
        Me.cmdSched_ExportOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_ExportOptions.Size = New System.Drawing.Size(93, 24)
        Me.cmdSched_ExportOptions.TabIndex = 81
        Me.cmdSched_ExportOptions.Text = "Options"
        Me.cmdSched_ExportOptions.UseVisualStyleBackColor = True
        '
        'chkSched_DontEmailEmpty
        '
        Me.chkSched_DontEmailEmpty.AutoSize = True
        Me.chkSched_DontEmailEmpty.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_DontEmailEmpty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_DontEmailEmpty.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_DontEmailEmpty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_DontEmailEmpty.Location = New System.Drawing.Point(180, 102)
        Me.chkSched_DontEmailEmpty.Name = "chkSched_DontEmailEmpty"
        Me.chkSched_DontEmailEmpty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_DontEmailEmpty.Size = New System.Drawing.Size(91, 20)
        Me.chkSched_DontEmailEmpty.TabIndex = 80
        Me.chkSched_DontEmailEmpty.Text = "Dont Email"
        Me.chkSched_DontEmailEmpty.UseVisualStyleBackColor = False
        '
        'chkSched_EncryptFile
        '
        Me.chkSched_EncryptFile.AutoSize = True
        Me.chkSched_EncryptFile.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_EncryptFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_EncryptFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_EncryptFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_EncryptFile.Location = New System.Drawing.Point(96, 76)
        Me.chkSched_EncryptFile.Name = "chkSched_EncryptFile"
        Me.chkSched_EncryptFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_EncryptFile.Size = New System.Drawing.Size(72, 20)
        Me.chkSched_EncryptFile.TabIndex = 76
        Me.chkSched_EncryptFile.Text = "Encrypt"
        Me.chkSched_EncryptFile.UseVisualStyleBackColor = False
        '
        'cmdSched_ExportFile
        '
        Me.cmdSched_ExportFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_ExportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_ExportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_ExportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_ExportFile.Location = New System.Drawing.Point(8, 48)
        Me.cmdSched_ExportFile.Name = "cmdSched_ExportFile"
        Me.cmdSched_ExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_ExportFile.Size = New System.Drawing.Size(81, 24)
        Me.cmdSched_ExportFile.TabIndex = 73
        Me.cmdSched_ExportFile.Text = "Export File"
        Me.cmdSched_ExportFile.UseVisualStyleBackColor = True
        '
        'chkSched_Print
        '
        Me.chkSched_Print.AutoSize = True
        Me.chkSched_Print.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Print.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Print.Enabled = False
        Me.chkSched_Print.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Print.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Print.Location = New System.Drawing.Point(180, 76)
        Me.chkSched_Print.Name = "chkSched_Print"
        Me.chkSched_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Print.Size = New System.Drawing.Size(54, 20)
        Me.chkSched_Print.TabIndex = 77
        Me.chkSched_Print.Text = "Print"
        Me.chkSched_Print.UseVisualStyleBackColor = False
        '
        'txtSched_ExportFile
        '
        Me.txtSched_ExportFile.AcceptsReturn = True
        Me.txtSched_ExportFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_ExportFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_ExportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_ExportFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_ExportFile.Location = New System.Drawing.Point(96, 48)
        Me.txtSched_ExportFile.MaxLength = 0
        Me.txtSched_ExportFile.Name = "txtSched_ExportFile"
        Me.txtSched_ExportFile.ReadOnly = True
        Me.txtSched_ExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_ExportFile.Size = New System.Drawing.Size(205, 22)
        Me.txtSched_ExportFile.TabIndex = 74
        '
        'cboSched_ExportFormat
        '
        Me.cboSched_ExportFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cboSched_ExportFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSched_ExportFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSched_ExportFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSched_ExportFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSched_ExportFormat.Location = New System.Drawing.Point(96, 20)
        Me.cboSched_ExportFormat.Name = "cboSched_ExportFormat"
        Me.cboSched_ExportFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSched_ExportFormat.Size = New System.Drawing.Size(228, 24)
        Me.cboSched_ExportFormat.TabIndex = 72
        '
        'txtSched_PrintCopies
        '
        Me.txtSched_PrintCopies.AcceptsReturn = True
        Me.txtSched_PrintCopies.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_PrintCopies.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_PrintCopies.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_PrintCopies.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_PrintCopies.Location = New System.Drawing.Point(236, 74)
        Me.txtSched_PrintCopies.MaxLength = 0
        Me.txtSched_PrintCopies.Name = "txtSched_PrintCopies"
        Me.txtSched_PrintCopies.ReadOnly = True
        Me.txtSched_PrintCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_PrintCopies.Size = New System.Drawing.Size(29, 22)
        Me.txtSched_PrintCopies.TabIndex = 77
        Me.txtSched_PrintCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSched_ExportFile
        '
        Me.lblSched_ExportFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_ExportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_ExportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_ExportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_ExportFile.Location = New System.Drawing.Point(8, 52)
        Me.lblSched_ExportFile.Name = "lblSched_ExportFile"
        Me.lblSched_ExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_ExportFile.Size = New System.Drawing.Size(93, 17)
        Me.lblSched_ExportFile.TabIndex = 78
        Me.lblSched_ExportFile.Text = "Export File"
        '
        'lblExportFormat
        '
        Me.lblExportFormat.BackColor = System.Drawing.SystemColors.Control
        Me.lblExportFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExportFormat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExportFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExportFormat.Location = New System.Drawing.Point(8, 24)
        Me.lblExportFormat.Name = "lblExportFormat"
        Me.lblExportFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExportFormat.Size = New System.Drawing.Size(81, 17)
        Me.lblExportFormat.TabIndex = 77
        Me.lblExportFormat.Text = "Format"
        '
        'lblExportCopies
        '
        Me.lblExportCopies.AutoSize = True
        Me.lblExportCopies.BackColor = System.Drawing.SystemColors.Control
        Me.lblExportCopies.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExportCopies.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExportCopies.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExportCopies.Location = New System.Drawing.Point(276, 77)
        Me.lblExportCopies.Name = "lblExportCopies"
        Me.lblExportCopies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExportCopies.Size = New System.Drawing.Size(48, 16)
        Me.lblExportCopies.TabIndex = 76
        Me.lblExportCopies.Text = "Copies"
        '
        'fraSched_Main
        '
        Me.fraSched_Main.BackColor = System.Drawing.SystemColors.Control
        Me.fraSched_Main.Controls.Add(Me.cmdSched_ReportFile)
        Me.fraSched_Main.Controls.Add(Me.cboSched_Type)
        Me.fraSched_Main.Controls.Add(Me.txtSched_ReportFile)
        Me.fraSched_Main.Controls.Add(Me.txtSched_SchedName)
        Me.fraSched_Main.Controls.Add(Me.cmdSched_SelectPrinter)
        Me.fraSched_Main.Controls.Add(Me.lblSchedType)
        Me.fraSched_Main.Controls.Add(Me.lblReportName)
        Me.fraSched_Main.Controls.Add(Me.lblSched_ReportFile)
        Me.fraSched_Main.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSched_Main.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSched_Main.Location = New System.Drawing.Point(220, 3)
        Me.fraSched_Main.Name = "fraSched_Main"
        Me.fraSched_Main.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSched_Main.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSched_Main.Size = New System.Drawing.Size(365, 93)
        Me.fraSched_Main.TabIndex = 60
        Me.fraSched_Main.TabStop = False
        Me.fraSched_Main.Text = "Schedule"
        '
        'cmdSched_ReportFile
        '
        Me.cmdSched_ReportFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_ReportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_ReportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_ReportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_ReportFile.Location = New System.Drawing.Point(8, 52)
        Me.cmdSched_ReportFile.Name = "cmdSched_ReportFile"
        Me.cmdSched_ReportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_ReportFile.Size = New System.Drawing.Size(81, 24)
        Me.cmdSched_ReportFile.TabIndex = 57
        Me.cmdSched_ReportFile.Text = "Report File"
        Me.cmdSched_ReportFile.UseVisualStyleBackColor = True
        '
        'cboSched_Type
        '
        Me.cboSched_Type.BackColor = System.Drawing.SystemColors.Window
        Me.cboSched_Type.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSched_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSched_Type.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSched_Type.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSched_Type.Location = New System.Drawing.Point(260, 20)
        Me.cboSched_Type.Name = "cboSched_Type"
        Me.cboSched_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSched_Type.Size = New System.Drawing.Size(93, 24)
        Me.cboSched_Type.TabIndex = 56
        '
        'txtSched_ReportFile
        '
        Me.txtSched_ReportFile.AcceptsReturn = True
        Me.txtSched_ReportFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_ReportFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_ReportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_ReportFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_ReportFile.Location = New System.Drawing.Point(92, 52)
        Me.txtSched_ReportFile.MaxLength = 0
        Me.txtSched_ReportFile.Name = "txtSched_ReportFile"
        Me.txtSched_ReportFile.ReadOnly = True
        Me.txtSched_ReportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_ReportFile.Size = New System.Drawing.Size(229, 22)
        Me.txtSched_ReportFile.TabIndex = 58
        '
        'txtSched_SchedName
        '
        Me.txtSched_SchedName.AcceptsReturn = True
        Me.txtSched_SchedName.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_SchedName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_SchedName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_SchedName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_SchedName.Location = New System.Drawing.Point(92, 20)
        Me.txtSched_SchedName.MaxLength = 0
        Me.txtSched_SchedName.Name = "txtSched_SchedName"
        Me.txtSched_SchedName.ReadOnly = True
        Me.txtSched_SchedName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_SchedName.Size = New System.Drawing.Size(121, 22)
        Me.txtSched_SchedName.TabIndex = 55
        '
        'lblSchedType
        '
        Me.lblSchedType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSchedType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSchedType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchedType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSchedType.Location = New System.Drawing.Point(220, 24)
        Me.lblSchedType.Name = "lblSchedType"
        Me.lblSchedType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSchedType.Size = New System.Drawing.Size(37, 17)
        Me.lblSchedType.TabIndex = 67
        Me.lblSchedType.Text = "Type"
        '
        'lblReportName
        '
        Me.lblReportName.BackColor = System.Drawing.SystemColors.Control
        Me.lblReportName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReportName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReportName.Location = New System.Drawing.Point(8, 24)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReportName.Size = New System.Drawing.Size(77, 17)
        Me.lblReportName.TabIndex = 66
        Me.lblReportName.Text = "Name"
        '
        'lblSched_ReportFile
        '
        Me.lblSched_ReportFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_ReportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_ReportFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_ReportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_ReportFile.Location = New System.Drawing.Point(8, 56)
        Me.lblSched_ReportFile.Name = "lblSched_ReportFile"
        Me.lblSched_ReportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_ReportFile.Size = New System.Drawing.Size(81, 17)
        Me.lblSched_ReportFile.TabIndex = 65
        Me.lblSched_ReportFile.Text = "Report File"
        '
        'fraSched_RunTimes
        '
        Me.fraSched_RunTimes.BackColor = System.Drawing.SystemColors.Control
        Me.fraSched_RunTimes.Controls.Add(Me.cboSched_SchedUnit)
        Me.fraSched_RunTimes.Controls.Add(Me.chkSched_Mon)
        Me.fraSched_RunTimes.Controls.Add(Me.chkSched_Sun)
        Me.fraSched_RunTimes.Controls.Add(Me.chkSched_Tue)
        Me.fraSched_RunTimes.Controls.Add(Me.chkSched_Wed)
        Me.fraSched_RunTimes.Controls.Add(Me.chkSched_Thu)
        Me.fraSched_RunTimes.Controls.Add(Me.chkSched_Fri)
        Me.fraSched_RunTimes.Controls.Add(Me.chkSched_Sat)
        Me.fraSched_RunTimes.Controls.Add(Me.txtSched_SchedIncrement)
        Me.fraSched_RunTimes.Controls.Add(Me.txtSched_SchedMinPastHr)
        Me.fraSched_RunTimes.Controls.Add(Me.lblFrequency)
        Me.fraSched_RunTimes.Controls.Add(Me.dtSched_StartTime)
        Me.fraSched_RunTimes.Controls.Add(Me.lblSched_Minutes)
        Me.fraSched_RunTimes.Controls.Add(Me.lblSched_Hours)
        Me.fraSched_RunTimes.Controls.Add(Me.dtSched_StartDate)
        Me.fraSched_RunTimes.Controls.Add(Me.lblSched_MinPast)
        Me.fraSched_RunTimes.Controls.Add(Me.lblSched_DOM)
        Me.fraSched_RunTimes.Controls.Add(Me.lblSched_SchedIncrement)
        Me.fraSched_RunTimes.Controls.Add(Me.lblSched_StartDate)
        Me.fraSched_RunTimes.Controls.Add(Me.lblSched_StartTime)
        Me.fraSched_RunTimes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSched_RunTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSched_RunTimes.Location = New System.Drawing.Point(220, 97)
        Me.fraSched_RunTimes.Name = "fraSched_RunTimes"
        Me.fraSched_RunTimes.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSched_RunTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSched_RunTimes.Size = New System.Drawing.Size(249, 133)
        Me.fraSched_RunTimes.TabIndex = 39
        Me.fraSched_RunTimes.TabStop = False
        Me.fraSched_RunTimes.Text = "Run times"
        '
        'cboSched_SchedUnit
        '
        Me.cboSched_SchedUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cboSched_SchedUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSched_SchedUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSched_SchedUnit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSched_SchedUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSched_SchedUnit.Location = New System.Drawing.Point(108, 20)
        Me.cboSched_SchedUnit.Name = "cboSched_SchedUnit"
        Me.cboSched_SchedUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSched_SchedUnit.Size = New System.Drawing.Size(133, 24)
        Me.cboSched_SchedUnit.TabIndex = 60
        '
        'chkSched_Mon
        '
        Me.chkSched_Mon.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Mon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Mon.Enabled = False
        Me.chkSched_Mon.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Mon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Mon.Location = New System.Drawing.Point(44, 104)
        Me.chkSched_Mon.Name = "chkSched_Mon"
        Me.chkSched_Mon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Mon.Size = New System.Drawing.Size(33, 24)
        Me.chkSched_Mon.TabIndex = 66
        Me.chkSched_Mon.Text = "M"
        Me.chkSched_Mon.UseVisualStyleBackColor = False
        '
        'chkSched_Sun
        '
        Me.chkSched_Sun.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Sun.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Sun.Enabled = False
        Me.chkSched_Sun.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Sun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Sun.Location = New System.Drawing.Point(8, 104)
        Me.chkSched_Sun.Name = "chkSched_Sun"
        Me.chkSched_Sun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Sun.Size = New System.Drawing.Size(29, 24)
        Me.chkSched_Sun.TabIndex = 65
        Me.chkSched_Sun.Text = "S"
        Me.chkSched_Sun.UseVisualStyleBackColor = False
        '
        'chkSched_Tue
        '
        Me.chkSched_Tue.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Tue.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Tue.Enabled = False
        Me.chkSched_Tue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Tue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Tue.Location = New System.Drawing.Point(80, 104)
        Me.chkSched_Tue.Name = "chkSched_Tue"
        Me.chkSched_Tue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Tue.Size = New System.Drawing.Size(29, 24)
        Me.chkSched_Tue.TabIndex = 67
        Me.chkSched_Tue.Text = "T"
        Me.chkSched_Tue.UseVisualStyleBackColor = False
        '
        'chkSched_Wed
        '
        Me.chkSched_Wed.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Wed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Wed.Enabled = False
        Me.chkSched_Wed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Wed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Wed.Location = New System.Drawing.Point(112, 104)
        Me.chkSched_Wed.Name = "chkSched_Wed"
        Me.chkSched_Wed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Wed.Size = New System.Drawing.Size(33, 24)
        Me.chkSched_Wed.TabIndex = 68
        Me.chkSched_Wed.Text = "W"
        Me.chkSched_Wed.UseVisualStyleBackColor = False
        '
        'chkSched_Thu
        '
        Me.chkSched_Thu.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Thu.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Thu.Enabled = False
        Me.chkSched_Thu.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Thu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Thu.Location = New System.Drawing.Point(148, 104)
        Me.chkSched_Thu.Name = "chkSched_Thu"
        Me.chkSched_Thu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Thu.Size = New System.Drawing.Size(29, 24)
        Me.chkSched_Thu.TabIndex = 69
        Me.chkSched_Thu.Text = "T"
        Me.chkSched_Thu.UseVisualStyleBackColor = False
        '
        'chkSched_Fri
        '
        Me.chkSched_Fri.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Fri.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Fri.Enabled = False
        Me.chkSched_Fri.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Fri.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Fri.Location = New System.Drawing.Point(180, 104)
        Me.chkSched_Fri.Name = "chkSched_Fri"
        Me.chkSched_Fri.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Fri.Size = New System.Drawing.Size(29, 24)
        Me.chkSched_Fri.TabIndex = 70
        Me.chkSched_Fri.Text = "F"
        Me.chkSched_Fri.UseVisualStyleBackColor = False
        '
        'chkSched_Sat
        '
        Me.chkSched_Sat.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Sat.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Sat.Enabled = False
        Me.chkSched_Sat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Sat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Sat.Location = New System.Drawing.Point(212, 104)
        Me.chkSched_Sat.Name = "chkSched_Sat"
        Me.chkSched_Sat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Sat.Size = New System.Drawing.Size(29, 24)
        Me.chkSched_Sat.TabIndex = 71
        Me.chkSched_Sat.Text = "S"
        Me.chkSched_Sat.UseVisualStyleBackColor = False
        '
        'txtSched_SchedIncrement
        '
        Me.txtSched_SchedIncrement.AcceptsReturn = True
        Me.txtSched_SchedIncrement.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_SchedIncrement.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_SchedIncrement.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_SchedIncrement.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_SchedIncrement.Location = New System.Drawing.Point(108, 50)
        Me.txtSched_SchedIncrement.MaxLength = 0
        Me.txtSched_SchedIncrement.Name = "txtSched_SchedIncrement"
        Me.txtSched_SchedIncrement.ReadOnly = True
        Me.txtSched_SchedIncrement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_SchedIncrement.Size = New System.Drawing.Size(33, 22)
        Me.txtSched_SchedIncrement.TabIndex = 61
        Me.txtSched_SchedIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSched_SchedMinPastHr
        '
        Me.txtSched_SchedMinPastHr.AcceptsReturn = True
        Me.txtSched_SchedMinPastHr.BackColor = System.Drawing.SystemColors.Window
        Me.txtSched_SchedMinPastHr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSched_SchedMinPastHr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSched_SchedMinPastHr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSched_SchedMinPastHr.Location = New System.Drawing.Point(108, 78)
        Me.txtSched_SchedMinPastHr.MaxLength = 0
        Me.txtSched_SchedMinPastHr.Name = "txtSched_SchedMinPastHr"
        Me.txtSched_SchedMinPastHr.ReadOnly = True
        Me.txtSched_SchedMinPastHr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSched_SchedMinPastHr.Size = New System.Drawing.Size(33, 22)
        Me.txtSched_SchedMinPastHr.TabIndex = 63
        Me.txtSched_SchedMinPastHr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.BackColor = System.Drawing.SystemColors.Control
        Me.lblFrequency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrequency.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrequency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrequency.Location = New System.Drawing.Point(8, 24)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrequency.Size = New System.Drawing.Size(69, 16)
        Me.lblFrequency.TabIndex = 56
        Me.lblFrequency.Text = "Frequency"
        '
        'dtSched_StartTime
        '
        Me.dtSched_StartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtSched_StartTime.Location = New System.Drawing.Point(108, 50)
        Me.dtSched_StartTime.Name = "dtSched_StartTime"
        Me.dtSched_StartTime.ShowUpDown = True
        Me.dtSched_StartTime.Size = New System.Drawing.Size(133, 22)
        Me.dtSched_StartTime.TabIndex = 62
        '
        'lblSched_Minutes
        '
        Me.lblSched_Minutes.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_Minutes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_Minutes.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_Minutes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_Minutes.Location = New System.Drawing.Point(144, 52)
        Me.lblSched_Minutes.Name = "lblSched_Minutes"
        Me.lblSched_Minutes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_Minutes.Size = New System.Drawing.Size(101, 17)
        Me.lblSched_Minutes.TabIndex = 55
        Me.lblSched_Minutes.Text = "Minute(s)"
        '
        'lblSched_Hours
        '
        Me.lblSched_Hours.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_Hours.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_Hours.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_Hours.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_Hours.Location = New System.Drawing.Point(144, 52)
        Me.lblSched_Hours.Name = "lblSched_Hours"
        Me.lblSched_Hours.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_Hours.Size = New System.Drawing.Size(101, 17)
        Me.lblSched_Hours.TabIndex = 53
        Me.lblSched_Hours.Text = "Hour(s)"
        '
        'dtSched_StartDate
        '
        Me.dtSched_StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtSched_StartDate.Location = New System.Drawing.Point(108, 78)
        Me.dtSched_StartDate.Name = "dtSched_StartDate"
        Me.dtSched_StartDate.Size = New System.Drawing.Size(133, 22)
        Me.dtSched_StartDate.TabIndex = 64
        '
        'lblSched_MinPast
        '
        Me.lblSched_MinPast.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_MinPast.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_MinPast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_MinPast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_MinPast.Location = New System.Drawing.Point(144, 80)
        Me.lblSched_MinPast.Name = "lblSched_MinPast"
        Me.lblSched_MinPast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_MinPast.Size = New System.Drawing.Size(101, 17)
        Me.lblSched_MinPast.TabIndex = 54
        Me.lblSched_MinPast.Text = "min past the hour"
        '
        'lblSched_DOM
        '
        Me.lblSched_DOM.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_DOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_DOM.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_DOM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_DOM.Location = New System.Drawing.Point(144, 80)
        Me.lblSched_DOM.Name = "lblSched_DOM"
        Me.lblSched_DOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_DOM.Size = New System.Drawing.Size(101, 17)
        Me.lblSched_DOM.TabIndex = 52
        Me.lblSched_DOM.Text = "day of the month"
        '
        'lblSched_SchedIncrement
        '
        Me.lblSched_SchedIncrement.AutoSize = True
        Me.lblSched_SchedIncrement.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_SchedIncrement.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_SchedIncrement.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_SchedIncrement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_SchedIncrement.Location = New System.Drawing.Point(8, 52)
        Me.lblSched_SchedIncrement.Name = "lblSched_SchedIncrement"
        Me.lblSched_SchedIncrement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_SchedIncrement.Size = New System.Drawing.Size(67, 16)
        Me.lblSched_SchedIncrement.TabIndex = 57
        Me.lblSched_SchedIncrement.Text = "Run Every"
        '
        'lblSched_StartDate
        '
        Me.lblSched_StartDate.AutoSize = True
        Me.lblSched_StartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_StartDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_StartDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_StartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_StartDate.Location = New System.Drawing.Point(8, 80)
        Me.lblSched_StartDate.Name = "lblSched_StartDate"
        Me.lblSched_StartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_StartDate.Size = New System.Drawing.Size(67, 16)
        Me.lblSched_StartDate.TabIndex = 59
        Me.lblSched_StartDate.Text = "Start Date"
        '
        'lblSched_StartTime
        '
        Me.lblSched_StartTime.AutoSize = True
        Me.lblSched_StartTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblSched_StartTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched_StartTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched_StartTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched_StartTime.Location = New System.Drawing.Point(8, 51)
        Me.lblSched_StartTime.Name = "lblSched_StartTime"
        Me.lblSched_StartTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched_StartTime.Size = New System.Drawing.Size(63, 16)
        Me.lblSched_StartTime.TabIndex = 58
        Me.lblSched_StartTime.Text = "Run Time"
        '
        'chkSched_Enabled
        '
        Me.chkSched_Enabled.AutoSize = True
        Me.chkSched_Enabled.BackColor = System.Drawing.SystemColors.Control
        Me.chkSched_Enabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSched_Enabled.Enabled = False
        Me.chkSched_Enabled.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSched_Enabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSched_Enabled.Location = New System.Drawing.Point(10, 111)
        Me.chkSched_Enabled.Name = "chkSched_Enabled"
        Me.chkSched_Enabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSched_Enabled.Size = New System.Drawing.Size(74, 20)
        Me.chkSched_Enabled.TabIndex = 51
        Me.chkSched_Enabled.Text = "Enabled"
        Me.chkSched_Enabled.UseVisualStyleBackColor = False
        '
        'fraSchedLogonInfo
        '
        Me.fraSchedLogonInfo.BackColor = System.Drawing.SystemColors.Control
        Me.fraSchedLogonInfo.Controls.Add(Me.cmdSched_Advanced)
        Me.fraSchedLogonInfo.Controls.Add(Me.txtSchedUserName)
        Me.fraSchedLogonInfo.Controls.Add(Me.txtSchedPassword)
        Me.fraSchedLogonInfo.Controls.Add(Me.lblUserID)
        Me.fraSchedLogonInfo.Controls.Add(Me.lblUserPass)
        Me.fraSchedLogonInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSchedLogonInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSchedLogonInfo.Location = New System.Drawing.Point(10, 145)
        Me.fraSchedLogonInfo.Name = "fraSchedLogonInfo"
        Me.fraSchedLogonInfo.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSchedLogonInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSchedLogonInfo.Size = New System.Drawing.Size(197, 109)
        Me.fraSchedLogonInfo.TabIndex = 31
        Me.fraSchedLogonInfo.TabStop = False
        Me.fraSchedLogonInfo.Text = "Server Logon Information"
        '
        'cmdSched_Advanced
        '
        Me.cmdSched_Advanced.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSched_Advanced.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched_Advanced.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSched_Advanced.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSched_Advanced.Location = New System.Drawing.Point(108, 76)
        Me.cmdSched_Advanced.Name = "cmdSched_Advanced"
        Me.cmdSched_Advanced.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSched_Advanced.Size = New System.Drawing.Size(113, 24)
        Me.cmdSched_Advanced.TabIndex = 54
        Me.cmdSched_Advanced.Text = "Advanced"
        Me.cmdSched_Advanced.UseVisualStyleBackColor = True
        '
        'txtSchedUserName
        '
        Me.txtSchedUserName.AcceptsReturn = True
        Me.txtSchedUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtSchedUserName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSchedUserName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchedUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSchedUserName.Location = New System.Drawing.Point(108, 20)
        Me.txtSchedUserName.MaxLength = 0
        Me.txtSchedUserName.Name = "txtSchedUserName"
        Me.txtSchedUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSchedUserName.Size = New System.Drawing.Size(101, 22)
        Me.txtSchedUserName.TabIndex = 52
        '
        'txtSchedPassword
        '
        Me.txtSchedPassword.AcceptsReturn = True
        Me.txtSchedPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtSchedPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSchedPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchedPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSchedPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSchedPassword.Location = New System.Drawing.Point(108, 48)
        Me.txtSchedPassword.MaxLength = 0
        Me.txtSchedPassword.Name = "txtSchedPassword"
        Me.txtSchedPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSchedPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSchedPassword.Size = New System.Drawing.Size(101, 22)
        Me.txtSchedPassword.TabIndex = 53
        '
        'lblUserID
        '
        Me.lblUserID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserID.Location = New System.Drawing.Point(8, 24)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserID.Size = New System.Drawing.Size(97, 17)
        Me.lblUserID.TabIndex = 35
        Me.lblUserID.Text = "User ID"
        '
        'lblUserPass
        '
        Me.lblUserPass.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserPass.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserPass.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserPass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserPass.Location = New System.Drawing.Point(8, 52)
        Me.lblUserPass.Name = "lblUserPass"
        Me.lblUserPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserPass.Size = New System.Drawing.Size(97, 17)
        Me.lblUserPass.TabIndex = 34
        Me.lblUserPass.Text = "Password"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me._QuickLaunch)
        Me.tabMain.Controls.Add(Me._Scheduler)
        Me.tabMain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.ItemSize = New System.Drawing.Size(42, 22)
        Me.tabMain.Location = New System.Drawing.Point(0, 77)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(929, 547)
        Me.tabMain.TabIndex = 0
        '
        '_QuickLaunch
        '
        Me._QuickLaunch.BackColor = System.Drawing.SystemColors.Control
        Me._QuickLaunch.Controls.Add(Me.grdRecent)
        Me._QuickLaunch.Controls.Add(Me.fraPrint)
        Me._QuickLaunch.Controls.Add(Me.fraOutputOpt)
        Me._QuickLaunch.Controls.Add(Me.trReportList)
        Me._QuickLaunch.Controls.Add(Me.fraExport)
        Me._QuickLaunch.Location = New System.Drawing.Point(4, 26)
        Me._QuickLaunch.Name = "_QuickLaunch"
        Me._QuickLaunch.Size = New System.Drawing.Size(921, 517)
        Me._QuickLaunch.TabIndex = 0
        Me._QuickLaunch.Text = "Quick Launch"
        '
        'grdRecent
        '
        Me.grdRecent.AllowUserToAddRows = False
        Me.grdRecent.AllowUserToDeleteRows = False
        Me.grdRecent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRecent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmReportName, Me.clmFullPath, Me.clmLastRun, Me.clmID})
        Me.grdRecent.ContextMenuStrip = Me.mnuPop_RecGrid
        Me.grdRecent.Location = New System.Drawing.Point(263, 12)
        Me.grdRecent.Name = "grdRecent"
        Me.grdRecent.ReadOnly = True
        Me.grdRecent.RowHeadersVisible = False
        Me.grdRecent.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRecent.Size = New System.Drawing.Size(633, 73)
        Me.grdRecent.TabIndex = 26
        '
        'clmReportName
        '
        Me.clmReportName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmReportName.DataPropertyName = "ReportName"
        Me.clmReportName.HeaderText = "ReportName"
        Me.clmReportName.Name = "clmReportName"
        Me.clmReportName.ReadOnly = True
        Me.clmReportName.Width = 105
        '
        'clmFullPath
        '
        Me.clmFullPath.DataPropertyName = "FullPath"
        Me.clmFullPath.HeaderText = "FullPath"
        Me.clmFullPath.Name = "clmFullPath"
        Me.clmFullPath.ReadOnly = True
        Me.clmFullPath.Width = 300
        '
        'clmLastRun
        '
        Me.clmLastRun.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmLastRun.DataPropertyName = "LastRun"
        Me.clmLastRun.HeaderText = "LastRun"
        Me.clmLastRun.Name = "clmLastRun"
        Me.clmLastRun.ReadOnly = True
        Me.clmLastRun.Width = 81
        '
        'clmID
        '
        Me.clmID.DataPropertyName = "ID"
        Me.clmID.HeaderText = "ID"
        Me.clmID.Name = "clmID"
        Me.clmID.ReadOnly = True
        Me.clmID.Visible = False
        '
        '_Scheduler
        '
        Me._Scheduler.BackColor = System.Drawing.SystemColors.Control
        Me._Scheduler.Controls.Add(Me.grdReportParams)
        Me._Scheduler.Controls.Add(Me.chkSched_Enabled)
        Me._Scheduler.Controls.Add(Me.fraSched_Stats)
        Me._Scheduler.Controls.Add(Me.fraSched_Export)
        Me._Scheduler.Controls.Add(Me.fraSchedLogonInfo)
        Me._Scheduler.Controls.Add(Me.lstSchedReports)
        Me._Scheduler.Controls.Add(Me.fraSched_Email)
        Me._Scheduler.Controls.Add(Me.fraSched_RunTimes)
        Me._Scheduler.Controls.Add(Me.fraSched_Main)
        Me._Scheduler.Location = New System.Drawing.Point(4, 26)
        Me._Scheduler.Name = "_Scheduler"
        Me._Scheduler.Size = New System.Drawing.Size(921, 517)
        Me._Scheduler.TabIndex = 1
        Me._Scheduler.Text = "Report Scheduler"
        '
        'grdReportParams
        '
        Me.grdReportParams.AllowUserToAddRows = False
        Me.grdReportParams.AllowUserToDeleteRows = False
        Me.grdReportParams.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdReportParams.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmParamNum, Me.clmParamVal, Me.clmSchedID, Me.clmIDNum})
        Me.grdReportParams.Location = New System.Drawing.Point(10, 263)
        Me.grdReportParams.Name = "grdReportParams"
        Me.grdReportParams.ReadOnly = True
        Me.grdReportParams.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdReportParams.Size = New System.Drawing.Size(197, 162)
        Me.grdReportParams.TabIndex = 99
        Me.grdReportParams.TabStop = False
        '
        'clmParamNum
        '
        Me.clmParamNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmParamNum.DataPropertyName = "ParamNum"
        Me.clmParamNum.HeaderText = "ParamNum"
        Me.clmParamNum.Name = "clmParamNum"
        Me.clmParamNum.ReadOnly = True
        Me.clmParamNum.Width = 98
        '
        'clmParamVal
        '
        Me.clmParamVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmParamVal.DataPropertyName = "ParamVal"
        Me.clmParamVal.HeaderText = "ParamVal"
        Me.clmParamVal.Name = "clmParamVal"
        Me.clmParamVal.ReadOnly = True
        Me.clmParamVal.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmParamVal.Width = 89
        '
        'clmSchedID
        '
        Me.clmSchedID.DataPropertyName = "SchedID"
        Me.clmSchedID.HeaderText = "SchedID"
        Me.clmSchedID.Name = "clmSchedID"
        Me.clmSchedID.ReadOnly = True
        Me.clmSchedID.Visible = False
        '
        'clmIDNum
        '
        Me.clmIDNum.DataPropertyName = "ID"
        Me.clmIDNum.HeaderText = "ID"
        Me.clmIDNum.Name = "clmIDNum"
        Me.clmIDNum.ReadOnly = True
        Me.clmIDNum.Visible = False
        '
        'mnuPop_Param
        '
        Me.mnuPop_Param.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuParam_Zoom, Me.mnuParam_Add, Me.ToolStripSeparator1, Me.mnuParam_Delete, Me.mnuParam_DeleteAll})
        Me.mnuPop_Param.Name = "mnuPop_RecGrid"
        Me.mnuPop_Param.Size = New System.Drawing.Size(213, 98)
        '
        'mnuParam_Zoom
        '
        Me.mnuParam_Zoom.Name = "mnuParam_Zoom"
        Me.mnuParam_Zoom.Size = New System.Drawing.Size(212, 22)
        Me.mnuParam_Zoom.Text = "Edit"
        '
        'mnuParam_Add
        '
        Me.mnuParam_Add.Name = "mnuParam_Add"
        Me.mnuParam_Add.Size = New System.Drawing.Size(212, 22)
        Me.mnuParam_Add.Text = "Add New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(209, 6)
        '
        'mnuParam_Delete
        '
        Me.mnuParam_Delete.Name = "mnuParam_Delete"
        Me.mnuParam_Delete.Size = New System.Drawing.Size(212, 22)
        Me.mnuParam_Delete.Text = "Delete"
        '
        'mnuParam_DeleteAll
        '
        Me.mnuParam_DeleteAll.Name = "mnuParam_DeleteAll"
        Me.mnuParam_DeleteAll.Size = New System.Drawing.Size(212, 22)
        Me.mnuParam_DeleteAll.Text = "Delete all for this schedule"
        '
        'mnuPop_SysTray
        '
        Me.mnuPop_SysTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSysTray_Exit, Me.mnuSysTray_Restore})
        Me.mnuPop_SysTray.Name = "mnuPop_RecGrid"
        Me.mnuPop_SysTray.Size = New System.Drawing.Size(114, 48)
        '
        'mnuSysTray_Exit
        '
        Me.mnuSysTray_Exit.Name = "mnuSysTray_Exit"
        Me.mnuSysTray_Exit.Size = New System.Drawing.Size(113, 22)
        Me.mnuSysTray_Exit.Text = "Exit"
        '
        'mnuSysTray_Restore
        '
        Me.mnuSysTray_Restore.Name = "mnuSysTray_Restore"
        Me.mnuSysTray_Restore.Size = New System.Drawing.Size(113, 22)
        Me.mnuSysTray_Restore.Text = "Restore"
        '
        'mnuPop_Sched
        '
        Me.mnuPop_Sched.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSched_Run, Me.ToolStripSeparator2, Me.mnuSched_New, Me.mnuSched_Edit, Me.mnuSched_Copy, Me.ToolStripSeparator13, Me.mnuSched_ChangeNextRun, Me.mnuSched_UpdateNextRunTimes, Me.ToolStripSeparator3, Me.mnuSched_Delete, Me.mnuSched_DeleteAll, Me.ToolStripSeparator4, Me.mnuSched_Enabled, Me.mnuSched_ServiceEnabled, Me.ToolStripSeparator5, Me.mnuSched_ViewLog, Me.ToolStripSeparator6, Me.mnuSched_ServiceLog})
        Me.mnuPop_Sched.Name = "mnuPop_RecGrid"
        Me.mnuPop_Sched.Size = New System.Drawing.Size(245, 304)
        '
        'mnuSched_Run
        '
        Me.mnuSched_Run.Name = "mnuSched_Run"
        Me.mnuSched_Run.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_Run.Text = "Run Now"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(241, 6)
        '
        'mnuSched_New
        '
        Me.mnuSched_New.Name = "mnuSched_New"
        Me.mnuSched_New.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_New.Text = "New Schedule"
        '
        'mnuSched_Edit
        '
        Me.mnuSched_Edit.Name = "mnuSched_Edit"
        Me.mnuSched_Edit.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_Edit.Text = "Edit this schedule"
        '
        'mnuSched_Copy
        '
        Me.mnuSched_Copy.Name = "mnuSched_Copy"
        Me.mnuSched_Copy.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_Copy.Text = "Make a copy of this schedule"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(241, 6)
        '
        'mnuSched_ChangeNextRun
        '
        Me.mnuSched_ChangeNextRun.Name = "mnuSched_ChangeNextRun"
        Me.mnuSched_ChangeNextRun.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_ChangeNextRun.Text = "Change next run time"
        '
        'mnuSched_UpdateNextRunTimes
        '
        Me.mnuSched_UpdateNextRunTimes.Name = "mnuSched_UpdateNextRunTimes"
        Me.mnuSched_UpdateNextRunTimes.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_UpdateNextRunTimes.Text = "Update all next run times"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(241, 6)
        '
        'mnuSched_Delete
        '
        Me.mnuSched_Delete.Name = "mnuSched_Delete"
        Me.mnuSched_Delete.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_Delete.Text = "Delete this schedule"
        '
        'mnuSched_DeleteAll
        '
        Me.mnuSched_DeleteAll.Name = "mnuSched_DeleteAll"
        Me.mnuSched_DeleteAll.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_DeleteAll.Text = "Delete all schedules"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(241, 6)
        '
        'mnuSched_Enabled
        '
        Me.mnuSched_Enabled.Name = "mnuSched_Enabled"
        Me.mnuSched_Enabled.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_Enabled.Text = "Scheduler enabled"
        '
        'mnuSched_ServiceEnabled
        '
        Me.mnuSched_ServiceEnabled.Name = "mnuSched_ServiceEnabled"
        Me.mnuSched_ServiceEnabled.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_ServiceEnabled.Text = "Scheduler service enabled"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(241, 6)
        '
        'mnuSched_ViewLog
        '
        Me.mnuSched_ViewLog.Name = "mnuSched_ViewLog"
        Me.mnuSched_ViewLog.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_ViewLog.Text = "View report log for this schedule"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(241, 6)
        '
        'mnuSched_ServiceLog
        '
        Me.mnuSched_ServiceLog.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSched_ServiceLog_Level0, Me.mnuSched_ServiceLog_Level1, Me.mnuSched_ServiceLog_Level2, Me.mnuSched_ServiceLog_Level3, Me.mnuSched_ServiceLog_ViewLog})
        Me.mnuSched_ServiceLog.Name = "mnuSched_ServiceLog"
        Me.mnuSched_ServiceLog.Size = New System.Drawing.Size(244, 22)
        Me.mnuSched_ServiceLog.Text = "Scheduler service Log"
        '
        'mnuSched_ServiceLog_Level0
        '
        Me.mnuSched_ServiceLog_Level0.Name = "mnuSched_ServiceLog_Level0"
        Me.mnuSched_ServiceLog_Level0.Size = New System.Drawing.Size(138, 22)
        Me.mnuSched_ServiceLog_Level0.Text = "Off"
        '
        'mnuSched_ServiceLog_Level1
        '
        Me.mnuSched_ServiceLog_Level1.Name = "mnuSched_ServiceLog_Level1"
        Me.mnuSched_ServiceLog_Level1.Size = New System.Drawing.Size(138, 22)
        Me.mnuSched_ServiceLog_Level1.Text = "Level 1"
        '
        'mnuSched_ServiceLog_Level2
        '
        Me.mnuSched_ServiceLog_Level2.Name = "mnuSched_ServiceLog_Level2"
        Me.mnuSched_ServiceLog_Level2.Size = New System.Drawing.Size(138, 22)
        Me.mnuSched_ServiceLog_Level2.Text = "Level 2"
        '
        'mnuSched_ServiceLog_Level3
        '
        Me.mnuSched_ServiceLog_Level3.Name = "mnuSched_ServiceLog_Level3"
        Me.mnuSched_ServiceLog_Level3.Size = New System.Drawing.Size(138, 22)
        Me.mnuSched_ServiceLog_Level3.Text = "Level 3"
        '
        'mnuSched_ServiceLog_ViewLog
        '
        Me.mnuSched_ServiceLog_ViewLog.Name = "mnuSched_ServiceLog_ViewLog"
        Me.mnuSched_ServiceLog_ViewLog.Size = New System.Drawing.Size(138, 22)
        Me.mnuSched_ServiceLog_ViewLog.Text = "View log file"
        '
        'tsQuickLaunch
        '
        Me.tsQuickLaunch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbOpenReportFile, Me.tsbRunSelectedReport, Me.ToolStripSeparator8, Me.cboReportSearch})
        Me.tsQuickLaunch.Location = New System.Drawing.Point(0, 24)
        Me.tsQuickLaunch.Name = "tsQuickLaunch"
        Me.tsQuickLaunch.Size = New System.Drawing.Size(941, 25)
        Me.tsQuickLaunch.TabIndex = 32
        Me.tsQuickLaunch.Text = "ToolStrip1"
        '
        'tsbOpenReportFile
        '
        Me.tsbOpenReportFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbOpenReportFile.Image = CType(resources.GetObject("tsbOpenReportFile.Image"), System.Drawing.Image)
        Me.tsbOpenReportFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpenReportFile.Name = "tsbOpenReportFile"
        Me.tsbOpenReportFile.Size = New System.Drawing.Size(23, 22)
        Me.tsbOpenReportFile.Text = "ToolStripButton1"
        '
        'tsbRunSelectedReport
        '
        Me.tsbRunSelectedReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRunSelectedReport.Image = CType(resources.GetObject("tsbRunSelectedReport.Image"), System.Drawing.Image)
        Me.tsbRunSelectedReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRunSelectedReport.Name = "tsbRunSelectedReport"
        Me.tsbRunSelectedReport.Size = New System.Drawing.Size(23, 22)
        Me.tsbRunSelectedReport.Text = "ToolStripButton2"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'cboReportSearch
        '
        Me.cboReportSearch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cboReportSearch.Name = "cboReportSearch"
        Me.cboReportSearch.Size = New System.Drawing.Size(160, 25)
        Me.cboReportSearch.Text = "Search "
        '
        'tsReportScheduler
        '
        Me.tsReportScheduler.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSched_New, Me.tsbSched_Edit, Me.tsbSched_Cancel, Me.tsbSched_Save, Me.tsbSched_Copy, Me.tsbSched_Delete, Me.ToolStripSeparator7, Me.tsbSched_RunNow})
        Me.tsReportScheduler.Location = New System.Drawing.Point(0, 49)
        Me.tsReportScheduler.Name = "tsReportScheduler"
        Me.tsReportScheduler.Size = New System.Drawing.Size(941, 25)
        Me.tsReportScheduler.TabIndex = 33
        Me.tsReportScheduler.Text = "ToolStrip1"
        '
        'tsbSched_New
        '
        Me.tsbSched_New.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSched_New.Image = CType(resources.GetObject("tsbSched_New.Image"), System.Drawing.Image)
        Me.tsbSched_New.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSched_New.Name = "tsbSched_New"
        Me.tsbSched_New.Size = New System.Drawing.Size(23, 22)
        Me.tsbSched_New.Text = "ToolStripButton3"
        '
        'tsbSched_Edit
        '
        Me.tsbSched_Edit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSched_Edit.Image = CType(resources.GetObject("tsbSched_Edit.Image"), System.Drawing.Image)
        Me.tsbSched_Edit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSched_Edit.Name = "tsbSched_Edit"
        Me.tsbSched_Edit.Size = New System.Drawing.Size(23, 22)
        Me.tsbSched_Edit.Text = "ToolStripButton1"
        '
        'tsbSched_Cancel
        '
        Me.tsbSched_Cancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSched_Cancel.Image = CType(resources.GetObject("tsbSched_Cancel.Image"), System.Drawing.Image)
        Me.tsbSched_Cancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSched_Cancel.Name = "tsbSched_Cancel"
        Me.tsbSched_Cancel.Size = New System.Drawing.Size(23, 22)
        Me.tsbSched_Cancel.Text = "ToolStripButton4"
        '
        'tsbSched_Save
        '
        Me.tsbSched_Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSched_Save.Image = CType(resources.GetObject("tsbSched_Save.Image"), System.Drawing.Image)
        Me.tsbSched_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSched_Save.Name = "tsbSched_Save"
        Me.tsbSched_Save.Size = New System.Drawing.Size(23, 22)
        Me.tsbSched_Save.Text = "ToolStripButton5"
        '
        'tsbSched_Copy
        '
        Me.tsbSched_Copy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSched_Copy.Image = CType(resources.GetObject("tsbSched_Copy.Image"), System.Drawing.Image)
        Me.tsbSched_Copy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSched_Copy.Name = "tsbSched_Copy"
        Me.tsbSched_Copy.Size = New System.Drawing.Size(23, 22)
        Me.tsbSched_Copy.Text = "ToolStripButton1"
        '
        'tsbSched_Delete
        '
        Me.tsbSched_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSched_Delete.Image = CType(resources.GetObject("tsbSched_Delete.Image"), System.Drawing.Image)
        Me.tsbSched_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSched_Delete.Name = "tsbSched_Delete"
        Me.tsbSched_Delete.Size = New System.Drawing.Size(23, 22)
        Me.tsbSched_Delete.Text = "ToolStripButton1"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tsbSched_RunNow
        '
        Me.tsbSched_RunNow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSched_RunNow.Image = CType(resources.GetObject("tsbSched_RunNow.Image"), System.Drawing.Image)
        Me.tsbSched_RunNow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSched_RunNow.Name = "tsbSched_RunNow"
        Me.tsbSched_RunNow.Size = New System.Drawing.Size(23, 22)
        Me.tsbSched_RunNow.Text = "ToolStripButton1"
        '
        'notScheduler
        '
        Me.notScheduler.ContextMenuStrip = Me.mnuPop_SysTray
        Me.notScheduler.Icon = CType(resources.GetObject("notScheduler.Icon"), System.Drawing.Icon)
        Me.notScheduler.Text = "BradaTo"
        '
        'stsStatusStrip
        '
        Me.stsStatusStrip.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pbStatusBar, Me.lblStatusBar})
        Me.stsStatusStrip.Location = New System.Drawing.Point(0, 641)
        Me.stsStatusStrip.Name = "stsStatusStrip"
        Me.stsStatusStrip.Size = New System.Drawing.Size(941, 22)
        Me.stsStatusStrip.TabIndex = 34
        Me.stsStatusStrip.Text = "StatusStrip1"
        '
        'pbStatusBar
        '
        Me.pbStatusBar.Name = "pbStatusBar"
        Me.pbStatusBar.Size = New System.Drawing.Size(100, 16)
        Me.pbStatusBar.Visible = False
        '
        'lblStatusBar
        '
        Me.lblStatusBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(70, 17)
        Me.lblStatusBar.Text = "BradaTo"
        '
        'tmrProgressBar
        '
        Me.tmrProgressBar.Interval = 150
        '
        'mnuFile_SchedReportCSV
        '
        Me.mnuFile_SchedReportCSV.Name = "mnuFile_SchedReportCSV"
        Me.mnuFile_SchedReportCSV.Size = New System.Drawing.Size(184, 22)
        Me.mnuFile_SchedReportCSV.Text = "Schedule Report CSV"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(941, 663)
        Me.Controls.Add(Me.stsStatusStrip)
        Me.Controls.Add(Me.tsReportScheduler)
        Me.Controls.Add(Me.tsQuickLaunch)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.tabMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(15, 55)
        Me.MinimumSize = New System.Drawing.Size(950, 653)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "BradaTo"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.fraOutputOpt.ResumeLayout(False)
        Me.fraOutputOpt.PerformLayout()
        Me.fraExport.ResumeLayout(False)
        Me.fraExport.PerformLayout()
        Me.fraPrint.ResumeLayout(False)
        Me.fraPrint.PerformLayout()
        Me.mnuPop_RecGrid.ResumeLayout(False)
        Me.fraSched_Stats.ResumeLayout(False)
        Me.fraSched_Stats.PerformLayout()
        Me.fraSched_Email.ResumeLayout(False)
        Me.fraSched_Email.PerformLayout()
        Me.fraSched_Export.ResumeLayout(False)
        Me.fraSched_Export.PerformLayout()
        Me.fraSched_Main.ResumeLayout(False)
        Me.fraSched_Main.PerformLayout()
        Me.fraSched_RunTimes.ResumeLayout(False)
        Me.fraSched_RunTimes.PerformLayout()
        Me.fraSchedLogonInfo.ResumeLayout(False)
        Me.fraSchedLogonInfo.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me._QuickLaunch.ResumeLayout(False)
        CType(Me.grdRecent, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Scheduler.ResumeLayout(False)
        Me._Scheduler.PerformLayout()
        CType(Me.grdReportParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuPop_Param.ResumeLayout(False)
        Me.mnuPop_SysTray.ResumeLayout(False)
        Me.mnuPop_Sched.ResumeLayout(False)
        Me.tsQuickLaunch.ResumeLayout(False)
        Me.tsQuickLaunch.PerformLayout()
        Me.tsReportScheduler.ResumeLayout(False)
        Me.tsReportScheduler.PerformLayout()
        Me.stsStatusStrip.ResumeLayout(False)
        Me.stsStatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
