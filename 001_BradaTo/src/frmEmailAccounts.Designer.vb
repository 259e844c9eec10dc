<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailAccounts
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grdAccounts = New System.Windows.Forms.DataGridView
        Me.clmWinUser = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmFromName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmFromEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmServerName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmServerPort = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmServerTimeOut = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmUseSSL = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmAuthUserName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmAuthPassword = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmTempPass = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.mnuPop_Delete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDeleteSelected = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrMask = New System.Windows.Forms.Timer(Me.components)
        CType(Me.grdAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuPop_Delete.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdAccounts
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdAccounts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAccounts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAccounts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmWinUser, Me.clmFromName, Me.clmFromEmail, Me.clmServerName, Me.clmServerPort, Me.clmServerTimeOut, Me.clmUseSSL, Me.clmAuthUserName, Me.clmAuthPassword, Me.clmTempPass, Me.clmID})
        Me.grdAccounts.ContextMenuStrip = Me.mnuPop_Delete
        Me.grdAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAccounts.Location = New System.Drawing.Point(0, 0)
        Me.grdAccounts.Name = "grdAccounts"
        Me.grdAccounts.Size = New System.Drawing.Size(590, 264)
        Me.grdAccounts.TabIndex = 1
        '
        'clmWinUser
        '
        Me.clmWinUser.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmWinUser.DataPropertyName = "WinUser"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.clmWinUser.DefaultCellStyle = DataGridViewCellStyle2
        Me.clmWinUser.HeaderText = "WinUser"
        Me.clmWinUser.Name = "clmWinUser"
        Me.clmWinUser.Width = 73
        '
        'clmFromName
        '
        Me.clmFromName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmFromName.DataPropertyName = "FromName"
        Me.clmFromName.HeaderText = "From Name"
        Me.clmFromName.Name = "clmFromName"
        Me.clmFromName.Width = 86
        '
        'clmFromEmail
        '
        Me.clmFromEmail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmFromEmail.DataPropertyName = "FromEmail"
        Me.clmFromEmail.HeaderText = "From Email"
        Me.clmFromEmail.Name = "clmFromEmail"
        Me.clmFromEmail.Width = 83
        '
        'clmServerName
        '
        Me.clmServerName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmServerName.DataPropertyName = "ServerName"
        Me.clmServerName.HeaderText = "Server Name"
        Me.clmServerName.Name = "clmServerName"
        Me.clmServerName.Width = 94
        '
        'clmServerPort
        '
        Me.clmServerPort.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmServerPort.DataPropertyName = "ServerPort"
        Me.clmServerPort.HeaderText = "Port"
        Me.clmServerPort.Name = "clmServerPort"
        Me.clmServerPort.Width = 51
        '
        'clmServerTimeOut
        '
        Me.clmServerTimeOut.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmServerTimeOut.DataPropertyName = "ServerTimeOut"
        Me.clmServerTimeOut.HeaderText = "Time Out"
        Me.clmServerTimeOut.Name = "clmServerTimeOut"
        Me.clmServerTimeOut.Width = 75
        '
        'clmUseSSL
        '
        Me.clmUseSSL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmUseSSL.DataPropertyName = "UseSSL"
        Me.clmUseSSL.HeaderText = "SSL"
        Me.clmUseSSL.Name = "clmUseSSL"
        Me.clmUseSSL.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmUseSSL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clmUseSSL.Width = 52
        '
        'clmAuthUserName
        '
        Me.clmAuthUserName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmAuthUserName.DataPropertyName = "AuthUserName"
        Me.clmAuthUserName.HeaderText = "User Name"
        Me.clmAuthUserName.Name = "clmAuthUserName"
        Me.clmAuthUserName.Width = 85
        '
        'clmAuthPassword
        '
        Me.clmAuthPassword.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.clmAuthPassword.HeaderText = "Password"
        Me.clmAuthPassword.Name = "clmAuthPassword"
        Me.clmAuthPassword.Width = 78
        '
        'clmTempPass
        '
        Me.clmTempPass.DataPropertyName = "AuthPassword"
        Me.clmTempPass.HeaderText = "TempPass"
        Me.clmTempPass.Name = "clmTempPass"
        Me.clmTempPass.Visible = False
        '
        'clmID
        '
        Me.clmID.DataPropertyName = "ID"
        Me.clmID.HeaderText = "ID"
        Me.clmID.Name = "clmID"
        Me.clmID.Visible = False
        '
        'mnuPop_Delete
        '
        Me.mnuPop_Delete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeleteSelected, Me.mnuDeleteAll})
        Me.mnuPop_Delete.Name = "mnuPop_Delete"
        Me.mnuPop_Delete.Size = New System.Drawing.Size(155, 48)
        '
        'mnuDeleteSelected
        '
        Me.mnuDeleteSelected.Name = "mnuDeleteSelected"
        Me.mnuDeleteSelected.Size = New System.Drawing.Size(154, 22)
        Me.mnuDeleteSelected.Text = "Delete Selected"
        '
        'mnuDeleteAll
        '
        Me.mnuDeleteAll.Name = "mnuDeleteAll"
        Me.mnuDeleteAll.Size = New System.Drawing.Size(154, 22)
        Me.mnuDeleteAll.Text = "Delete All"
        '
        'frmEmailAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 264)
        Me.Controls.Add(Me.grdAccounts)
        Me.Name = "frmEmailAccounts"
        Me.Text = "Email Accounts"
        CType(Me.grdAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuPop_Delete.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdAccounts As System.Windows.Forms.DataGridView
    Friend WithEvents mnuPop_Delete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDeleteSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrMask As System.Windows.Forms.Timer
    Friend WithEvents clmWinUser As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFromName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFromEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmServerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmServerPort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmServerTimeOut As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUseSSL As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmAuthUserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmAuthPassword As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTempPass As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
