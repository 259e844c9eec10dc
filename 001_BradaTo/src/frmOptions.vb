' Fills the options form when it loads, from three stores: per-user registry values read with
' GetSetting, an INI file read through clsINI, and the report SQL CE database, which holds the
' email settings for the current Windows user and the password table. Each checkbox or option
' button is set before the Toggle_ or Lock helper that enables its dependent controls, so those
' helpers see the loaded state. Tabs the user has no rights to are removed last. Any exception
' goes to clsException, and the steps after the failing line are skipped.
Option Strict Off
Option Explicit On
Imports BradaTo_Common
Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    Private Sub frmOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            Dim sqlLocal As SqlServerCe.SqlCeDataAdapter
            Dim db As New clsDatabase

            Dim da As SqlServerCe.SqlCeDataAdapter
            Dim clsMisc As New clsMiscFunctions
            Dim ds As DataTable
            Dim row As DataRow

            Dim myLanguage As New clsLanguage
            Dim clsI As New clsINI
            Dim s As String

            ResizeForm()

            'Optionally removes content from cboType
            TerminalEmailOptions()

            tabMain.SelectedIndex = 0 'Load first tab

            ' GetSetting returns a string, and CInt turns "1" or "0" into Checked or Unchecked. A
            ' non-numeric stored value throws and jumps to the Catch.
            chkStartup.CheckState = CInt(GetSetting(pstrAppTitle, "Options", "frmMain_StartWithWin", "1"))
            chkSysTray.CheckState = CInt(GetSetting(pstrAppTitle, "Options", "frmMain_SysTrayOnExit", "1"))
            chkCheckRecords.CheckState = CInt(GetSetting(pstrAppTitle, "Options", "frmMain_CheckRecords", "1"))
            Toggle_Startup_Options()


            chkAutoUpdate.CheckState = CInt(clsI.ReadINI(pstrSettings, "Update", "AutoUpdate", "1"))
            Dim updateTime As String = clsI.ReadINI(pstrSettings, "Update", "AutoUpdateTime", "12:00 PM")
            ' Option Strict Off lets the INI text convert implicitly to a Date. Only its hour and
            ' minute are kept and moved onto today's date, so "12:00 PM" shows as 12:00 today.
            Dim updateDate As Date = updateTime
            dtUpdateTime.Value = Now.Date.AddHours(updateDate.Hour).AddMinutes(updateDate.Minute)


            cboLanguage.Items.Clear()

            For Each s In myLanguage.LangList("")
                cboLanguage.Items.Add(s)
            Next

            If cboLanguage.Items.Count > 0 Then
                ' The value of myLanguage.Language is used as a list position, so it must fall
                ' within the number of items LangList returned.
                cboLanguage.SelectedIndex = myLanguage.Language
            End If

            chkClearData.CheckState = CInt(GetSetting(pstrAppTitle, "Options", "frmMain_DiscardSavedData", "1"))

            If GetSetting(pstrAppTitle, "Options", "frmMain_TreeView", "1") = "1" Then
                optListTree.Checked = True
            Else
                optListGrid.Checked = True
            End If

            txtRecentRows.Text = GetSetting(pstrAppTitle, "Options", "frmMain_RecentRows", "100")
            chkTrySavedLogin.CheckState = CInt(GetSetting(pstrAppTitle, "Options", "TrySavedLogin", "1"))
            chkPromptPrinter.CheckState = CInt(GetSetting(pstrAppTitle, "Options", "frmMain_PromptPrinter", "0")) 'Added 1.1.0.10

            ' A stored interval of "0" means automatic refresh is off, so the seconds box is
            ' disabled and greyed. Any other value is shown as the refresh seconds.
            If GetSetting(pstrAppTitle, "Settings", "frmReportViewer_RefreshInterval", "0") = "0" Then
                chkAutomaticReportRefresh.CheckState = System.Windows.Forms.CheckState.Unchecked
                txtRefreshSeconds.Text = "0"
                txtRefreshSeconds.Enabled = False 'Added 1.1.0.11
                txtRefreshSeconds.BackColor = System.Drawing.SystemColors.ButtonFace 'SET BACKGROUND DISABLED COLOR
            Else
                chkAutomaticReportRefresh.CheckState = System.Windows.Forms.CheckState.Checked
                txtRefreshSeconds.Text = GetSetting(pstrAppTitle, "Settings", "frmReportViewer_RefreshInterval", "0")
                txtRefreshSeconds.Enabled = True 'Added 1.1.0.11
                txtRefreshSeconds.BackColor = System.Drawing.SystemColors.Window
            End If

            chkSchedEnabled.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabled", "1"))
            chkSchedEnabledCheck.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabledCheck", "1"))
            ' The interval is stored in milliseconds and shown in seconds, so 60000 is displayed
            ' as 60.
            txtTimerInt.Text = (CDbl(GetSetting(pstrAppTitle, "Settings", "frmMain_SchedTimerInterval", "60000")) / 1000).ToString


            ' These defaults stay only when no email settings row exists for this user.
            txtSMTPPort.Text = "25"
            txtSMTPTimeOut.Text = "30"
            chkLogSMTP.CheckState = CInt(GetSetting(pstrAppTitle, "MailSettings", "LogSMTP", "0")) 'Added V1.1.21

            'If we are configured to use a SMTP server for this user then setup that screen
            'other wise show standard
            sqlLocal = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailSettings WHERE WinUser=@WinUser", db.ReportSDF)
            sqlLocal.SelectCommand.Parameters.AddWithValue("@WinUser", clsMisc.CurrentUser)
            ds = New DataTable
            sqlLocal.Fill(ds)

            ' A row for the current user selects SMTP mode, and only the first row is read. Empty
            ' name, address or server fields leave the text boxes as they were.
            If ds.Rows.Count > 0 Then
                optSMTP.Checked = True

                row = ds.Rows(0)
                txtSMTPPort.Text = row("ServerPort").ToString
                txtSMTPTimeOut.Text = row("ServerTimeOut").ToString

                If row("FromName").ToString <> "" Then txtYourName.Text = row("FromName").ToString
                If row("FromEmail").ToString <> "" Then txtEmailAddress.Text = row("FromEmail").ToString
                If row("ServerName").ToString <> "" Then txtSMTPServer.Text = row("ServerName").ToString

                ' SSL and the credentials are loaded only when authentication is on. Otherwise
                ' those boxes keep their designer values.
                chkAuthentication.CheckState = CInt(row("AuthOn"))
                If chkAuthentication.Checked Then
                    If row("UseSSL").ToString <> "" Then chkUseSSL.Checked = CBool(row("UseSSL"))
                    If row("AuthUserName").ToString <> "" Then txtAuthUserName.Text = row("AuthUserName").ToString
                    If row("AuthPassword").ToString <> "" Then txtAuthPassword.Text = row("AuthPassword").ToString
                End If

            Else
                optMapi.Checked = True
            End If
            ' Runs after optSMTP or optMapi is set, so the matching email controls are enabled.
            Toggle_Email_Options()


            'If password has been previously setup then we can move on to the options section..
            'Otherwise the user has to create a password first 
            da = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblPassword", db.ReportSDF)
            ds = New DataTable
            da.Fill(ds)
            ' Any row in tblPassword counts as a password being required.
            If ds.Rows.Count > 0 Then
                chkPassRequired.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkPassRequired.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            LockPasswordBoxes() 'Post setting of chkPassRequired.CheckState
            'Show existing Password
            If chkPassRequired.CheckState = System.Windows.Forms.CheckState.Checked AndAlso ds.Rows.Count > 0 Then
                row = ds.Rows(0)
                txtPassword1.Text = row("UserPass").ToString
                txtPassword2.Text = txtPassword1.Text
            End If


            'Added V1.1.18
            Dim ek As String = clsI.ReadINI(pstrSettings, "Security", "EncKey", "")
            ' An empty key leaves both key boxes disabled. Otherwise the decrypted key fills both
            ' boxes, and the checkbox is ticked.
            If ek = "" Then
                txtEncryptKey1.Enabled = False
                txtEncryptKey2.Enabled = False
            Else
                chkEncryptKey.CheckState = System.Windows.Forms.CheckState.Checked
                Dim encKey As New clsEncrypt
                txtEncryptKey1.Text = encKey.Decrypt_String(ek)
                txtEncryptKey2.Text = txtEncryptKey1.Text
            End If

            ' Only "1" selects service mode. Any other value, including the default, selects tray
            ' mode.
            If clsI.ReadINI(pstrSettings, "Scheduler", "Service", "0") = "1" Then
                optSchedModeSvc.Checked = True
            Else
                optSchedModeTray.Checked = True
            End If
            txtTimerInt_Svc.Text = clsI.ReadINI(pstrSettings, "Timers", "ScheduleCheckInterval", "60")

            'Hide tabs based on permission
            Dim myUserRights As New clsUserRights

            ' Tabs are removed by name after every control has been filled, so controls on a
            ' hidden tab still hold their loaded values.
            If Not myUserRights.ShowSchedulerTab Then tabMain.TabPages.RemoveByKey("tabScheduler")
            If Not myUserRights.ShowOptionEmail Then tabMain.TabPages.RemoveByKey("tabEmail")
            If Not myUserRights.ShowOptionPassword Then tabMain.TabPages.RemoveByKey("tabSecurity")
            If Not myUserRights.ShowOptionService Then tabMain.TabPages.RemoveByKey("tabService")


        Catch myEx As Exception
            ' The exception is handed to clsException.
            Dim myException As New clsException(myEx, True, True, Me.ToString)
        End Try

    End Sub

End Class
