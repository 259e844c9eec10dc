Partial Class frmOptions
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me._picOptions_3 = New System.Windows.Forms.Panel
        Me.fraSample4 = New System.Windows.Forms.GroupBox
        Me._picOptions_2 = New System.Windows.Forms.Panel
        Me.fraSample3 = New System.Windows.Forms.GroupBox
        Me._picOptions_1 = New System.Windows.Forms.Panel
        Me.fraSample2 = New System.Windows.Forms.GroupBox
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.fraStartup = New System.Windows.Forms.GroupBox
        Me.chkStartup = New System.Windows.Forms.CheckBox
        Me.chkSysTray = New System.Windows.Forms.CheckBox
        Me.chkCheckRecords = New System.Windows.Forms.CheckBox
        Me.frsDiscardData = New System.Windows.Forms.GroupBox
        Me.chkClearData = New System.Windows.Forms.CheckBox
        Me.fraLanguage = New System.Windows.Forms.GroupBox
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.chkLangDefault = New System.Windows.Forms.CheckBox
        Me.fraUpdates = New System.Windows.Forms.GroupBox
        Me.dtUpdateTime = New System.Windows.Forms.DateTimePicker
        Me.chkAutoUpdate = New System.Windows.Forms.CheckBox
        Me.lblUpdateTime = New System.Windows.Forms.Label
        Me.tabQuickLaunch = New System.Windows.Forms.TabPage
        Me.fraAutoRefresh = New System.Windows.Forms.GroupBox
        Me.chkAutomaticReportRefresh = New System.Windows.Forms.CheckBox
        Me.txtRefreshSeconds = New System.Windows.Forms.TextBox
        Me.lblRefresh1 = New System.Windows.Forms.Label
        Me.lblRefresh2 = New System.Windows.Forms.Label
        Me.fraPrint = New System.Windows.Forms.GroupBox
        Me.chkPromptPrinter = New System.Windows.Forms.CheckBox
        Me.fraLogin = New System.Windows.Forms.GroupBox
        Me.chkTrySavedLogin = New System.Windows.Forms.CheckBox
        Me.fraHistory = New System.Windows.Forms.GroupBox
        Me.txtRecentRows = New System.Windows.Forms.TextBox
        Me.optListTree = New System.Windows.Forms.RadioButton
        Me.optListGrid = New System.Windows.Forms.RadioButton
        Me.lblHistory = New System.Windows.Forms.Label
        Me.tabScheduler = New System.Windows.Forms.TabPage
        Me.fraSchedFreq = New System.Windows.Forms.GroupBox
        Me.txtTimerInt = New System.Windows.Forms.TextBox
        Me.lblSched1 = New System.Windows.Forms.Label
        Me.lblSched2 = New System.Windows.Forms.Label
        Me.fraSchedEnabled = New System.Windows.Forms.GroupBox
        Me.chkSchedEnabled = New System.Windows.Forms.CheckBox
        Me.chkSchedEnabledCheck = New System.Windows.Forms.CheckBox
        Me.tabEmail = New System.Windows.Forms.TabPage
        Me.cmdEmailTest = New System.Windows.Forms.Button
        Me.fraAuth = New System.Windows.Forms.GroupBox
        Me.chkUseSSL = New System.Windows.Forms.CheckBox
        Me.chkAuthentication = New System.Windows.Forms.CheckBox
        Me.txtAuthPassword = New System.Windows.Forms.TextBox
        Me.txtAuthUserName = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtSMTPPort = New System.Windows.Forms.TextBox
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.txtEmailAddress = New System.Windows.Forms.TextBox
        Me.txtYourName = New System.Windows.Forms.TextBox
        Me.optSMTP = New System.Windows.Forms.RadioButton
        Me.optMapi = New System.Windows.Forms.RadioButton
        Me.chkLogSMTP = New System.Windows.Forms.CheckBox
        Me.txtSMTPTimeOut = New System.Windows.Forms.TextBox
        Me.lblPort = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblServer = New System.Windows.Forms.Label
        Me.lblTimeOut = New System.Windows.Forms.Label
        Me.tabSecurity = New System.Windows.Forms.TabPage
        Me.fraEncrypt = New System.Windows.Forms.GroupBox
        Me.lblEncryptKey2 = New System.Windows.Forms.Label
        Me.txtEncryptKey2 = New System.Windows.Forms.TextBox
        Me.lblEncryptKey1 = New System.Windows.Forms.Label
        Me.txtEncryptKey1 = New System.Windows.Forms.TextBox
        Me.chkEncryptKey = New System.Windows.Forms.CheckBox
        Me.fraPassword = New System.Windows.Forms.GroupBox
        Me.txtPassword2 = New System.Windows.Forms.TextBox
        Me.txtPassword1 = New System.Windows.Forms.TextBox
        Me.chkPassRequired = New System.Windows.Forms.CheckBox
        Me.lblPass2 = New System.Windows.Forms.Label
        Me.lblPass1 = New System.Windows.Forms.Label
        Me.tabService = New System.Windows.Forms.TabPage
        Me.fraServiceControl = New System.Windows.Forms.GroupBox
        Me.cmdControlService = New System.Windows.Forms.Button
        Me.fraServiceOptions = New System.Windows.Forms.GroupBox
        Me.optSchedModeSvc = New System.Windows.Forms.RadioButton
        Me.optSchedModeTray = New System.Windows.Forms.RadioButton
        Me.txtTimerInt_Svc = New System.Windows.Forms.TextBox
        Me.lblSched1_Svc = New System.Windows.Forms.Label
        Me.lblSched2_Svc = New System.Windows.Forms.Label
        Me._picOptions_3.SuspendLayout()
        Me._picOptions_2.SuspendLayout()
        Me._picOptions_1.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.fraStartup.SuspendLayout()
        Me.frsDiscardData.SuspendLayout()
        Me.fraLanguage.SuspendLayout()
        Me.fraUpdates.SuspendLayout()
        Me.tabQuickLaunch.SuspendLayout()
        Me.fraAutoRefresh.SuspendLayout()
        Me.fraPrint.SuspendLayout()
        Me.fraLogin.SuspendLayout()
        Me.fraHistory.SuspendLayout()
        Me.tabScheduler.SuspendLayout()
        Me.fraSchedFreq.SuspendLayout()
        Me.fraSchedEnabled.SuspendLayout()
        Me.tabEmail.SuspendLayout()
        Me.fraAuth.SuspendLayout()
        Me.tabSecurity.SuspendLayout()
        Me.fraEncrypt.SuspendLayout()
        Me.fraPassword.SuspendLayout()
        Me.tabService.SuspendLayout()
        Me.fraServiceControl.SuspendLayout()
        Me.fraServiceOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdApply
        '
        Me.cmdApply.AutoSize = True
        Me.cmdApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(429, 369)
        Me.cmdApply.MinimumSize = New System.Drawing.Size(73, 0)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(73, 26)
        Me.cmdApply.TabIndex = 10
        Me.cmdApply.Text = "&Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.AutoSize = True
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(353, 369)
        Me.cmdCancel.MinimumSize = New System.Drawing.Size(73, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 26)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.AutoSize = True
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(277, 369)
        Me.cmdOK.MinimumSize = New System.Drawing.Size(73, 0)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 26)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        '_picOptions_3
        '
        Me._picOptions_3.BackColor = System.Drawing.SystemColors.Control
        Me._picOptions_3.Controls.Add(Me.fraSample4)
        Me._picOptions_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._picOptions_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._picOptions_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._picOptions_3.Location = New System.Drawing.Point(-1333, 32)
        Me._picOptions_3.Name = "_picOptions_3"
        Me._picOptions_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picOptions_3.Size = New System.Drawing.Size(379, 252)
        Me._picOptions_3.TabIndex = 2
        '
        'fraSample4
        '
        Me.fraSample4.BackColor = System.Drawing.SystemColors.Control
        Me.fraSample4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSample4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSample4.Location = New System.Drawing.Point(140, 56)
        Me.fraSample4.Name = "fraSample4"
        Me.fraSample4.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSample4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSample4.Size = New System.Drawing.Size(137, 119)
        Me.fraSample4.TabIndex = 5
        Me.fraSample4.TabStop = False
        Me.fraSample4.Text = "Sample 4"
        '
        '_picOptions_2
        '
        Me._picOptions_2.BackColor = System.Drawing.SystemColors.Control
        Me._picOptions_2.Controls.Add(Me.fraSample3)
        Me._picOptions_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._picOptions_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._picOptions_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._picOptions_2.Location = New System.Drawing.Point(-1333, 32)
        Me._picOptions_2.Name = "_picOptions_2"
        Me._picOptions_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picOptions_2.Size = New System.Drawing.Size(379, 252)
        Me._picOptions_2.TabIndex = 1
        '
        'fraSample3
        '
        Me.fraSample3.BackColor = System.Drawing.SystemColors.Control
        Me.fraSample3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSample3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSample3.Location = New System.Drawing.Point(103, 45)
        Me.fraSample3.Name = "fraSample3"
        Me.fraSample3.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSample3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSample3.Size = New System.Drawing.Size(137, 119)
        Me.fraSample3.TabIndex = 4
        Me.fraSample3.TabStop = False
        Me.fraSample3.Text = "Sample 3"
        '
        '_picOptions_1
        '
        Me._picOptions_1.BackColor = System.Drawing.SystemColors.Control
        Me._picOptions_1.Controls.Add(Me.fraSample2)
        Me._picOptions_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._picOptions_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._picOptions_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._picOptions_1.Location = New System.Drawing.Point(-1333, 32)
        Me._picOptions_1.Name = "_picOptions_1"
        Me._picOptions_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picOptions_1.Size = New System.Drawing.Size(379, 252)
        Me._picOptions_1.TabIndex = 0
        '
        'fraSample2
        '
        Me.fraSample2.BackColor = System.Drawing.SystemColors.Control
        Me.fraSample2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSample2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSample2.Location = New System.Drawing.Point(43, 20)
        Me.fraSample2.Name = "fraSample2"
        Me.fraSample2.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSample2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSample2.Size = New System.Drawing.Size(137, 119)
        Me.fraSample2.TabIndex = 3
        Me.fraSample2.TabStop = False
        Me.fraSample2.Text = "Sample 2"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabGeneral)
        Me.tabMain.Controls.Add(Me.tabQuickLaunch)
        Me.tabMain.Controls.Add(Me.tabScheduler)
        Me.tabMain.Controls.Add(Me.tabEmail)
        Me.tabMain.Controls.Add(Me.tabSecurity)
        Me.tabMain.Controls.Add(Me.tabService)
        Me.tabMain.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.ItemSize = New System.Drawing.Size(42, 22)
        Me.tabMain.Location = New System.Drawing.Point(0, 1)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 5
        Me.tabMain.Size = New System.Drawing.Size(517, 362)
        Me.tabMain.TabIndex = 6
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.fraStartup)
        Me.tabGeneral.Controls.Add(Me.frsDiscardData)
        Me.tabGeneral.Controls.Add(Me.fraLanguage)
        Me.tabGeneral.Controls.Add(Me.fraUpdates)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 26)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(509, 332)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        '
        'fraStartup
        '
        Me.fraStartup.BackColor = System.Drawing.Color.Transparent
        Me.fraStartup.Controls.Add(Me.chkStartup)
        Me.fraStartup.Controls.Add(Me.chkSysTray)
        Me.fraStartup.Controls.Add(Me.chkCheckRecords)
        Me.fraStartup.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraStartup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStartup.Location = New System.Drawing.Point(18, 11)
        Me.fraStartup.Name = "fraStartup"
        Me.fraStartup.Padding = New System.Windows.Forms.Padding(0)
        Me.fraStartup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStartup.Size = New System.Drawing.Size(469, 93)
        Me.fraStartup.TabIndex = 25
        Me.fraStartup.TabStop = False
        Me.fraStartup.Text = "Startup and exit"
        '
        'chkStartup
        '
        Me.chkStartup.AutoSize = True
        Me.chkStartup.BackColor = System.Drawing.Color.Transparent
        Me.chkStartup.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStartup.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStartup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStartup.Location = New System.Drawing.Point(12, 18)
        Me.chkStartup.Name = "chkStartup"
        Me.chkStartup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStartup.Size = New System.Drawing.Size(205, 20)
        Me.chkStartup.TabIndex = 24
        Me.chkStartup.Text = "Start BradaTo with Windows"
        Me.chkStartup.UseVisualStyleBackColor = False
        '
        'chkSysTray
        '
        Me.chkSysTray.AutoSize = True
        Me.chkSysTray.BackColor = System.Drawing.Color.Transparent
        Me.chkSysTray.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSysTray.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSysTray.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSysTray.Location = New System.Drawing.Point(12, 42)
        Me.chkSysTray.Name = "chkSysTray"
        Me.chkSysTray.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSysTray.Size = New System.Drawing.Size(289, 20)
        Me.chkSysTray.TabIndex = 23
        Me.chkSysTray.Text = "Minimize and send to the system tray on exit"
        Me.chkSysTray.UseVisualStyleBackColor = False
        '
        'chkCheckRecords
        '
        Me.chkCheckRecords.AutoSize = True
        Me.chkCheckRecords.BackColor = System.Drawing.Color.Transparent
        Me.chkCheckRecords.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCheckRecords.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCheckRecords.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCheckRecords.Location = New System.Drawing.Point(32, 64)
        Me.chkCheckRecords.Name = "chkCheckRecords"
        Me.chkCheckRecords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCheckRecords.Size = New System.Drawing.Size(223, 20)
        Me.chkCheckRecords.TabIndex = 22
        Me.chkCheckRecords.Text = "Only if report schedules are active"
        Me.chkCheckRecords.UseVisualStyleBackColor = False
        '
        'frsDiscardData
        '
        Me.frsDiscardData.BackColor = System.Drawing.Color.Transparent
        Me.frsDiscardData.Controls.Add(Me.chkClearData)
        Me.frsDiscardData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frsDiscardData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frsDiscardData.Location = New System.Drawing.Point(18, 239)
        Me.frsDiscardData.Name = "frsDiscardData"
        Me.frsDiscardData.Padding = New System.Windows.Forms.Padding(0)
        Me.frsDiscardData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frsDiscardData.Size = New System.Drawing.Size(469, 57)
        Me.frsDiscardData.TabIndex = 24
        Me.frsDiscardData.TabStop = False
        '
        'chkClearData
        '
        Me.chkClearData.BackColor = System.Drawing.SystemColors.Control
        Me.chkClearData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkClearData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClearData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClearData.Location = New System.Drawing.Point(12, 16)
        Me.chkClearData.Name = "chkClearData"
        Me.chkClearData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkClearData.Size = New System.Drawing.Size(449, 29)
        Me.chkClearData.TabIndex = 20
        Me.chkClearData.Text = "Discard saved report data when launching reports from Windows explorer"
        Me.chkClearData.UseVisualStyleBackColor = False
        '
        'fraLanguage
        '
        Me.fraLanguage.BackColor = System.Drawing.Color.Transparent
        Me.fraLanguage.Controls.Add(Me.cboLanguage)
        Me.fraLanguage.Controls.Add(Me.chkLangDefault)
        Me.fraLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraLanguage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLanguage.Location = New System.Drawing.Point(18, 187)
        Me.fraLanguage.Name = "fraLanguage"
        Me.fraLanguage.Padding = New System.Windows.Forms.Padding(0)
        Me.fraLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLanguage.Size = New System.Drawing.Size(469, 53)
        Me.fraLanguage.TabIndex = 23
        Me.fraLanguage.TabStop = False
        Me.fraLanguage.Text = "Language"
        '
        'cboLanguage
        '
        Me.cboLanguage.BackColor = System.Drawing.SystemColors.Window
        Me.cboLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLanguage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLanguage.Location = New System.Drawing.Point(8, 20)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLanguage.Size = New System.Drawing.Size(197, 24)
        Me.cboLanguage.TabIndex = 18
        '
        'chkLangDefault
        '
        Me.chkLangDefault.AutoSize = True
        Me.chkLangDefault.BackColor = System.Drawing.Color.Transparent
        Me.chkLangDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLangDefault.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLangDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLangDefault.Location = New System.Drawing.Point(212, 22)
        Me.chkLangDefault.Name = "chkLangDefault"
        Me.chkLangDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLangDefault.Size = New System.Drawing.Size(114, 20)
        Me.chkLangDefault.TabIndex = 17
        Me.chkLangDefault.Text = "System default"
        Me.chkLangDefault.UseVisualStyleBackColor = False
        '
        'fraUpdates
        '
        Me.fraUpdates.BackColor = System.Drawing.Color.Transparent
        Me.fraUpdates.Controls.Add(Me.dtUpdateTime)
        Me.fraUpdates.Controls.Add(Me.chkAutoUpdate)
        Me.fraUpdates.Controls.Add(Me.lblUpdateTime)
        Me.fraUpdates.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraUpdates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUpdates.Location = New System.Drawing.Point(18, 107)
        Me.fraUpdates.Name = "fraUpdates"
        Me.fraUpdates.Padding = New System.Windows.Forms.Padding(0)
        Me.fraUpdates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraUpdates.Size = New System.Drawing.Size(469, 77)
        Me.fraUpdates.TabIndex = 22
        Me.fraUpdates.TabStop = False
        Me.fraUpdates.Text = "Program Updates"
        '
        'dtUpdateTime
        '
        Me.dtUpdateTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtUpdateTime.Location = New System.Drawing.Point(95, 43)
        Me.dtUpdateTime.Name = "dtUpdateTime"
        Me.dtUpdateTime.ShowUpDown = True
        Me.dtUpdateTime.Size = New System.Drawing.Size(152, 22)
        Me.dtUpdateTime.TabIndex = 16
        '
        'chkAutoUpdate
        '
        Me.chkAutoUpdate.AutoSize = True
        Me.chkAutoUpdate.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoUpdate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoUpdate.Location = New System.Drawing.Point(12, 17)
        Me.chkAutoUpdate.Name = "chkAutoUpdate"
        Me.chkAutoUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoUpdate.Size = New System.Drawing.Size(264, 20)
        Me.chkAutoUpdate.TabIndex = 14
        Me.chkAutoUpdate.Text = "Check for program updates automatically"
        Me.chkAutoUpdate.UseVisualStyleBackColor = False
        '
        'lblUpdateTime
        '
        Me.lblUpdateTime.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdateTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUpdateTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdateTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUpdateTime.Location = New System.Drawing.Point(12, 48)
        Me.lblUpdateTime.Name = "lblUpdateTime"
        Me.lblUpdateTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUpdateTime.Size = New System.Drawing.Size(89, 21)
        Me.lblUpdateTime.TabIndex = 15
        Me.lblUpdateTime.Text = "Time of day"
        '
        'tabQuickLaunch
        '
        Me.tabQuickLaunch.BackColor = System.Drawing.SystemColors.Control
        Me.tabQuickLaunch.Controls.Add(Me.fraAutoRefresh)
        Me.tabQuickLaunch.Controls.Add(Me.fraPrint)
        Me.tabQuickLaunch.Controls.Add(Me.fraLogin)
        Me.tabQuickLaunch.Controls.Add(Me.fraHistory)
        Me.tabQuickLaunch.Location = New System.Drawing.Point(4, 26)
        Me.tabQuickLaunch.Name = "tabQuickLaunch"
        Me.tabQuickLaunch.Size = New System.Drawing.Size(509, 332)
        Me.tabQuickLaunch.TabIndex = 1
        Me.tabQuickLaunch.Text = "Quick Launch"
        '
        'fraAutoRefresh
        '
        Me.fraAutoRefresh.BackColor = System.Drawing.Color.Transparent
        Me.fraAutoRefresh.Controls.Add(Me.chkAutomaticReportRefresh)
        Me.fraAutoRefresh.Controls.Add(Me.txtRefreshSeconds)
        Me.fraAutoRefresh.Controls.Add(Me.lblRefresh1)
        Me.fraAutoRefresh.Controls.Add(Me.lblRefresh2)
        Me.fraAutoRefresh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAutoRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAutoRefresh.Location = New System.Drawing.Point(19, 215)
        Me.fraAutoRefresh.Name = "fraAutoRefresh"
        Me.fraAutoRefresh.Padding = New System.Windows.Forms.Padding(0)
        Me.fraAutoRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAutoRefresh.Size = New System.Drawing.Size(469, 77)
        Me.fraAutoRefresh.TabIndex = 39
        Me.fraAutoRefresh.TabStop = False
        Me.fraAutoRefresh.Text = "Automatic Report Refresh"
        '
        'chkAutomaticReportRefresh
        '
        Me.chkAutomaticReportRefresh.BackColor = System.Drawing.Color.Transparent
        Me.chkAutomaticReportRefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutomaticReportRefresh.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutomaticReportRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutomaticReportRefresh.Location = New System.Drawing.Point(8, 20)
        Me.chkAutomaticReportRefresh.Name = "chkAutomaticReportRefresh"
        Me.chkAutomaticReportRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutomaticReportRefresh.Size = New System.Drawing.Size(453, 21)
        Me.chkAutomaticReportRefresh.TabIndex = 37
        Me.chkAutomaticReportRefresh.Text = "Automatically refresh reports in Preview mode"
        Me.chkAutomaticReportRefresh.UseVisualStyleBackColor = False
        '
        'txtRefreshSeconds
        '
        Me.txtRefreshSeconds.AcceptsReturn = True
        Me.txtRefreshSeconds.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefreshSeconds.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefreshSeconds.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefreshSeconds.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefreshSeconds.Location = New System.Drawing.Point(76, 44)
        Me.txtRefreshSeconds.MaxLength = 4
        Me.txtRefreshSeconds.Name = "txtRefreshSeconds"
        Me.txtRefreshSeconds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefreshSeconds.Size = New System.Drawing.Size(41, 22)
        Me.txtRefreshSeconds.TabIndex = 36
        Me.txtRefreshSeconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRefresh1
        '
        Me.lblRefresh1.BackColor = System.Drawing.Color.Transparent
        Me.lblRefresh1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefresh1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefresh1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefresh1.Location = New System.Drawing.Point(12, 48)
        Me.lblRefresh1.Name = "lblRefresh1"
        Me.lblRefresh1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefresh1.Size = New System.Drawing.Size(57, 17)
        Me.lblRefresh1.TabIndex = 39
        Me.lblRefresh1.Text = "Every"
        Me.lblRefresh1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRefresh2
        '
        Me.lblRefresh2.BackColor = System.Drawing.Color.Transparent
        Me.lblRefresh2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefresh2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefresh2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefresh2.Location = New System.Drawing.Point(124, 48)
        Me.lblRefresh2.Name = "lblRefresh2"
        Me.lblRefresh2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefresh2.Size = New System.Drawing.Size(337, 17)
        Me.lblRefresh2.TabIndex = 38
        Me.lblRefresh2.Text = "seconds"
        '
        'fraPrint
        '
        Me.fraPrint.BackColor = System.Drawing.Color.Transparent
        Me.fraPrint.Controls.Add(Me.chkPromptPrinter)
        Me.fraPrint.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPrint.Location = New System.Drawing.Point(19, 155)
        Me.fraPrint.Name = "fraPrint"
        Me.fraPrint.Padding = New System.Windows.Forms.Padding(0)
        Me.fraPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPrint.Size = New System.Drawing.Size(469, 57)
        Me.fraPrint.TabIndex = 38
        Me.fraPrint.TabStop = False
        Me.fraPrint.Text = "Printing"
        '
        'chkPromptPrinter
        '
        Me.chkPromptPrinter.BackColor = System.Drawing.Color.Transparent
        Me.chkPromptPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPromptPrinter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPromptPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPromptPrinter.Location = New System.Drawing.Point(8, 16)
        Me.chkPromptPrinter.Name = "chkPromptPrinter"
        Me.chkPromptPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPromptPrinter.Size = New System.Drawing.Size(453, 37)
        Me.chkPromptPrinter.TabIndex = 34
        Me.chkPromptPrinter.Text = "Prompt user to select the printer when printing from preview mode"
        Me.chkPromptPrinter.UseVisualStyleBackColor = False
        '
        'fraLogin
        '
        Me.fraLogin.BackColor = System.Drawing.Color.Transparent
        Me.fraLogin.Controls.Add(Me.chkTrySavedLogin)
        Me.fraLogin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLogin.Location = New System.Drawing.Point(19, 87)
        Me.fraLogin.Name = "fraLogin"
        Me.fraLogin.Padding = New System.Windows.Forms.Padding(0)
        Me.fraLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLogin.Size = New System.Drawing.Size(469, 65)
        Me.fraLogin.TabIndex = 37
        Me.fraLogin.TabStop = False
        Me.fraLogin.Text = "Database Login"
        '
        'chkTrySavedLogin
        '
        Me.chkTrySavedLogin.BackColor = System.Drawing.Color.Transparent
        Me.chkTrySavedLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTrySavedLogin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTrySavedLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTrySavedLogin.Location = New System.Drawing.Point(8, 20)
        Me.chkTrySavedLogin.Name = "chkTrySavedLogin"
        Me.chkTrySavedLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrySavedLogin.Size = New System.Drawing.Size(449, 37)
        Me.chkTrySavedLogin.TabIndex = 32
        Me.chkTrySavedLogin.Text = "Try all saved database login information before prompting user to login"
        Me.chkTrySavedLogin.UseVisualStyleBackColor = False
        '
        'fraHistory
        '
        Me.fraHistory.BackColor = System.Drawing.Color.Transparent
        Me.fraHistory.Controls.Add(Me.txtRecentRows)
        Me.fraHistory.Controls.Add(Me.optListTree)
        Me.fraHistory.Controls.Add(Me.optListGrid)
        Me.fraHistory.Controls.Add(Me.lblHistory)
        Me.fraHistory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraHistory.Location = New System.Drawing.Point(18, 11)
        Me.fraHistory.Name = "fraHistory"
        Me.fraHistory.Padding = New System.Windows.Forms.Padding(0)
        Me.fraHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHistory.Size = New System.Drawing.Size(469, 73)
        Me.fraHistory.TabIndex = 36
        Me.fraHistory.TabStop = False
        Me.fraHistory.Text = "History"
        '
        'txtRecentRows
        '
        Me.txtRecentRows.AcceptsReturn = True
        Me.txtRecentRows.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecentRows.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecentRows.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecentRows.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecentRows.Location = New System.Drawing.Point(416, 40)
        Me.txtRecentRows.MaxLength = 0
        Me.txtRecentRows.Name = "txtRecentRows"
        Me.txtRecentRows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecentRows.Size = New System.Drawing.Size(37, 22)
        Me.txtRecentRows.TabIndex = 29
        Me.txtRecentRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optListTree
        '
        Me.optListTree.BackColor = System.Drawing.Color.Transparent
        Me.optListTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.optListTree.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optListTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optListTree.Location = New System.Drawing.Point(8, 20)
        Me.optListTree.Name = "optListTree"
        Me.optListTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optListTree.Size = New System.Drawing.Size(161, 24)
        Me.optListTree.TabIndex = 28
        Me.optListTree.TabStop = True
        Me.optListTree.Text = "Tree View"
        Me.optListTree.UseVisualStyleBackColor = False
        '
        'optListGrid
        '
        Me.optListGrid.BackColor = System.Drawing.Color.Transparent
        Me.optListGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.optListGrid.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optListGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optListGrid.Location = New System.Drawing.Point(180, 20)
        Me.optListGrid.Name = "optListGrid"
        Me.optListGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optListGrid.Size = New System.Drawing.Size(161, 24)
        Me.optListGrid.TabIndex = 27
        Me.optListGrid.TabStop = True
        Me.optListGrid.Text = "Grid View"
        Me.optListGrid.UseVisualStyleBackColor = False
        '
        'lblHistory
        '
        Me.lblHistory.BackColor = System.Drawing.Color.Transparent
        Me.lblHistory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHistory.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHistory.Location = New System.Drawing.Point(8, 44)
        Me.lblHistory.Name = "lblHistory"
        Me.lblHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHistory.Size = New System.Drawing.Size(393, 21)
        Me.lblHistory.TabIndex = 30
        Me.lblHistory.Text = "Number of reports to show in the history table"
        '
        'tabScheduler
        '
        Me.tabScheduler.BackColor = System.Drawing.SystemColors.Control
        Me.tabScheduler.Controls.Add(Me.fraSchedFreq)
        Me.tabScheduler.Controls.Add(Me.fraSchedEnabled)
        Me.tabScheduler.Location = New System.Drawing.Point(4, 26)
        Me.tabScheduler.Name = "tabScheduler"
        Me.tabScheduler.Size = New System.Drawing.Size(509, 332)
        Me.tabScheduler.TabIndex = 2
        Me.tabScheduler.Text = "Report Scheduler"
        '
        'fraSchedFreq
        '
        Me.fraSchedFreq.BackColor = System.Drawing.Color.Transparent
        Me.fraSchedFreq.Controls.Add(Me.txtTimerInt)
        Me.fraSchedFreq.Controls.Add(Me.lblSched1)
        Me.fraSchedFreq.Controls.Add(Me.lblSched2)
        Me.fraSchedFreq.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSchedFreq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSchedFreq.Location = New System.Drawing.Point(18, 95)
        Me.fraSchedFreq.Name = "fraSchedFreq"
        Me.fraSchedFreq.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSchedFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSchedFreq.Size = New System.Drawing.Size(469, 65)
        Me.fraSchedFreq.TabIndex = 46
        Me.fraSchedFreq.TabStop = False
        Me.fraSchedFreq.Text = "Schedule Frequency"
        '
        'txtTimerInt
        '
        Me.txtTimerInt.AcceptsReturn = True
        Me.txtTimerInt.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimerInt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTimerInt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimerInt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimerInt.Location = New System.Drawing.Point(260, 24)
        Me.txtTimerInt.MaxLength = 0
        Me.txtTimerInt.Name = "txtTimerInt"
        Me.txtTimerInt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTimerInt.Size = New System.Drawing.Size(37, 22)
        Me.txtTimerInt.TabIndex = 45
        Me.txtTimerInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSched1
        '
        Me.lblSched1.BackColor = System.Drawing.Color.Transparent
        Me.lblSched1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched1.Location = New System.Drawing.Point(12, 28)
        Me.lblSched1.Name = "lblSched1"
        Me.lblSched1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched1.Size = New System.Drawing.Size(241, 21)
        Me.lblSched1.TabIndex = 47
        Me.lblSched1.Text = "Check report schedule every"
        '
        'lblSched2
        '
        Me.lblSched2.BackColor = System.Drawing.Color.Transparent
        Me.lblSched2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched2.Location = New System.Drawing.Point(300, 28)
        Me.lblSched2.Name = "lblSched2"
        Me.lblSched2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched2.Size = New System.Drawing.Size(161, 21)
        Me.lblSched2.TabIndex = 46
        Me.lblSched2.Text = "Seconds (1-60)"
        '
        'fraSchedEnabled
        '
        Me.fraSchedEnabled.BackColor = System.Drawing.Color.Transparent
        Me.fraSchedEnabled.Controls.Add(Me.chkSchedEnabled)
        Me.fraSchedEnabled.Controls.Add(Me.chkSchedEnabledCheck)
        Me.fraSchedEnabled.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSchedEnabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSchedEnabled.Location = New System.Drawing.Point(18, 11)
        Me.fraSchedEnabled.Name = "fraSchedEnabled"
        Me.fraSchedEnabled.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSchedEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSchedEnabled.Size = New System.Drawing.Size(469, 81)
        Me.fraSchedEnabled.TabIndex = 45
        Me.fraSchedEnabled.TabStop = False
        Me.fraSchedEnabled.Text = "General"
        '
        'chkSchedEnabled
        '
        Me.chkSchedEnabled.BackColor = System.Drawing.Color.Transparent
        Me.chkSchedEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSchedEnabled.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSchedEnabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSchedEnabled.Location = New System.Drawing.Point(12, 23)
        Me.chkSchedEnabled.Name = "chkSchedEnabled"
        Me.chkSchedEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSchedEnabled.Size = New System.Drawing.Size(449, 21)
        Me.chkSchedEnabled.TabIndex = 43
        Me.chkSchedEnabled.Text = "Enable the report scheduler"
        Me.chkSchedEnabled.UseVisualStyleBackColor = False
        '
        'chkSchedEnabledCheck
        '
        Me.chkSchedEnabledCheck.BackColor = System.Drawing.Color.Transparent
        Me.chkSchedEnabledCheck.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSchedEnabledCheck.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSchedEnabledCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSchedEnabledCheck.Location = New System.Drawing.Point(12, 48)
        Me.chkSchedEnabledCheck.Name = "chkSchedEnabledCheck"
        Me.chkSchedEnabledCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSchedEnabledCheck.Size = New System.Drawing.Size(449, 21)
        Me.chkSchedEnabledCheck.TabIndex = 42
        Me.chkSchedEnabledCheck.Text = "Check to see if schedule is enabled when saving"
        Me.chkSchedEnabledCheck.UseVisualStyleBackColor = False
        '
        'tabEmail
        '
        Me.tabEmail.BackColor = System.Drawing.SystemColors.Control
        Me.tabEmail.Controls.Add(Me.cmdEmailTest)
        Me.tabEmail.Controls.Add(Me.fraAuth)
        Me.tabEmail.Controls.Add(Me.txtSMTPPort)
        Me.tabEmail.Controls.Add(Me.txtSMTPServer)
        Me.tabEmail.Controls.Add(Me.txtEmailAddress)
        Me.tabEmail.Controls.Add(Me.txtYourName)
        Me.tabEmail.Controls.Add(Me.optSMTP)
        Me.tabEmail.Controls.Add(Me.optMapi)
        Me.tabEmail.Controls.Add(Me.chkLogSMTP)
        Me.tabEmail.Controls.Add(Me.txtSMTPTimeOut)
        Me.tabEmail.Controls.Add(Me.lblPort)
        Me.tabEmail.Controls.Add(Me.lblEmail)
        Me.tabEmail.Controls.Add(Me.lblName)
        Me.tabEmail.Controls.Add(Me.lblServer)
        Me.tabEmail.Controls.Add(Me.lblTimeOut)
        Me.tabEmail.Location = New System.Drawing.Point(4, 26)
        Me.tabEmail.Name = "tabEmail"
        Me.tabEmail.Size = New System.Drawing.Size(509, 332)
        Me.tabEmail.TabIndex = 3
        Me.tabEmail.Text = "Email"
        '
        'cmdEmailTest
        '
        Me.cmdEmailTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEmailTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEmailTest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmailTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEmailTest.Location = New System.Drawing.Point(20, 63)
        Me.cmdEmailTest.Name = "cmdEmailTest"
        Me.cmdEmailTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEmailTest.Size = New System.Drawing.Size(73, 24)
        Me.cmdEmailTest.TabIndex = 85
        Me.cmdEmailTest.Text = "Test"
        Me.cmdEmailTest.UseVisualStyleBackColor = True
        '
        'fraAuth
        '
        Me.fraAuth.BackColor = System.Drawing.Color.Transparent
        Me.fraAuth.Controls.Add(Me.chkUseSSL)
        Me.fraAuth.Controls.Add(Me.chkAuthentication)
        Me.fraAuth.Controls.Add(Me.txtAuthPassword)
        Me.fraAuth.Controls.Add(Me.txtAuthUserName)
        Me.fraAuth.Controls.Add(Me.lblUserName)
        Me.fraAuth.Controls.Add(Me.lblPassword)
        Me.fraAuth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraAuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAuth.Location = New System.Drawing.Point(20, 214)
        Me.fraAuth.Name = "fraAuth"
        Me.fraAuth.Padding = New System.Windows.Forms.Padding(0)
        Me.fraAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAuth.Size = New System.Drawing.Size(465, 101)
        Me.fraAuth.TabIndex = 79
        Me.fraAuth.TabStop = False
        '
        'chkUseSSL
        '
        Me.chkUseSSL.AutoSize = True
        Me.chkUseSSL.BackColor = System.Drawing.Color.Transparent
        Me.chkUseSSL.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSSL.Location = New System.Drawing.Point(365, 14)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.Size = New System.Drawing.Size(79, 20)
        Me.chkUseSSL.TabIndex = 65
        Me.chkUseSSL.Text = "Use SSL"
        Me.chkUseSSL.UseVisualStyleBackColor = False
        '
        'chkAuthentication
        '
        Me.chkAuthentication.AutoSize = True
        Me.chkAuthentication.BackColor = System.Drawing.Color.Transparent
        Me.chkAuthentication.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAuthentication.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAuthentication.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAuthentication.Location = New System.Drawing.Point(8, 12)
        Me.chkAuthentication.Name = "chkAuthentication"
        Me.chkAuthentication.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAuthentication.Size = New System.Drawing.Size(198, 20)
        Me.chkAuthentication.TabIndex = 61
        Me.chkAuthentication.Text = "Server requires authentication"
        Me.chkAuthentication.UseVisualStyleBackColor = False
        '
        'txtAuthPassword
        '
        Me.txtAuthPassword.AcceptsReturn = True
        Me.txtAuthPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtAuthPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAuthPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAuthPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAuthPassword.Location = New System.Drawing.Point(164, 64)
        Me.txtAuthPassword.MaxLength = 0
        Me.txtAuthPassword.Name = "txtAuthPassword"
        Me.txtAuthPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAuthPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAuthPassword.Size = New System.Drawing.Size(157, 22)
        Me.txtAuthPassword.TabIndex = 60
        '
        'txtAuthUserName
        '
        Me.txtAuthUserName.AcceptsReturn = True
        Me.txtAuthUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtAuthUserName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAuthUserName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAuthUserName.Location = New System.Drawing.Point(164, 36)
        Me.txtAuthUserName.MaxLength = 0
        Me.txtAuthUserName.Name = "txtAuthUserName"
        Me.txtAuthUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAuthUserName.Size = New System.Drawing.Size(157, 22)
        Me.txtAuthUserName.TabIndex = 59
        '
        'lblUserName
        '
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserName.Location = New System.Drawing.Point(24, 40)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserName.Size = New System.Drawing.Size(137, 21)
        Me.lblUserName.TabIndex = 64
        Me.lblUserName.Text = "User Name:"
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(24, 68)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(137, 21)
        Me.lblPassword.TabIndex = 63
        Me.lblPassword.Text = "Password:"
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.AcceptsReturn = True
        Me.txtSMTPPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtSMTPPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSMTPPort.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSMTPPort.Location = New System.Drawing.Point(248, 182)
        Me.txtSMTPPort.MaxLength = 4
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSMTPPort.Size = New System.Drawing.Size(45, 22)
        Me.txtSMTPPort.TabIndex = 78
        Me.txtSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.AcceptsReturn = True
        Me.txtSMTPServer.BackColor = System.Drawing.SystemColors.Window
        Me.txtSMTPServer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSMTPServer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPServer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSMTPServer.Location = New System.Drawing.Point(248, 154)
        Me.txtSMTPServer.MaxLength = 0
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSMTPServer.Size = New System.Drawing.Size(237, 22)
        Me.txtSMTPServer.TabIndex = 77
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.AcceptsReturn = True
        Me.txtEmailAddress.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmailAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmailAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmailAddress.Location = New System.Drawing.Point(248, 126)
        Me.txtEmailAddress.MaxLength = 0
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmailAddress.Size = New System.Drawing.Size(237, 22)
        Me.txtEmailAddress.TabIndex = 76
        '
        'txtYourName
        '
        Me.txtYourName.AcceptsReturn = True
        Me.txtYourName.BackColor = System.Drawing.SystemColors.Window
        Me.txtYourName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYourName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYourName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYourName.Location = New System.Drawing.Point(248, 98)
        Me.txtYourName.MaxLength = 0
        Me.txtYourName.Name = "txtYourName"
        Me.txtYourName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYourName.Size = New System.Drawing.Size(237, 22)
        Me.txtYourName.TabIndex = 75
        '
        'optSMTP
        '
        Me.optSMTP.AutoSize = True
        Me.optSMTP.BackColor = System.Drawing.Color.Transparent
        Me.optSMTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSMTP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSMTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSMTP.Location = New System.Drawing.Point(20, 37)
        Me.optSMTP.Name = "optSMTP"
        Me.optSMTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSMTP.Size = New System.Drawing.Size(259, 20)
        Me.optSMTP.TabIndex = 74
        Me.optSMTP.TabStop = True
        Me.optSMTP.Text = "Send emails directly to my SMTP server"
        Me.optSMTP.UseVisualStyleBackColor = False
        '
        'optMapi
        '
        Me.optMapi.AutoSize = True
        Me.optMapi.BackColor = System.Drawing.Color.Transparent
        Me.optMapi.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMapi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMapi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMapi.Location = New System.Drawing.Point(20, 14)
        Me.optMapi.Name = "optMapi"
        Me.optMapi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMapi.Size = New System.Drawing.Size(283, 20)
        Me.optMapi.TabIndex = 73
        Me.optMapi.TabStop = True
        Me.optMapi.Text = "Send emails using my default email program"
        Me.optMapi.UseVisualStyleBackColor = False
        '
        'chkLogSMTP
        '
        Me.chkLogSMTP.AutoSize = True
        Me.chkLogSMTP.BackColor = System.Drawing.Color.Transparent
        Me.chkLogSMTP.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLogSMTP.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLogSMTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLogSMTP.Location = New System.Drawing.Point(20, 186)
        Me.chkLogSMTP.Name = "chkLogSMTP"
        Me.chkLogSMTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLogSMTP.Size = New System.Drawing.Size(88, 20)
        Me.chkLogSMTP.TabIndex = 72
        Me.chkLogSMTP.Text = "Log SMTP"
        Me.chkLogSMTP.UseVisualStyleBackColor = False
        '
        'txtSMTPTimeOut
        '
        Me.txtSMTPTimeOut.AcceptsReturn = True
        Me.txtSMTPTimeOut.BackColor = System.Drawing.SystemColors.Window
        Me.txtSMTPTimeOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSMTPTimeOut.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPTimeOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSMTPTimeOut.Location = New System.Drawing.Point(440, 182)
        Me.txtSMTPTimeOut.MaxLength = 3
        Me.txtSMTPTimeOut.Name = "txtSMTPTimeOut"
        Me.txtSMTPTimeOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSMTPTimeOut.Size = New System.Drawing.Size(45, 22)
        Me.txtSMTPTimeOut.TabIndex = 71
        Me.txtSMTPTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPort
        '
        Me.lblPort.BackColor = System.Drawing.Color.Transparent
        Me.lblPort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPort.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPort.Location = New System.Drawing.Point(200, 186)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort.Size = New System.Drawing.Size(45, 21)
        Me.lblPort.TabIndex = 84
        Me.lblPort.Text = "Port:"
        Me.lblPort.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmail.Location = New System.Drawing.Point(20, 130)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmail.Size = New System.Drawing.Size(225, 21)
        Me.lblEmail.TabIndex = 83
        Me.lblEmail.Text = "E-Mail Address:"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(20, 102)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(225, 21)
        Me.lblName.TabIndex = 82
        Me.lblName.Text = "Your Name:"
        '
        'lblServer
        '
        Me.lblServer.BackColor = System.Drawing.Color.Transparent
        Me.lblServer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblServer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblServer.Location = New System.Drawing.Point(20, 158)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblServer.Size = New System.Drawing.Size(225, 21)
        Me.lblServer.TabIndex = 81
        Me.lblServer.Text = "Outgoing mail server (SMTP):"
        '
        'lblTimeOut
        '
        Me.lblTimeOut.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeOut.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeOut.Location = New System.Drawing.Point(300, 186)
        Me.lblTimeOut.Name = "lblTimeOut"
        Me.lblTimeOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeOut.Size = New System.Drawing.Size(137, 21)
        Me.lblTimeOut.TabIndex = 80
        Me.lblTimeOut.Text = "Time out (sec):"
        Me.lblTimeOut.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabSecurity
        '
        Me.tabSecurity.BackColor = System.Drawing.SystemColors.Control
        Me.tabSecurity.Controls.Add(Me.fraEncrypt)
        Me.tabSecurity.Controls.Add(Me.fraPassword)
        Me.tabSecurity.Location = New System.Drawing.Point(4, 26)
        Me.tabSecurity.Name = "tabSecurity"
        Me.tabSecurity.Size = New System.Drawing.Size(509, 332)
        Me.tabSecurity.TabIndex = 4
        Me.tabSecurity.Text = "Security"
        '
        'fraEncrypt
        '
        Me.fraEncrypt.Controls.Add(Me.lblEncryptKey2)
        Me.fraEncrypt.Controls.Add(Me.txtEncryptKey2)
        Me.fraEncrypt.Controls.Add(Me.lblEncryptKey1)
        Me.fraEncrypt.Controls.Add(Me.txtEncryptKey1)
        Me.fraEncrypt.Controls.Add(Me.chkEncryptKey)
        Me.fraEncrypt.Location = New System.Drawing.Point(18, 126)
        Me.fraEncrypt.Name = "fraEncrypt"
        Me.fraEncrypt.Size = New System.Drawing.Size(469, 105)
        Me.fraEncrypt.TabIndex = 74
        Me.fraEncrypt.TabStop = False
        Me.fraEncrypt.Text = "File Encryption"
        '
        'lblEncryptKey2
        '
        Me.lblEncryptKey2.AutoSize = True
        Me.lblEncryptKey2.Location = New System.Drawing.Point(8, 75)
        Me.lblEncryptKey2.Name = "lblEncryptKey2"
        Me.lblEncryptKey2.Size = New System.Drawing.Size(74, 16)
        Me.lblEncryptKey2.TabIndex = 4
        Me.lblEncryptKey2.Text = "Repeat key"
        '
        'txtEncryptKey2
        '
        Me.txtEncryptKey2.Location = New System.Drawing.Point(128, 72)
        Me.txtEncryptKey2.MaxLength = 8
        Me.txtEncryptKey2.Name = "txtEncryptKey2"
        Me.txtEncryptKey2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEncryptKey2.Size = New System.Drawing.Size(121, 22)
        Me.txtEncryptKey2.TabIndex = 3
        '
        'lblEncryptKey1
        '
        Me.lblEncryptKey1.AutoSize = True
        Me.lblEncryptKey1.Location = New System.Drawing.Point(8, 47)
        Me.lblEncryptKey1.Name = "lblEncryptKey1"
        Me.lblEncryptKey1.Size = New System.Drawing.Size(78, 16)
        Me.lblEncryptKey1.TabIndex = 2
        Me.lblEncryptKey1.Text = "Custom key"
        '
        'txtEncryptKey1
        '
        Me.txtEncryptKey1.Location = New System.Drawing.Point(128, 44)
        Me.txtEncryptKey1.MaxLength = 8
        Me.txtEncryptKey1.Name = "txtEncryptKey1"
        Me.txtEncryptKey1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEncryptKey1.Size = New System.Drawing.Size(121, 22)
        Me.txtEncryptKey1.TabIndex = 1
        '
        'chkEncryptKey
        '
        Me.chkEncryptKey.AutoSize = True
        Me.chkEncryptKey.Location = New System.Drawing.Point(11, 21)
        Me.chkEncryptKey.Name = "chkEncryptKey"
        Me.chkEncryptKey.Size = New System.Drawing.Size(206, 20)
        Me.chkEncryptKey.TabIndex = 0
        Me.chkEncryptKey.Text = "Use custom file encryption key"
        Me.chkEncryptKey.UseVisualStyleBackColor = True
        '
        'fraPassword
        '
        Me.fraPassword.BackColor = System.Drawing.Color.Transparent
        Me.fraPassword.Controls.Add(Me.txtPassword2)
        Me.fraPassword.Controls.Add(Me.txtPassword1)
        Me.fraPassword.Controls.Add(Me.chkPassRequired)
        Me.fraPassword.Controls.Add(Me.lblPass2)
        Me.fraPassword.Controls.Add(Me.lblPass1)
        Me.fraPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPassword.Location = New System.Drawing.Point(18, 11)
        Me.fraPassword.Name = "fraPassword"
        Me.fraPassword.Padding = New System.Windows.Forms.Padding(0)
        Me.fraPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPassword.Size = New System.Drawing.Size(469, 109)
        Me.fraPassword.TabIndex = 73
        Me.fraPassword.TabStop = False
        Me.fraPassword.Text = "Password"
        '
        'txtPassword2
        '
        Me.txtPassword2.AcceptsReturn = True
        Me.txtPassword2.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword2.Location = New System.Drawing.Point(151, 77)
        Me.txtPassword2.MaxLength = 50
        Me.txtPassword2.Name = "txtPassword2"
        Me.txtPassword2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword2.Size = New System.Drawing.Size(167, 22)
        Me.txtPassword2.TabIndex = 75
        '
        'txtPassword1
        '
        Me.txtPassword1.AcceptsReturn = True
        Me.txtPassword1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword1.Location = New System.Drawing.Point(151, 49)
        Me.txtPassword1.MaxLength = 50
        Me.txtPassword1.Name = "txtPassword1"
        Me.txtPassword1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword1.Size = New System.Drawing.Size(167, 22)
        Me.txtPassword1.TabIndex = 74
        '
        'chkPassRequired
        '
        Me.chkPassRequired.AutoSize = True
        Me.chkPassRequired.BackColor = System.Drawing.Color.Transparent
        Me.chkPassRequired.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPassRequired.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPassRequired.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPassRequired.Location = New System.Drawing.Point(8, 20)
        Me.chkPassRequired.Name = "chkPassRequired"
        Me.chkPassRequired.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPassRequired.Size = New System.Drawing.Size(225, 20)
        Me.chkPassRequired.TabIndex = 73
        Me.chkPassRequired.Text = "Require users to enter a password"
        Me.chkPassRequired.UseVisualStyleBackColor = False
        '
        'lblPass2
        '
        Me.lblPass2.AutoSize = True
        Me.lblPass2.BackColor = System.Drawing.Color.Transparent
        Me.lblPass2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPass2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPass2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPass2.Location = New System.Drawing.Point(8, 80)
        Me.lblPass2.Name = "lblPass2"
        Me.lblPass2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPass2.Size = New System.Drawing.Size(110, 16)
        Me.lblPass2.TabIndex = 77
        Me.lblPass2.Text = "Repeat Password"
        '
        'lblPass1
        '
        Me.lblPass1.AutoSize = True
        Me.lblPass1.BackColor = System.Drawing.Color.Transparent
        Me.lblPass1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPass1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPass1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPass1.Location = New System.Drawing.Point(8, 52)
        Me.lblPass1.Name = "lblPass1"
        Me.lblPass1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPass1.Size = New System.Drawing.Size(65, 16)
        Me.lblPass1.TabIndex = 76
        Me.lblPass1.Text = "Password"
        '
        'tabService
        '
        Me.tabService.BackColor = System.Drawing.SystemColors.Control
        Me.tabService.Controls.Add(Me.fraServiceControl)
        Me.tabService.Controls.Add(Me.fraServiceOptions)
        Me.tabService.Location = New System.Drawing.Point(4, 26)
        Me.tabService.Name = "tabService"
        Me.tabService.Size = New System.Drawing.Size(509, 332)
        Me.tabService.TabIndex = 5
        Me.tabService.Text = "Service"
        '
        'fraServiceControl
        '
        Me.fraServiceControl.BackColor = System.Drawing.Color.Transparent
        Me.fraServiceControl.Controls.Add(Me.cmdControlService)
        Me.fraServiceControl.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraServiceControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraServiceControl.Location = New System.Drawing.Point(18, 118)
        Me.fraServiceControl.Name = "fraServiceControl"
        Me.fraServiceControl.Padding = New System.Windows.Forms.Padding(0)
        Me.fraServiceControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraServiceControl.Size = New System.Drawing.Size(469, 54)
        Me.fraServiceControl.TabIndex = 86
        Me.fraServiceControl.TabStop = False
        Me.fraServiceControl.Text = "Control Service"
        '
        'cmdControlService
        '
        Me.cmdControlService.BackColor = System.Drawing.SystemColors.Control
        Me.cmdControlService.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdControlService.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdControlService.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdControlService.Location = New System.Drawing.Point(11, 18)
        Me.cmdControlService.Name = "cmdControlService"
        Me.cmdControlService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdControlService.Size = New System.Drawing.Size(170, 24)
        Me.cmdControlService.TabIndex = 88
        Me.cmdControlService.Text = "Control Service"
        Me.cmdControlService.UseVisualStyleBackColor = True
        '
        'fraServiceOptions
        '
        Me.fraServiceOptions.BackColor = System.Drawing.Color.Transparent
        Me.fraServiceOptions.Controls.Add(Me.optSchedModeSvc)
        Me.fraServiceOptions.Controls.Add(Me.optSchedModeTray)
        Me.fraServiceOptions.Controls.Add(Me.txtTimerInt_Svc)
        Me.fraServiceOptions.Controls.Add(Me.lblSched1_Svc)
        Me.fraServiceOptions.Controls.Add(Me.lblSched2_Svc)
        Me.fraServiceOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraServiceOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraServiceOptions.Location = New System.Drawing.Point(18, 11)
        Me.fraServiceOptions.Name = "fraServiceOptions"
        Me.fraServiceOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.fraServiceOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraServiceOptions.Size = New System.Drawing.Size(469, 101)
        Me.fraServiceOptions.TabIndex = 85
        Me.fraServiceOptions.TabStop = False
        Me.fraServiceOptions.Text = "Service Options"
        '
        'optSchedModeSvc
        '
        Me.optSchedModeSvc.BackColor = System.Drawing.Color.Transparent
        Me.optSchedModeSvc.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSchedModeSvc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSchedModeSvc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSchedModeSvc.Location = New System.Drawing.Point(8, 16)
        Me.optSchedModeSvc.Name = "optSchedModeSvc"
        Me.optSchedModeSvc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSchedModeSvc.Size = New System.Drawing.Size(445, 24)
        Me.optSchedModeSvc.TabIndex = 81
        Me.optSchedModeSvc.TabStop = True
        Me.optSchedModeSvc.Text = "Run scheduler as a service"
        Me.optSchedModeSvc.UseVisualStyleBackColor = False
        '
        'optSchedModeTray
        '
        Me.optSchedModeTray.BackColor = System.Drawing.Color.Transparent
        Me.optSchedModeTray.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSchedModeTray.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSchedModeTray.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSchedModeTray.Location = New System.Drawing.Point(8, 40)
        Me.optSchedModeTray.Name = "optSchedModeTray"
        Me.optSchedModeTray.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSchedModeTray.Size = New System.Drawing.Size(449, 24)
        Me.optSchedModeTray.TabIndex = 80
        Me.optSchedModeTray.TabStop = True
        Me.optSchedModeTray.Text = "Run scheduler in system tray"
        Me.optSchedModeTray.UseVisualStyleBackColor = False
        '
        'txtTimerInt_Svc
        '
        Me.txtTimerInt_Svc.AcceptsReturn = True
        Me.txtTimerInt_Svc.BackColor = System.Drawing.SystemColors.Window
        Me.txtTimerInt_Svc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTimerInt_Svc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimerInt_Svc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimerInt_Svc.Location = New System.Drawing.Point(256, 64)
        Me.txtTimerInt_Svc.MaxLength = 0
        Me.txtTimerInt_Svc.Name = "txtTimerInt_Svc"
        Me.txtTimerInt_Svc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTimerInt_Svc.Size = New System.Drawing.Size(37, 22)
        Me.txtTimerInt_Svc.TabIndex = 79
        Me.txtTimerInt_Svc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSched1_Svc
        '
        Me.lblSched1_Svc.BackColor = System.Drawing.Color.Transparent
        Me.lblSched1_Svc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched1_Svc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched1_Svc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched1_Svc.Location = New System.Drawing.Point(8, 68)
        Me.lblSched1_Svc.Name = "lblSched1_Svc"
        Me.lblSched1_Svc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched1_Svc.Size = New System.Drawing.Size(241, 21)
        Me.lblSched1_Svc.TabIndex = 83
        Me.lblSched1_Svc.Text = "Check report schedule every"
        '
        'lblSched2_Svc
        '
        Me.lblSched2_Svc.BackColor = System.Drawing.Color.Transparent
        Me.lblSched2_Svc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSched2_Svc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSched2_Svc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSched2_Svc.Location = New System.Drawing.Point(296, 68)
        Me.lblSched2_Svc.Name = "lblSched2_Svc"
        Me.lblSched2_Svc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSched2_Svc.Size = New System.Drawing.Size(161, 21)
        Me.lblSched2_Svc.TabIndex = 82
        Me.lblSched2_Svc.Text = "Seconds (1-60)"
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(514, 407)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me._picOptions_3)
        Me.Controls.Add(Me._picOptions_2)
        Me.Controls.Add(Me._picOptions_1)
        Me.Controls.Add(Me.tabMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(171, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me._picOptions_3.ResumeLayout(False)
        Me._picOptions_2.ResumeLayout(False)
        Me._picOptions_1.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.fraStartup.ResumeLayout(False)
        Me.fraStartup.PerformLayout()
        Me.frsDiscardData.ResumeLayout(False)
        Me.fraLanguage.ResumeLayout(False)
        Me.fraLanguage.PerformLayout()
        Me.fraUpdates.ResumeLayout(False)
        Me.fraUpdates.PerformLayout()
        Me.tabQuickLaunch.ResumeLayout(False)
        Me.fraAutoRefresh.ResumeLayout(False)
        Me.fraAutoRefresh.PerformLayout()
        Me.fraPrint.ResumeLayout(False)
        Me.fraLogin.ResumeLayout(False)
        Me.fraHistory.ResumeLayout(False)
        Me.fraHistory.PerformLayout()
        Me.tabScheduler.ResumeLayout(False)
        Me.fraSchedFreq.ResumeLayout(False)
        Me.fraSchedFreq.PerformLayout()
        Me.fraSchedEnabled.ResumeLayout(False)
        Me.tabEmail.ResumeLayout(False)
        Me.tabEmail.PerformLayout()
        Me.fraAuth.ResumeLayout(False)
        Me.fraAuth.PerformLayout()
        Me.tabSecurity.ResumeLayout(False)
        Me.fraEncrypt.ResumeLayout(False)
        Me.fraEncrypt.PerformLayout()
        Me.fraPassword.ResumeLayout(False)
        Me.fraPassword.PerformLayout()
        Me.tabService.ResumeLayout(False)
        Me.fraServiceControl.ResumeLayout(False)
        Me.fraServiceOptions.ResumeLayout(False)
        Me.fraServiceOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
