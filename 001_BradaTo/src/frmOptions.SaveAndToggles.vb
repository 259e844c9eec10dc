Option Strict Off
Option Explicit On
Imports BradaTo_Common

Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves every option to three stores: per-user settings through SaveSetting under
    ''' pstrAppTitle, the INI file pstrSettings through clsINI, and the ReportSDF database through
    ''' clsDatabase. Checks run in the order of the tabs. A failed check shows a message, focuses
    ''' the control, switches tabMain and exits. Settings written before that check stay saved. The
    ''' form closes only when boolExit is True and every check has passed. Any exception is handed
    ''' to clsException, and the form stays open.
    ''' </summary>
    Private Sub SaveSettings(ByRef boolExit As Boolean)
        Dim clsINI As clsINI
        Dim clsLanguage As clsLanguage
        Dim clsMisc As clsMiscFunctions
        Dim clsDatabase As clsDatabase
        Dim sdaAdapter As SqlServerCe.SqlCeDataAdapter
        Dim scbBuilder As SqlServerCe.SqlCeCommandBuilder
        Dim drRow As DataRow
        Dim dtTable As DataTable
        Dim clsEncrypt As clsEncrypt
        Dim clsError As clsException
        Try

            clsDatabase = New clsDatabase
            clsMisc = New BradaTo_Common.clsMiscFunctions
            clsLanguage = New clsLanguage
            clsINI = New clsINI

            Call SaveSetting(pstrAppTitle, "Options", "frmMain_StartWithWin", ChkSt(Me.chkStartup.CheckState))
            Call SaveSetting(pstrAppTitle, "Options", "frmMain_SysTrayOnExit", ChkSt(Me.chkSysTray.CheckState))
            Call SaveSetting(pstrAppTitle, "Options", "frmMain_CheckRecords", ChkSt(Me.chkCheckRecords.CheckState))
            Call clsINI.WriteINI(pstrSettings, "Update", "AutoUpdate", ChkSt(Me.chkAutoUpdate.CheckState))
            ' TimeOfDay gives a TimeSpan, so an update time of 2:30 PM is stored as "14:30:00"
            ' with no date part.
            Call clsINI.WriteINI(pstrSettings, "Update", "AutoUpdateTime", Me.dtUpdateTime.Value.TimeOfDay.ToString)
            Call SaveSetting(pstrAppTitle, "Options", "frmMain_DiscardSavedData", ChkSt(Me.chkClearData.CheckState))

            ' The language is pushed into frmMain only when the chosen index differs from the
            ' current one. After the labels are reloaded, frmMain re-runs Show_Frames and
            ' ResizeForm so its layout fits the new text.
            If CInt(clsLanguage.Language) <> Me.cboLanguage.SelectedIndex Then
                Call clsLanguage.Load_Language(frmMain, Me.cboLanguage.SelectedIndex.ToString)
                Call frmMain.Show_Frames()
                Call frmMain.ResizeForm()

                ' Index 0 always hides the translated online-help menu. Any other index shows it
                ' only when user rights allow online help and pboolUseInet is True. Otherwise the
                ' menu's visibility is left as it was.
                If Me.cboLanguage.SelectedIndex = 0 Then
                    frmMain.mnuHelp_OnlineHelpTrans.Visible = False
                Else
                    Dim clsUserRights As New clsUserRights
                    If clsUserRights.ShowHelpOnline = True And pboolUseInet = True Then frmMain.mnuHelp_OnlineHelpTrans.Visible = True

                End If
            End If

            ' The machine-wide SYSTEM language is written when none is stored yet, or when the
            ' user ticks the default box.
            If clsINI.ReadINI(pstrSettings, "Language", "SYSTEM") = "" Or Me.chkLangDefault.CheckState = CheckState.Checked Then
                Call clsINI.WriteINI(pstrSettings, "Language", "SYSTEM", Me.cboLanguage.SelectedIndex.ToString)
            End If

            ' The per-user entry holds only a difference from SYSTEM. Example: SYSTEM is "0" and
            ' the user picks index 2, so the entry under the current user is set to "2". If the
            ' user picks 0, an existing user entry is blanked, so the user follows SYSTEM again.
            ' When SYSTEM is missing it is read as "0".
            If clsINI.ReadINI(pstrSettings, "Language", "SYSTEM", "0") <> Me.cboLanguage.SelectedIndex.ToString Then
                Call clsINI.WriteINI(pstrSettings, "Language", clsMisc.CurrentUser, Me.cboLanguage.SelectedIndex.ToString)
            Else
                If clsINI.ReadINI(pstrSettings, "Language", clsMisc.CurrentUser) <> "" Then
                    Call clsINI.WriteINI(pstrSettings, "Language", clsMisc.CurrentUser, "")
                End If
            End If

            ' Non-numeric text falls back to the stored row count, or 100 when nothing is stored.
            If IsNumeric(Me.txtRecentRows.Text) = False Then
                Me.txtRecentRows.Text = GetSetting(pstrAppTitle, "Options", "frmMain_RecentRows", "100")
            End If

            ' This runs on the value the check above may have replaced. So "-5" or "0" also
            ' reverts to the stored count before it is saved.
            If CDbl(Me.txtRecentRows.Text) <= 0 Then
                Me.txtRecentRows.Text = GetSetting(pstrAppTitle, "Options", "frmMain_RecentRows", "100")
            End If

            Call SaveSetting(pstrAppTitle, "Options", "frmMain_RecentRows", Me.txtRecentRows.Text)

            ' Applies the list style to frmMain at once and stores "1" for tree view or "0" for
            ' the grid.
            If Me.optListTree.Checked = True Then
                frmMain.grdRecent.Visible = False
                frmMain.trReportList.Visible = True
                Call SaveSetting(pstrAppTitle, "Options", "frmMain_TreeView", "1")
            Else
                frmMain.grdRecent.Visible = True
                frmMain.trReportList.Visible = False
                Call SaveSetting(pstrAppTitle, "Options", "frmMain_TreeView", "0")
            End If

            Call SaveSetting(pstrAppTitle, "Options", "TrySavedLogin", ChkSt(Me.chkTrySavedLogin.CheckState))

            'save auto select main report printer (report printer options)
            Call SaveSetting(pstrAppTitle, "Options", "frmMain_PromptPrinter", ChkSt(Me.chkPromptPrinter.CheckState))
            ' Only a numeric check is made here, so any numeric text is saved as entered.
            ' Non-numeric text becomes "0".
            If IsNumeric(Me.txtRefreshSeconds.Text) = False Then
                Me.txtRefreshSeconds.Text = "0"
            End If

            Call SaveSetting(pstrAppTitle, "Settings", "frmReportViewer_RefreshInterval", Me.txtRefreshSeconds.Text)

            Call SaveSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabled", ChkSt(Me.chkSchedEnabled.CheckState))

            Call SaveSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabledCheck", ChkSt(Me.chkSchedEnabledCheck.CheckState))
            ' Blank or non-numeric text becomes 60 seconds, before the range check below runs CDbl
            ' on it.
            If Me.txtTimerInt.Text = "" Or IsNumeric(Me.txtTimerInt.Text) = False Then
                Me.txtTimerInt.Text = "60"
            End If

            ' Values outside 1 to 60 seconds are reset to 60. Example: "90" becomes "60".
            If CDbl(Me.txtTimerInt.Text) < 1 Or CDbl(Me.txtTimerInt.Text) > 60 Then
                Me.txtTimerInt.Text = "60"
            End If

            ' The interval is stored and applied in milliseconds. Example: "15" stores "15000" and
            ' sets tmrSchedule.Interval to 15000. The service interval further down is stored in
            ' seconds.
            Call SaveSetting(pstrAppTitle, "Settings", "frmMain_SchedTimerInterval", (CDbl(Me.txtTimerInt.Text) * 1000).ToString)
            frmMain.tmrSchedule.Interval = CInt(CDbl(Me.txtTimerInt.Text) * 1000)

            ' SMTP mode validates every mail field before anything is written to the mail tables.
            ' Each failure jumps to tab index 3.
            If Me.optSMTP.Checked = True Then
                'ensure email address etc has been entered
                If Me.txtYourName.Text = "" Then
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save1", "You need to enter a name in the email settings before you can save."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtYourName.Focus()
                    Me.tabMain.SelectedIndex = 3
                    Exit Sub
                End If

                If Me.txtEmailAddress.Text = "" Then
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save2", "You need to enter an email address in the email settings before you can save."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtEmailAddress.Focus()
                    Me.tabMain.SelectedIndex = 3
                    Exit Sub
                End If

                If Me.txtSMTPServer.Text = "" Then
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save3", "You need to enter an SMTP server in the email settings before you can save."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtSMTPServer.Focus()

                    Me.tabMain.SelectedIndex = 3
                    Exit Sub
                End If

                ' OrElse stops on non-numeric text, so CDbl never sees it. Example: "abc" fails at
                ' once, and "10000" fails the upper bound.
                If IsNumeric(Me.txtSMTPPort.Text) = False OrElse CDbl(Me.txtSMTPPort.Text) < 0 Or CDbl(Me.txtSMTPPort.Text) > 9999 Then
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save4", "You need to enter an number in the SMTP port in the email settings between 0 and 9999 before you can save."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtSMTPPort.Focus()
                    Me.tabMain.SelectedIndex = 3
                    Exit Sub
                End If

                ' The time-out must lie between 1 and 600, with the same short-circuit on
                ' non-numeric text as the port.
                If IsNumeric(Me.txtSMTPTimeOut.Text) = False OrElse CDbl(Me.txtSMTPTimeOut.Text) < 1 Or CDbl(Me.txtSMTPTimeOut.Text) > 600 Then
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save5", "You need to enter an number in the SMTP time out in the email settings between 1 and 600 before you can save."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtSMTPTimeOut.Focus()
                    Me.tabMain.SelectedIndex = 3
                    Exit Sub
                End If

                ' A user name and password are required only when authentication is ticked.
                If Me.chkAuthentication.CheckState = CheckState.Checked Then
                    If Me.txtAuthUserName.Text = "" Then
                        MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save6", "You need to enter an user name in the email settings before you can save."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.txtAuthUserName.Focus()
                        Me.tabMain.SelectedIndex = 3
                        Exit Sub
                    End If

                    If Me.txtAuthPassword.Text = "" Then
                        MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save7", "You need to enter an password in the email settings before you can save."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.txtAuthPassword.Focus()
                        Me.tabMain.SelectedIndex = 3

                        Exit Sub
                    End If
                End If

                ' The logging flag is stored as "1" or "0" under MailSettings.
                If Me.chkLogSMTP.CheckState = CheckState.Checked Then
                    Call SaveSetting(pstrAppTitle, "MailSettings", "LogSMTP", "1")
                Else
                    Call SaveSetting(pstrAppTitle, "MailSettings", "LogSMTP", "0")

                End If

                ' Mail_Mode is written only after every SMTP field has passed its check.
                Call SaveSetting(pstrAppTitle, "MailSettings", "Mail_Mode", "SMTP")

                ' Selects the current Windows user's mail row. Quotes in the name are doubled, so
                ' "O'Neil" is sent as "O''Neil". The N prefix marks a Unicode literal.
                sdaAdapter = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailSettings WHERE WinUser=N'" & clsMisc.CurrentUser.Replace("'", "''") & "'", clsDatabase.ReportSDF)

                dtTable = New DataTable
                Call sdaAdapter.Fill(dtTable)

                ' The command builder supplies the insert and update commands that
                ' sdaAdapter.Update needs for this single-table select.
                scbBuilder = New SqlServerCe.SqlCeCommandBuilder(sdaAdapter)
                ' When no row exists for the user, a new row is built. Otherwise the first row
                ' returned is edited in place.
                If dtTable.Rows.Count = 0 Then
                    drRow = dtTable.NewRow
                Else
                    drRow = dtTable.Rows.Item(0)
                End If

                drRow.Item("WinUser") = clsMisc.CurrentUser
                drRow.Item("FromName") = Me.txtYourName.Text
                drRow.Item("FromEmail") = Me.txtEmailAddress.Text
                drRow.Item("ServerName") = Me.txtSMTPServer.Text
                drRow.Item("ServerPort") = Me.txtSMTPPort.Text
                drRow.Item("ServerTimeOut") = Me.txtSMTPTimeOut.Text
                ' CheckState values go straight into the row, so Checked is stored as 1 and
                ' Unchecked as 0.
                drRow.Item("AuthOn") = Me.chkAuthentication.CheckState
                drRow.Item("UseSSL") = Me.chkUseSSL.CheckState

                drRow.Item("AuthUserName") = Me.txtAuthUserName.Text
                drRow.Item("AuthPassword") = Me.txtAuthPassword.Text

                ' A new row must be added to the table before Update so it is inserted. An
                ' existing row is already tracked as modified.
                If dtTable.Rows.Count = 0 Then
                    dtTable.Rows.Add(drRow)

                End If

                ' Writes the insert or update to tblEmailSettings.
                sdaAdapter.Update(dtTable)

                ' Schedules owned by SYSTEM, or with no owner, are handed to the current user once
                ' that user has SMTP settings.
                Call clsDatabase.ExecuteSQL_CE(clsDatabase.ReportSDF, "UPDATE tblSchedule SET UserName=N'" & clsMisc.CurrentUser.Replace("'", "''") & "' WHERE UserName=N'SYSTEM' OR UserName IS NULL")


            Else
                'mapi
                Call clsDatabase.ExecuteSQL_CE(clsDatabase.ReportSDF, "DELETE FROM tblEmailSettings WHERE WinUser=N'" & clsMisc.CurrentUser.Replace("'", "''") & "'")

            End If

            'password
            If Me.chkPassRequired.CheckState = CheckState.Checked Then


                ' Saving needs a non-empty password typed the same in both boxes.
                If Me.txtPassword1.Text <> "" And Me.txtPassword1.Text = Me.txtPassword2.Text Then

                    ' The table is emptied first, so this path leaves exactly one password row.
                    Call clsDatabase.ExecuteSQL_CE(clsDatabase.ReportSDF, "DELETE FROM tblPassword")

                    Call clsDatabase.ExecuteSQL_CE(clsDatabase.ReportSDF, "INSERT INTO tblPassword (UserPass)VALUES(N'" & Me.txtPassword1.Text.Replace("'", "''") & "')")
                Else
                    ' Failure jumps to tab index 4, where the password boxes are.
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save8", "The passwords you entered do not match"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtPassword1.Focus()
                    Me.tabMain.SelectedIndex = 4
                    Exit Sub
                End If


            Else
                'disable password req
                Call clsDatabase.ExecuteSQL_CE(clsDatabase.ReportSDF, "DELETE FROM tblPassword")


            End If

            'encryption key
            If Me.chkEncryptKey.Checked = True Then
                ' The key must be 4 to 8 characters long, counted before trimming, and both boxes
                ' must match. The value is trimmed before it is encrypted. Example: " abc" passes
                ' with length 4, and "abc" is what gets encrypted.
                If Me.txtEncryptKey1.Text.Length > 3 And Me.txtEncryptKey1.Text.Length <= 8 And Me.txtEncryptKey1.Text = Me.txtEncryptKey2.Text Then
                    clsEncrypt = New clsEncrypt

                    ' The encrypted key is stored under Security/EncKey in the settings INI.
                    Call clsINI.WriteINI(pstrSettings, "Security", "EncKey", clsEncrypt.Encrypt_String(Me.txtEncryptKey1.Text.Trim, "KEY_HERE"))
                Else
                    ' This message also appears when the key length is outside 4 to 8, even if
                    ' both boxes match.
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Save9", "The keys you entered do not match"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtEncryptKey1.Focus()
                    Me.tabMain.SelectedIndex = 4
                    Exit Sub
                End If
            Else
                'disable encryption
                Call clsINI.WriteINI(pstrSettings, "Security", "EncKey", "")

            End If

            ' The scheduler mode is stored as "1" for the service or "0" for the in-app timer.
            If Me.optSchedModeSvc.Checked Then
                Call clsINI.WriteINI(pstrSettings, "Scheduler", "Service", "1")
            Else
                Call clsINI.WriteINI(pstrSettings, "Scheduler", "Service", "0")
            End If

            ' The service interval gets the same blank and non-numeric fallback to 60 as the
            ' in-app timer.
            If Me.txtTimerInt_Svc.Text = "" Or IsNumeric(Me.txtTimerInt_Svc.Text) = False Then
                Me.txtTimerInt_Svc.Text = "60"
            End If

            ' The range is 1 to 60, and values outside it become 60.
            If CDbl(Me.txtTimerInt_Svc.Text) < 1 Or CDbl(Me.txtTimerInt_Svc.Text) > 60 Then
                Me.txtTimerInt_Svc.Text = "60"
            End If
            ' Stored in seconds as typed. Example: "30" is written as "30", not as milliseconds.
            Call clsINI.WriteINI(pstrSettings, "Timers", "ScheduleCheckInterval", Me.txtTimerInt_Svc.Text)


            ' Reached only after every check above has passed, so a failed check leaves the form
            ' open even for OK.
            If boolExit = True Then Call Me.Close()
        Catch ex As Exception
            ' The form itself is passed through ToString together with the exception.
            clsError = New clsException(ex, True, True, ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Apply saves and keeps the form open.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        Call SaveSettings(False)

    End Sub

    ''' <summary>
    ''' Closes without saving. Anything already saved by Apply stays saved.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' OK saves and closes, but only if every check in SaveSettings passes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Call SaveSettings(True)

    End Sub

    Private Sub optMapi_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optMapi.MouseUp
        Call Toggle_Email_Options()
    End Sub

    ''' <summary>
    ''' Switching to SMTP fills only the blank name, address and server boxes from the Presets
    ''' section. Port and time-out are always overwritten with the presets, defaulting to 25 and 30.
    ''' The enabled state of the fields is refreshed afterwards.
    ''' </summary>
    Private Sub optSMTP_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optSMTP.MouseUp
        Dim clsINI As New clsINI

        If Me.optSMTP.Checked Then
            If Me.txtYourName.Text = "" Then
                Me.txtYourName.Text = clsINI.ReadINI(pstrSettings, "Presets", "EmailName")
            End If

            If Me.txtEmailAddress.Text = "" Then
                Me.txtEmailAddress.Text = clsINI.ReadINI(pstrSettings, "Presets", "EmailAddress")
            End If

            If Me.txtSMTPServer.Text = "" Then
                Me.txtSMTPServer.Text = clsINI.ReadINI(pstrSettings, "Presets", "EmailServer")
            End If
            Me.txtSMTPPort.Text = clsINI.ReadINI(pstrSettings, "Presets", "EmailPort", "25")

            Me.txtSMTPTimeOut.Text = clsINI.ReadINI(pstrSettings, "Presets", "EmailTimeout", "30")

        End If

        Call Toggle_Email_Options()
    End Sub

    Private Sub chkAuthentication_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkAuthentication.MouseUp
        Call Toggle_Email_Options()
    End Sub

    ''' <summary>
    ''' MAPI mode greys out and disables every SMTP field and the test button, and SMTP mode enables
    ''' them. The credential fields and SSL box follow authentication as well. Any exception here is
    ''' ignored.
    ''' </summary>
    Private Sub Toggle_Email_Options()
        Try
            Dim lngColour As Drawing.Color
            Dim boolVal As Boolean

            If Me.optMapi.Checked Then
                boolVal = False
                lngColour = SystemColors.ButtonFace

                Me.cmdEmailTest.Enabled = False
            Else
                boolVal = True
                lngColour = SystemColors.Window

                Me.cmdEmailTest.Enabled = True
            End If

            Me.txtYourName.Enabled = boolVal
            Me.txtYourName.BackColor = lngColour
            Me.txtEmailAddress.Enabled = boolVal
            Me.txtEmailAddress.BackColor = lngColour
            Me.txtSMTPServer.Enabled = boolVal
            Me.txtSMTPServer.BackColor = lngColour
            Me.txtSMTPPort.Enabled = boolVal
            Me.txtSMTPPort.BackColor = lngColour
            Me.chkLogSMTP.Enabled = boolVal
            Me.txtSMTPTimeOut.Enabled = boolVal
            Me.txtSMTPTimeOut.BackColor = lngColour
            Me.chkAuthentication.Enabled = boolVal
            ' chkAuthentication.Enabled was just set from boolVal. So under MAPI this test is
            ' always false, and the credential fields stay disabled even when authentication is
            ' ticked.
            If Me.chkAuthentication.CheckState = CheckState.Checked And Me.chkAuthentication.Enabled = True Then
                Me.txtAuthUserName.Enabled = boolVal
                Me.txtAuthUserName.BackColor = lngColour
                Me.txtAuthPassword.Enabled = boolVal
                Me.txtAuthPassword.BackColor = lngColour
                Me.chkUseSSL.Enabled = boolVal
            Else
                Me.txtAuthUserName.Enabled = False
                Me.txtAuthUserName.BackColor = SystemColors.ButtonFace
                Me.txtAuthPassword.Enabled = False
                Me.txtAuthPassword.BackColor = SystemColors.ButtonFace
                Me.chkUseSSL.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends one test message with the values currently on screen, without saving them. Only blank
    ''' fields are checked here. Non-numeric port or time-out text fails in CShort or CInt and is
    ''' reported through clsException. A port above 32767 also fails, because CShort overflows.
    ''' </summary>
    Private Sub cmdEmailTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmailTest.Click
        Dim clsLanguage As clsLanguage
        Dim clsMail As clsSendMail
        Dim clsError As clsException
        Try

            clsLanguage = New clsLanguage

            'ensure email address etc has been entered
            If Me.txtYourName.Text = "" Then
                MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Email1", "Please enter your name."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtYourName.Focus()
                Exit Sub
            End If

            If Me.txtEmailAddress.Text = "" Then
                MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Email2", "Please enter your email."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtEmailAddress.Focus()
                Exit Sub
            End If

            If Me.txtSMTPServer.Text = "" Then
                MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Email3", "Please enter the server address."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtSMTPServer.Focus()
                Exit Sub
            End If

            If Me.txtSMTPPort.Text = "" Then
                MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Email4", "Please enter the port number."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtSMTPPort.Focus()
                Exit Sub
            End If

            If Me.txtSMTPTimeOut.Text = "" Then
                MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Email5", "Please enter time out."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtSMTPTimeOut.Focus()
                Exit Sub
            End If

            clsMail = New clsSendMail
            Cursor.Current = Cursors.WaitCursor

            With clsMail
                ' Credentials and SSL are set only when authentication is ticked. Otherwise
                ' clsMail keeps its own values for them.
                If Me.chkAuthentication.CheckState = CheckState.Checked Then
                    .UseAuthorization = Me.chkAuthentication.CheckState
                    .UseSSL = Me.chkUseSSL.Checked
                    .AuthName = Me.txtAuthUserName.Text
                    .AuthPassword = Me.txtAuthPassword.Text
                End If

                .ServerName = Me.txtSMTPServer.Text
                .EmailFromName = Me.txtYourName.Text
                .EmailFromAddress = Me.txtEmailAddress.Text
                .Port = CShort(Me.txtSMTPPort.Text)
                .SMTP_TimeOut = CInt(Me.txtSMTPTimeOut.Text)

                .MailType = "SMTP"
                ' The test is addressed to the sender's own address, so arrival in that inbox
                ' confirms the settings.
                .MailTo = Me.txtEmailAddress.Text
                .MailSubject = "BradaTo - Test email"
                .MailBody = "This test message confirms that your SMTP settings in BradaTo are working correctly." & vbCrLf & vbCrLf & _
                            "Harbor Lane Apps" & vbCrLf & vbCrLf & "Sent:" & vbCrLf & Now

                'don't bother bgw, just try single sending email
                .LogSMTP = CBool(Me.chkLogSMTP.CheckState)
                ' The send runs on the UI thread, and the wait cursor shows until it returns.
                .SendMail()


                ' A confirmation appears only when Result is 0. Other results show nothing here.
                If .Result = 0 Then
                    'sent
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "Email6", "A test message has been sent to") & " " & Me.txtEmailAddress.Text & vbCrLf & vbCrLf & _
                                    clsLanguage.MsgStringFrm(Me, "Email7", "Please check your email to make sure you received it."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End With

        Catch ex As Exception
            clsError = New clsException(ex, True, True, ToString)
        End Try

        ' Runs after both success and a caught exception, so the wait cursor is always cleared.
        ' The early exits happen before the wait cursor is set.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub chkPassRequired_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkPassRequired.MouseUp
        Call LockPasswordBoxes()
    End Sub

    Private Sub chkStartup_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkStartup.MouseUp
        Call Toggle_Startup_Options()
    End Sub

    Private Sub chkSysTray_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSysTray.MouseUp
        Call Toggle_Startup_Options()
    End Sub


    ''' <summary>
    ''' The record check option is disabled only when neither start-up nor system-tray is ticked.
    ''' Its tick is not cleared, so SaveSettings still stores it.
    ''' </summary>
    Private Sub Toggle_Startup_Options()
        'set option status
        If Me.chkStartup.CheckState = CheckState.Unchecked And Me.chkSysTray.CheckState = CheckState.Unchecked Then
            Me.chkCheckRecords.Enabled = False
        Else
            Me.chkCheckRecords.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' ReadOnly is used instead of Enabled, so the boxes stay focusable but cannot be edited while
    ''' no password is required.
    ''' </summary>
    Private Sub LockPasswordBoxes()
        If Me.chkPassRequired.CheckState = CheckState.Checked Then
            Me.txtPassword1.BackColor = SystemColors.Window
            Me.txtPassword1.ReadOnly = False
            Me.txtPassword2.BackColor = SystemColors.Window
            Me.txtPassword2.ReadOnly = False
        Else
            Me.txtPassword1.BackColor = SystemColors.ButtonFace
            Me.txtPassword1.ReadOnly = True
            Me.txtPassword2.BackColor = SystemColors.ButtonFace
            Me.txtPassword2.ReadOnly = True
        End If
    End Sub


End Class
