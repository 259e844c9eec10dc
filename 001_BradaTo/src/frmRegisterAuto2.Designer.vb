<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegisterAuto2
#Region "Windows Form Designer generated code "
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
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdUnregister As System.Windows.Forms.Button
    Public WithEvents cmdRegister As System.Windows.Forms.Button
    Public WithEvents cmdRetrieveLicenseInfo As System.Windows.Forms.Button
    Public WithEvents txtLicenseAvail As System.Windows.Forms.TextBox
    Public WithEvents txtLicenseUsed As System.Windows.Forms.TextBox
    Public WithEvents txtLicenseCount As System.Windows.Forms.TextBox
    Public WithEvents txtOrderCount As System.Windows.Forms.TextBox
    Public WithEvents lblAvailable As System.Windows.Forms.Label
    Public WithEvents lblUsed As System.Windows.Forms.Label
    Public WithEvents lblTotalLic As System.Windows.Forms.Label
    Public WithEvents lblOrders As System.Windows.Forms.Label
    Public WithEvents fraSummary As System.Windows.Forms.GroupBox
    Public WithEvents cboOrders As System.Windows.Forms.ComboBox
    Public WithEvents optFilt_ShowUnused As System.Windows.Forms.RadioButton
    Public WithEvents optFilt_ShowUsed As System.Windows.Forms.RadioButton
    Public WithEvents optFilt_ShowAll As System.Windows.Forms.RadioButton
    Public WithEvents lblFilt_OrderNum As System.Windows.Forms.Label
    Public WithEvents fraLicenses As System.Windows.Forms.GroupBox
    Public WithEvents txtComments As System.Windows.Forms.TextBox
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents txtOrderNum As System.Windows.Forms.TextBox
    Public WithEvents lblNumber As System.Windows.Forms.Label
    Public WithEvents lblComments As System.Windows.Forms.Label
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents fraOrderInfo As System.Windows.Forms.GroupBox
    Public WithEvents lblInstructions As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdUnregister = New System.Windows.Forms.Button
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.cmdRetrieveLicenseInfo = New System.Windows.Forms.Button
        Me.fraSummary = New System.Windows.Forms.GroupBox
        Me.txtLicenseAvail = New System.Windows.Forms.TextBox
        Me.txtLicenseUsed = New System.Windows.Forms.TextBox
        Me.txtLicenseCount = New System.Windows.Forms.TextBox
        Me.txtOrderCount = New System.Windows.Forms.TextBox
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.lblUsed = New System.Windows.Forms.Label
        Me.lblTotalLic = New System.Windows.Forms.Label
        Me.lblOrders = New System.Windows.Forms.Label
        Me.fraLicenses = New System.Windows.Forms.GroupBox
        Me.grdLicense = New System.Windows.Forms.DataGridView
        Me.clmOrderNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmItem = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSerialNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmRegCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmComments = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cboOrders = New System.Windows.Forms.ComboBox
        Me.optFilt_ShowUnused = New System.Windows.Forms.RadioButton
        Me.optFilt_ShowUsed = New System.Windows.Forms.RadioButton
        Me.optFilt_ShowAll = New System.Windows.Forms.RadioButton
        Me.lblFilt_OrderNum = New System.Windows.Forms.Label
        Me.fraOrderInfo = New System.Windows.Forms.GroupBox
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtOrderNum = New System.Windows.Forms.TextBox
        Me.lblNumber = New System.Windows.Forms.Label
        Me.lblComments = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.fraSummary.SuspendLayout()
        Me.fraLicenses.SuspendLayout()
        CType(Me.grdLicense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraOrderInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(544, 272)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(77, 24)
        Me.cmdOK.TabIndex = 28
        Me.cmdOK.Text = "&Close"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(556, 272)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(65, 24)
        Me.cmdCancel.TabIndex = 29
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdUnregister
        '
        Me.cmdUnregister.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUnregister.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUnregister.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnregister.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUnregister.Location = New System.Drawing.Point(384, 272)
        Me.cmdUnregister.Name = "cmdUnregister"
        Me.cmdUnregister.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUnregister.Size = New System.Drawing.Size(161, 24)
        Me.cmdUnregister.TabIndex = 27
        Me.cmdUnregister.Text = "&Unregister this copy"
        Me.cmdUnregister.UseVisualStyleBackColor = True
        '
        'cmdRegister
        '
        Me.cmdRegister.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegister.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegister.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegister.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegister.Location = New System.Drawing.Point(208, 272)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegister.Size = New System.Drawing.Size(173, 24)
        Me.cmdRegister.TabIndex = 26
        Me.cmdRegister.Text = "&Register this copy"
        Me.cmdRegister.UseVisualStyleBackColor = True
        '
        'cmdRetrieveLicenseInfo
        '
        Me.cmdRetrieveLicenseInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRetrieveLicenseInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRetrieveLicenseInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRetrieveLicenseInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRetrieveLicenseInfo.Location = New System.Drawing.Point(16, 272)
        Me.cmdRetrieveLicenseInfo.Name = "cmdRetrieveLicenseInfo"
        Me.cmdRetrieveLicenseInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRetrieveLicenseInfo.Size = New System.Drawing.Size(185, 24)
        Me.cmdRetrieveLicenseInfo.TabIndex = 25
        Me.cmdRetrieveLicenseInfo.Text = "Retrieve &License Info"
        Me.cmdRetrieveLicenseInfo.UseVisualStyleBackColor = True
        '
        'fraSummary
        '
        Me.fraSummary.BackColor = System.Drawing.SystemColors.Control
        Me.fraSummary.Controls.Add(Me.txtLicenseAvail)
        Me.fraSummary.Controls.Add(Me.txtLicenseUsed)
        Me.fraSummary.Controls.Add(Me.txtLicenseCount)
        Me.fraSummary.Controls.Add(Me.txtOrderCount)
        Me.fraSummary.Controls.Add(Me.lblAvailable)
        Me.fraSummary.Controls.Add(Me.lblUsed)
        Me.fraSummary.Controls.Add(Me.lblTotalLic)
        Me.fraSummary.Controls.Add(Me.lblOrders)
        Me.fraSummary.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSummary.Location = New System.Drawing.Point(432, 132)
        Me.fraSummary.Name = "fraSummary"
        Me.fraSummary.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSummary.Size = New System.Drawing.Size(189, 133)
        Me.fraSummary.TabIndex = 14
        Me.fraSummary.TabStop = False
        Me.fraSummary.Text = "License Summary"
        '
        'txtLicenseAvail
        '
        Me.txtLicenseAvail.AcceptsReturn = True
        Me.txtLicenseAvail.BackColor = System.Drawing.SystemColors.Control
        Me.txtLicenseAvail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLicenseAvail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLicenseAvail.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLicenseAvail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLicenseAvail.Location = New System.Drawing.Point(128, 96)
        Me.txtLicenseAvail.MaxLength = 0
        Me.txtLicenseAvail.Name = "txtLicenseAvail"
        Me.txtLicenseAvail.ReadOnly = True
        Me.txtLicenseAvail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLicenseAvail.Size = New System.Drawing.Size(45, 15)
        Me.txtLicenseAvail.TabIndex = 22
        Me.txtLicenseAvail.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLicenseUsed
        '
        Me.txtLicenseUsed.AcceptsReturn = True
        Me.txtLicenseUsed.BackColor = System.Drawing.SystemColors.Control
        Me.txtLicenseUsed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLicenseUsed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLicenseUsed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLicenseUsed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLicenseUsed.Location = New System.Drawing.Point(128, 72)
        Me.txtLicenseUsed.MaxLength = 0
        Me.txtLicenseUsed.Name = "txtLicenseUsed"
        Me.txtLicenseUsed.ReadOnly = True
        Me.txtLicenseUsed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLicenseUsed.Size = New System.Drawing.Size(45, 15)
        Me.txtLicenseUsed.TabIndex = 21
        Me.txtLicenseUsed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLicenseCount
        '
        Me.txtLicenseCount.AcceptsReturn = True
        Me.txtLicenseCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtLicenseCount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLicenseCount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLicenseCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLicenseCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLicenseCount.Location = New System.Drawing.Point(128, 48)
        Me.txtLicenseCount.MaxLength = 0
        Me.txtLicenseCount.Name = "txtLicenseCount"
        Me.txtLicenseCount.ReadOnly = True
        Me.txtLicenseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLicenseCount.Size = New System.Drawing.Size(45, 15)
        Me.txtLicenseCount.TabIndex = 20
        Me.txtLicenseCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOrderCount
        '
        Me.txtOrderCount.AcceptsReturn = True
        Me.txtOrderCount.BackColor = System.Drawing.SystemColors.Control
        Me.txtOrderCount.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOrderCount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrderCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOrderCount.Location = New System.Drawing.Point(128, 24)
        Me.txtOrderCount.MaxLength = 0
        Me.txtOrderCount.Name = "txtOrderCount"
        Me.txtOrderCount.ReadOnly = True
        Me.txtOrderCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrderCount.Size = New System.Drawing.Size(45, 15)
        Me.txtOrderCount.TabIndex = 19
        Me.txtOrderCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAvailable
        '
        Me.lblAvailable.BackColor = System.Drawing.SystemColors.Control
        Me.lblAvailable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAvailable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAvailable.Location = New System.Drawing.Point(8, 96)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAvailable.Size = New System.Drawing.Size(125, 17)
        Me.lblAvailable.TabIndex = 18
        Me.lblAvailable.Text = "Available licenses"
        '
        'lblUsed
        '
        Me.lblUsed.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsed.Location = New System.Drawing.Point(8, 72)
        Me.lblUsed.Name = "lblUsed"
        Me.lblUsed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsed.Size = New System.Drawing.Size(93, 17)
        Me.lblUsed.TabIndex = 17
        Me.lblUsed.Text = "Used licenses"
        '
        'lblTotalLic
        '
        Me.lblTotalLic.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotalLic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalLic.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalLic.Location = New System.Drawing.Point(8, 48)
        Me.lblTotalLic.Name = "lblTotalLic"
        Me.lblTotalLic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalLic.Size = New System.Drawing.Size(93, 17)
        Me.lblTotalLic.TabIndex = 16
        Me.lblTotalLic.Text = "Total licenses"
        '
        'lblOrders
        '
        Me.lblOrders.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrders.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOrders.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrders.Location = New System.Drawing.Point(8, 24)
        Me.lblOrders.Name = "lblOrders"
        Me.lblOrders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOrders.Size = New System.Drawing.Size(93, 17)
        Me.lblOrders.TabIndex = 15
        Me.lblOrders.Text = "Orders"
        '
        'fraLicenses
        '
        Me.fraLicenses.BackColor = System.Drawing.SystemColors.Control
        Me.fraLicenses.Controls.Add(Me.grdLicense)
        Me.fraLicenses.Controls.Add(Me.cboOrders)
        Me.fraLicenses.Controls.Add(Me.optFilt_ShowUnused)
        Me.fraLicenses.Controls.Add(Me.optFilt_ShowUsed)
        Me.fraLicenses.Controls.Add(Me.optFilt_ShowAll)
        Me.fraLicenses.Controls.Add(Me.lblFilt_OrderNum)
        Me.fraLicenses.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraLicenses.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLicenses.Location = New System.Drawing.Point(16, 300)
        Me.fraLicenses.Name = "fraLicenses"
        Me.fraLicenses.Padding = New System.Windows.Forms.Padding(0)
        Me.fraLicenses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLicenses.Size = New System.Drawing.Size(605, 233)
        Me.fraLicenses.TabIndex = 12
        Me.fraLicenses.TabStop = False
        Me.fraLicenses.Text = "Licenses"
        '
        'grdLicense
        '
        Me.grdLicense.AllowUserToAddRows = False
        Me.grdLicense.AllowUserToDeleteRows = False
        Me.grdLicense.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLicense.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmOrderNum, Me.clmItem, Me.clmSerialNum, Me.clmRegCode, Me.clmComments})
        Me.grdLicense.Location = New System.Drawing.Point(8, 46)
        Me.grdLicense.MultiSelect = False
        Me.grdLicense.Name = "grdLicense"
        Me.grdLicense.ReadOnly = True
        Me.grdLicense.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLicense.Size = New System.Drawing.Size(589, 177)
        Me.grdLicense.TabIndex = 14
        '
        'clmOrderNum
        '
        Me.clmOrderNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmOrderNum.HeaderText = "OrderNum"
        Me.clmOrderNum.Name = "clmOrderNum"
        Me.clmOrderNum.ReadOnly = True
        Me.clmOrderNum.Width = 92
        '
        'clmItem
        '
        Me.clmItem.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmItem.HeaderText = "Item"
        Me.clmItem.Name = "clmItem"
        Me.clmItem.ReadOnly = True
        Me.clmItem.Width = 58
        '
        'clmSerialNum
        '
        Me.clmSerialNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmSerialNum.HeaderText = "SerialNum"
        Me.clmSerialNum.Name = "clmSerialNum"
        Me.clmSerialNum.ReadOnly = True
        Me.clmSerialNum.Width = 93
        '
        'clmRegCode
        '
        Me.clmRegCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmRegCode.HeaderText = "RegCode"
        Me.clmRegCode.Name = "clmRegCode"
        Me.clmRegCode.ReadOnly = True
        Me.clmRegCode.Width = 86
        '
        'clmComments
        '
        Me.clmComments.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmComments.HeaderText = "Comments"
        Me.clmComments.Name = "clmComments"
        Me.clmComments.ReadOnly = True
        Me.clmComments.Width = 96
        '
        'cboOrders
        '
        Me.cboOrders.BackColor = System.Drawing.SystemColors.Window
        Me.cboOrders.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboOrders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrders.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOrders.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboOrders.Location = New System.Drawing.Point(520, 16)
        Me.cboOrders.Name = "cboOrders"
        Me.cboOrders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboOrders.Size = New System.Drawing.Size(77, 24)
        Me.cboOrders.TabIndex = 6
        '
        'optFilt_ShowUnused
        '
        Me.optFilt_ShowUnused.AutoSize = True
        Me.optFilt_ShowUnused.BackColor = System.Drawing.SystemColors.Control
        Me.optFilt_ShowUnused.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFilt_ShowUnused.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFilt_ShowUnused.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFilt_ShowUnused.Location = New System.Drawing.Point(260, 20)
        Me.optFilt_ShowUnused.Name = "optFilt_ShowUnused"
        Me.optFilt_ShowUnused.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFilt_ShowUnused.Size = New System.Drawing.Size(104, 20)
        Me.optFilt_ShowUnused.TabIndex = 5
        Me.optFilt_ShowUnused.TabStop = True
        Me.optFilt_ShowUnused.Text = "Show unused"
        Me.optFilt_ShowUnused.UseVisualStyleBackColor = False
        '
        'optFilt_ShowUsed
        '
        Me.optFilt_ShowUsed.AutoSize = True
        Me.optFilt_ShowUsed.BackColor = System.Drawing.SystemColors.Control
        Me.optFilt_ShowUsed.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFilt_ShowUsed.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFilt_ShowUsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFilt_ShowUsed.Location = New System.Drawing.Point(132, 20)
        Me.optFilt_ShowUsed.Name = "optFilt_ShowUsed"
        Me.optFilt_ShowUsed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFilt_ShowUsed.Size = New System.Drawing.Size(90, 20)
        Me.optFilt_ShowUsed.TabIndex = 4
        Me.optFilt_ShowUsed.TabStop = True
        Me.optFilt_ShowUsed.Text = "Show used"
        Me.optFilt_ShowUsed.UseVisualStyleBackColor = False
        '
        'optFilt_ShowAll
        '
        Me.optFilt_ShowAll.AutoSize = True
        Me.optFilt_ShowAll.BackColor = System.Drawing.SystemColors.Control
        Me.optFilt_ShowAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFilt_ShowAll.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFilt_ShowAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFilt_ShowAll.Location = New System.Drawing.Point(8, 20)
        Me.optFilt_ShowAll.Name = "optFilt_ShowAll"
        Me.optFilt_ShowAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFilt_ShowAll.Size = New System.Drawing.Size(75, 20)
        Me.optFilt_ShowAll.TabIndex = 3
        Me.optFilt_ShowAll.TabStop = True
        Me.optFilt_ShowAll.Text = "Show all"
        Me.optFilt_ShowAll.UseVisualStyleBackColor = False
        '
        'lblFilt_OrderNum
        '
        Me.lblFilt_OrderNum.AutoSize = True
        Me.lblFilt_OrderNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilt_OrderNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilt_OrderNum.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilt_OrderNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilt_OrderNum.Location = New System.Drawing.Point(404, 20)
        Me.lblFilt_OrderNum.Name = "lblFilt_OrderNum"
        Me.lblFilt_OrderNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilt_OrderNum.Size = New System.Drawing.Size(89, 16)
        Me.lblFilt_OrderNum.TabIndex = 13
        Me.lblFilt_OrderNum.Text = "Order Number"
        Me.lblFilt_OrderNum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraOrderInfo
        '
        Me.fraOrderInfo.BackColor = System.Drawing.SystemColors.Control
        Me.fraOrderInfo.Controls.Add(Me.txtComments)
        Me.fraOrderInfo.Controls.Add(Me.txtPassword)
        Me.fraOrderInfo.Controls.Add(Me.txtOrderNum)
        Me.fraOrderInfo.Controls.Add(Me.lblNumber)
        Me.fraOrderInfo.Controls.Add(Me.lblComments)
        Me.fraOrderInfo.Controls.Add(Me.lblPassword)
        Me.fraOrderInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraOrderInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOrderInfo.Location = New System.Drawing.Point(16, 132)
        Me.fraOrderInfo.Name = "fraOrderInfo"
        Me.fraOrderInfo.Padding = New System.Windows.Forms.Padding(0)
        Me.fraOrderInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOrderInfo.Size = New System.Drawing.Size(405, 133)
        Me.fraOrderInfo.TabIndex = 9
        Me.fraOrderInfo.TabStop = False
        Me.fraOrderInfo.Text = "Customer / Order information"
        '
        'txtComments
        '
        Me.txtComments.AcceptsReturn = True
        Me.txtComments.BackColor = System.Drawing.SystemColors.Window
        Me.txtComments.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComments.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComments.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtComments.Location = New System.Drawing.Point(148, 92)
        Me.txtComments.MaxLength = 200
        Me.txtComments.Name = "txtComments"
        Me.txtComments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComments.Size = New System.Drawing.Size(209, 22)
        Me.txtComments.TabIndex = 2
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(148, 60)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(133, 22)
        Me.txtPassword.TabIndex = 1
        '
        'txtOrderNum
        '
        Me.txtOrderNum.AcceptsReturn = True
        Me.txtOrderNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrderNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrderNum.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOrderNum.Location = New System.Drawing.Point(148, 28)
        Me.txtOrderNum.MaxLength = 10
        Me.txtOrderNum.Name = "txtOrderNum"
        Me.txtOrderNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrderNum.Size = New System.Drawing.Size(85, 22)
        Me.txtOrderNum.TabIndex = 0
        '
        'lblNumber
        '
        Me.lblNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumber.Location = New System.Drawing.Point(12, 32)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumber.Size = New System.Drawing.Size(125, 17)
        Me.lblNumber.TabIndex = 24
        Me.lblNumber.Text = "Order or Customer #"
        '
        'lblComments
        '
        Me.lblComments.BackColor = System.Drawing.SystemColors.Control
        Me.lblComments.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComments.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComments.Location = New System.Drawing.Point(12, 96)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComments.Size = New System.Drawing.Size(93, 17)
        Me.lblComments.TabIndex = 11
        Me.lblComments.Text = "Comments"
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(12, 64)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(93, 17)
        Me.lblPassword.TabIndex = 10
        Me.lblPassword.Text = "Password"
        '
        'lblInstructions
        '
        Me.lblInstructions.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstructions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInstructions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstructions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstructions.Location = New System.Drawing.Point(16, 8)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInstructions.Size = New System.Drawing.Size(605, 121)
        Me.lblInstructions.TabIndex = 8
        Me.lblInstructions.Text = "Instructions"
        '
        'frmRegisterAuto2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(637, 551)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdUnregister)
        Me.Controls.Add(Me.cmdRegister)
        Me.Controls.Add(Me.cmdRetrieveLicenseInfo)
        Me.Controls.Add(Me.fraSummary)
        Me.Controls.Add(Me.fraLicenses)
        Me.Controls.Add(Me.fraOrderInfo)
        Me.Controls.Add(Me.lblInstructions)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegisterAuto2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auto Registration Tool"
        Me.fraSummary.ResumeLayout(False)
        Me.fraSummary.PerformLayout()
        Me.fraLicenses.ResumeLayout(False)
        Me.fraLicenses.PerformLayout()
        CType(Me.grdLicense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraOrderInfo.ResumeLayout(False)
        Me.fraOrderInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdLicense As System.Windows.Forms.DataGridView
    Friend WithEvents clmOrderNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItem As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSerialNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmRegCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmComments As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region 
End Class
