<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsers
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
        Me.grdUsers = New System.Windows.Forms.DataGridView
        Me.clmUserName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmGroupID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmLastLogin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabUsers = New System.Windows.Forms.TabPage
        Me.tabGroups = New System.Windows.Forms.TabPage
        Me.grdGroups = New System.Windows.Forms.DataGridView
        Me.clmG_ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmG_GroupName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmG_Admin = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Reg = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Import = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Exp = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Dat = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Exa = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Con = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Svr = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Var = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Cmd = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Elst = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_EAC = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Rl = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Scn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Opt = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Hlp = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Hpo = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Hpl = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Upd = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Abt = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Rs = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Eml = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Pwd = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmG_Svc = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.tabGroupDir = New System.Windows.Forms.TabPage
        Me.grdGroupDir = New System.Windows.Forms.DataGridView
        Me.clmDir_GroupID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmDir_Path = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmDir_SortOrder = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmDir_Deactivate = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tabUsers.SuspendLayout()
        Me.tabGroups.SuspendLayout()
        CType(Me.grdGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGroupDir.SuspendLayout()
        CType(Me.grdGroupDir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdUsers
        '
        Me.grdUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdUsers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmUserName, Me.clmGroupID, Me.clmLastLogin, Me.clmID})
        Me.grdUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdUsers.Location = New System.Drawing.Point(3, 3)
        Me.grdUsers.Margin = New System.Windows.Forms.Padding(4)
        Me.grdUsers.Name = "grdUsers"
        Me.grdUsers.Size = New System.Drawing.Size(574, 168)
        Me.grdUsers.TabIndex = 0
        '
        'clmUserName
        '
        Me.clmUserName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmUserName.DataPropertyName = "UserName"
        Me.clmUserName.HeaderText = "User Name"
        Me.clmUserName.Name = "clmUserName"
        Me.clmUserName.Width = 102
        '
        'clmGroupID
        '
        Me.clmGroupID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmGroupID.DataPropertyName = "GroupID"
        Me.clmGroupID.HeaderText = "Group ID"
        Me.clmGroupID.Name = "clmGroupID"
        Me.clmGroupID.Width = 86
        '
        'clmLastLogin
        '
        Me.clmLastLogin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmLastLogin.DataPropertyName = "LastLogin"
        Me.clmLastLogin.HeaderText = "Last Login"
        Me.clmLastLogin.Name = "clmLastLogin"
        Me.clmLastLogin.ReadOnly = True
        Me.clmLastLogin.Width = 94
        '
        'clmID
        '
        Me.clmID.DataPropertyName = "ID"
        Me.clmID.HeaderText = "ID"
        Me.clmID.Name = "clmID"
        Me.clmID.ReadOnly = True
        Me.clmID.Visible = False
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabUsers)
        Me.tabMain.Controls.Add(Me.tabGroups)
        Me.tabMain.Controls.Add(Me.tabGroupDir)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(588, 203)
        Me.tabMain.TabIndex = 1
        '
        'tabUsers
        '
        Me.tabUsers.BackColor = System.Drawing.Color.Transparent
        Me.tabUsers.Controls.Add(Me.grdUsers)
        Me.tabUsers.Location = New System.Drawing.Point(4, 25)
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUsers.Size = New System.Drawing.Size(580, 174)
        Me.tabUsers.TabIndex = 0
        Me.tabUsers.Text = "Users"
        Me.tabUsers.UseVisualStyleBackColor = True
        '
        'tabGroups
        '
        Me.tabGroups.BackColor = System.Drawing.Color.Transparent
        Me.tabGroups.Controls.Add(Me.grdGroups)
        Me.tabGroups.Location = New System.Drawing.Point(4, 25)
        Me.tabGroups.Name = "tabGroups"
        Me.tabGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGroups.Size = New System.Drawing.Size(580, 174)
        Me.tabGroups.TabIndex = 1
        Me.tabGroups.Text = "Groups"
        Me.tabGroups.UseVisualStyleBackColor = True
        '
        'grdGroups
        '
        Me.grdGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGroups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmG_ID, Me.clmG_GroupName, Me.clmG_Admin, Me.clmG_Reg, Me.clmG_Import, Me.clmG_Exp, Me.clmG_Dat, Me.clmG_Exa, Me.clmG_Con, Me.clmG_Svr, Me.clmG_Var, Me.clmG_Cmd, Me.clmG_Elst, Me.clmG_EAC, Me.clmG_Rl, Me.clmG_Scn, Me.clmG_Opt, Me.clmG_Hlp, Me.clmG_Hpo, Me.clmG_Hpl, Me.clmG_Upd, Me.clmG_Abt, Me.clmG_Rs, Me.clmG_Eml, Me.clmG_Pwd, Me.clmG_Svc})
        Me.grdGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGroups.Location = New System.Drawing.Point(3, 3)
        Me.grdGroups.Name = "grdGroups"
        Me.grdGroups.Size = New System.Drawing.Size(574, 168)
        Me.grdGroups.TabIndex = 0
        '
        'clmG_ID
        '
        Me.clmG_ID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_ID.DataPropertyName = "ID"
        Me.clmG_ID.HeaderText = "Group ID"
        Me.clmG_ID.Name = "clmG_ID"
        Me.clmG_ID.Width = 79
        '
        'clmG_GroupName
        '
        Me.clmG_GroupName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_GroupName.DataPropertyName = "GroupName"
        Me.clmG_GroupName.HeaderText = "Group Name"
        Me.clmG_GroupName.Name = "clmG_GroupName"
        Me.clmG_GroupName.Width = 101
        '
        'clmG_Admin
        '
        Me.clmG_Admin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Admin.DataPropertyName = "Admin"
        Me.clmG_Admin.HeaderText = "Administrator"
        Me.clmG_Admin.Name = "clmG_Admin"
        Me.clmG_Admin.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmG_Admin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clmG_Admin.Width = 111
        '
        'clmG_Reg
        '
        Me.clmG_Reg.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Reg.DataPropertyName = "REG"
        Me.clmG_Reg.FalseValue = False
        Me.clmG_Reg.HeaderText = "Register EV"
        Me.clmG_Reg.Name = "clmG_Reg"
        Me.clmG_Reg.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmG_Reg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clmG_Reg.TrueValue = True
        Me.clmG_Reg.Width = 97
        '
        'clmG_Import
        '
        Me.clmG_Import.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Import.DataPropertyName = "IMP"
        Me.clmG_Import.FalseValue = False
        Me.clmG_Import.HeaderText = "Import Data"
        Me.clmG_Import.Name = "clmG_Import"
        Me.clmG_Import.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmG_Import.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clmG_Import.TrueValue = True
        Me.clmG_Import.Width = 94
        '
        'clmG_Exp
        '
        Me.clmG_Exp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Exp.DataPropertyName = "EXP"
        Me.clmG_Exp.HeaderText = "Export Data"
        Me.clmG_Exp.Name = "clmG_Exp"
        Me.clmG_Exp.Width = 76
        '
        'clmG_Dat
        '
        Me.clmG_Dat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Dat.DataPropertyName = "DAT"
        Me.clmG_Dat.HeaderText = "Data Folder"
        Me.clmG_Dat.Name = "clmG_Dat"
        Me.clmG_Dat.Width = 77
        '
        'clmG_Exa
        '
        Me.clmG_Exa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Exa.DataPropertyName = "EXA"
        Me.clmG_Exa.HeaderText = "Exit All"
        Me.clmG_Exa.Name = "clmG_Exa"
        Me.clmG_Exa.Width = 48
        '
        'clmG_Con
        '
        Me.clmG_Con.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Con.DataPropertyName = "CON"
        Me.clmG_Con.HeaderText = "Contacts"
        Me.clmG_Con.Name = "clmG_Con"
        Me.clmG_Con.Width = 66
        '
        'clmG_Svr
        '
        Me.clmG_Svr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Svr.DataPropertyName = "SVR"
        Me.clmG_Svr.HeaderText = "Server Info"
        Me.clmG_Svr.Name = "clmG_Svr"
        Me.clmG_Svr.Width = 70
        '
        'clmG_Var
        '
        Me.clmG_Var.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Var.DataPropertyName = "VAR"
        Me.clmG_Var.HeaderText = "Variables"
        Me.clmG_Var.Name = "clmG_Var"
        Me.clmG_Var.Width = 72
        '
        'clmG_Cmd
        '
        Me.clmG_Cmd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Cmd.DataPropertyName = "CMD"
        Me.clmG_Cmd.HeaderText = "Cmd Lin Wiz"
        Me.clmG_Cmd.Name = "clmG_Cmd"
        Me.clmG_Cmd.Width = 59
        '
        'clmG_Elst
        '
        Me.clmG_Elst.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Elst.DataPropertyName = "ELST"
        Me.clmG_Elst.HeaderText = "Email List"
        Me.clmG_Elst.Name = "clmG_Elst"
        Me.clmG_Elst.Width = 64
        '
        'clmG_EAC
        '
        Me.clmG_EAC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_EAC.DataPropertyName = "EAC"
        Me.clmG_EAC.HeaderText = "Email Accounts"
        Me.clmG_EAC.Name = "clmG_EAC"
        Me.clmG_EAC.Width = 96
        '
        'clmG_Rl
        '
        Me.clmG_Rl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Rl.DataPropertyName = "RL"
        Me.clmG_Rl.HeaderText = "Report Log"
        Me.clmG_Rl.Name = "clmG_Rl"
        Me.clmG_Rl.Width = 73
        '
        'clmG_Scn
        '
        Me.clmG_Scn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Scn.DataPropertyName = "SCN"
        Me.clmG_Scn.HeaderText = "Barcode Scanner"
        Me.clmG_Scn.Name = "clmG_Scn"
        Me.clmG_Scn.Width = 107
        '
        'clmG_Opt
        '
        Me.clmG_Opt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Opt.DataPropertyName = "OPT"
        Me.clmG_Opt.HeaderText = "Options Screen"
        Me.clmG_Opt.Name = "clmG_Opt"
        Me.clmG_Opt.Width = 96
        '
        'clmG_Hlp
        '
        Me.clmG_Hlp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Hlp.DataPropertyName = "HLP"
        Me.clmG_Hlp.HeaderText = "Help Menu"
        Me.clmG_Hlp.Name = "clmG_Hlp"
        Me.clmG_Hlp.Width = 71
        '
        'clmG_Hpo
        '
        Me.clmG_Hpo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Hpo.DataPropertyName = "HPO"
        Me.clmG_Hpo.HeaderText = "Help Online"
        Me.clmG_Hpo.Name = "clmG_Hpo"
        Me.clmG_Hpo.Width = 76
        '
        'clmG_Hpl
        '
        Me.clmG_Hpl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Hpl.DataPropertyName = "HPL"
        Me.clmG_Hpl.HeaderText = "Help Local"
        Me.clmG_Hpl.Name = "clmG_Hpl"
        Me.clmG_Hpl.Width = 71
        '
        'clmG_Upd
        '
        Me.clmG_Upd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Upd.DataPropertyName = "UPD"
        Me.clmG_Upd.HeaderText = "Update EV"
        Me.clmG_Upd.Name = "clmG_Upd"
        Me.clmG_Upd.Width = 72
        '
        'clmG_Abt
        '
        Me.clmG_Abt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Abt.DataPropertyName = "ABT"
        Me.clmG_Abt.HeaderText = "About Screen"
        Me.clmG_Abt.Name = "clmG_Abt"
        Me.clmG_Abt.Width = 86
        '
        'clmG_Rs
        '
        Me.clmG_Rs.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Rs.DataPropertyName = "RS"
        Me.clmG_Rs.HeaderText = "Scheduler"
        Me.clmG_Rs.Name = "clmG_Rs"
        Me.clmG_Rs.Width = 75
        '
        'clmG_Eml
        '
        Me.clmG_Eml.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Eml.DataPropertyName = "EML"
        Me.clmG_Eml.HeaderText = "Options Email Tab"
        Me.clmG_Eml.Name = "clmG_Eml"
        Me.clmG_Eml.Width = 90
        '
        'clmG_Pwd
        '
        Me.clmG_Pwd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Pwd.DataPropertyName = "PWD"
        Me.clmG_Pwd.HeaderText = "Options Password"
        Me.clmG_Pwd.Name = "clmG_Pwd"
        Me.clmG_Pwd.Width = 111
        '
        'clmG_Svc
        '
        Me.clmG_Svc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmG_Svc.DataPropertyName = "SVC"
        Me.clmG_Svc.HeaderText = "Options Service Tab"
        Me.clmG_Svc.Name = "clmG_Svc"
        Me.clmG_Svc.Width = 101
        '
        'tabGroupDir
        '
        Me.tabGroupDir.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabGroupDir.Controls.Add(Me.grdGroupDir)
        Me.tabGroupDir.Location = New System.Drawing.Point(4, 25)
        Me.tabGroupDir.Name = "tabGroupDir"
        Me.tabGroupDir.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGroupDir.Size = New System.Drawing.Size(580, 174)
        Me.tabGroupDir.TabIndex = 2
        Me.tabGroupDir.Text = "Group Directories"
        '
        'grdGroupDir
        '
        Me.grdGroupDir.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGroupDir.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmDir_GroupID, Me.clmDir_Path, Me.clmDir_SortOrder, Me.clmDir_Deactivate, Me.DataGridViewTextBoxColumn4})
        Me.grdGroupDir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGroupDir.Location = New System.Drawing.Point(3, 3)
        Me.grdGroupDir.Margin = New System.Windows.Forms.Padding(4)
        Me.grdGroupDir.Name = "grdGroupDir"
        Me.grdGroupDir.Size = New System.Drawing.Size(574, 168)
        Me.grdGroupDir.TabIndex = 1
        '
        'clmDir_GroupID
        '
        Me.clmDir_GroupID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmDir_GroupID.DataPropertyName = "GroupID"
        Me.clmDir_GroupID.HeaderText = "Group ID"
        Me.clmDir_GroupID.Name = "clmDir_GroupID"
        Me.clmDir_GroupID.Width = 86
        '
        'clmDir_Path
        '
        Me.clmDir_Path.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmDir_Path.DataPropertyName = "Path"
        Me.clmDir_Path.HeaderText = "Directory"
        Me.clmDir_Path.Name = "clmDir_Path"
        Me.clmDir_Path.Width = 87
        '
        'clmDir_SortOrder
        '
        Me.clmDir_SortOrder.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmDir_SortOrder.DataPropertyName = "SortOrder"
        Me.clmDir_SortOrder.HeaderText = "Sort Order"
        Me.clmDir_SortOrder.Name = "clmDir_SortOrder"
        Me.clmDir_SortOrder.Width = 94
        '
        'clmDir_Deactivate
        '
        Me.clmDir_Deactivate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.clmDir_Deactivate.DataPropertyName = "Deactivate"
        Me.clmDir_Deactivate.HeaderText = "Deactivate"
        Me.clmDir_Deactivate.Name = "clmDir_Deactivate"
        Me.clmDir_Deactivate.Width = 79
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ID"
        Me.DataGridViewTextBoxColumn4.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'frmUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 203)
        Me.Controls.Add(Me.tabMain)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(604, 239)
        Me.Name = "frmUsers"
        Me.Text = "Users / Groups"
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tabUsers.ResumeLayout(False)
        Me.tabGroups.ResumeLayout(False)
        CType(Me.grdGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGroupDir.ResumeLayout(False)
        CType(Me.grdGroupDir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdUsers As System.Windows.Forms.DataGridView
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabUsers As System.Windows.Forms.TabPage
    Friend WithEvents tabGroups As System.Windows.Forms.TabPage
    Friend WithEvents grdGroups As System.Windows.Forms.DataGridView
    Friend WithEvents clmG_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmG_GroupName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmG_Admin As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Reg As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Import As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Exp As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Dat As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Exa As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Con As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Svr As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Var As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Cmd As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Elst As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_EAC As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Rl As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Scn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Opt As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Hlp As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Hpo As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Hpl As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Upd As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Abt As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Rs As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Eml As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Pwd As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmG_Svc As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmUserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmGroupID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLastLogin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tabGroupDir As System.Windows.Forms.TabPage
    Friend WithEvents grdGroupDir As System.Windows.Forms.DataGridView
    Friend WithEvents clmDir_GroupID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmDir_Path As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmDir_SortOrder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmDir_Deactivate As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
