' Event handlers for the options form's refresh, language, e-mail, encryption and service
' settings. Check boxes enable or grey out the text boxes that depend on them. Picking a language
' reloads the captions and then calls ResizeForm, which re-positions buttons and text boxes from
' the new label widths. The service handlers launch ServiceController.exe from the application
' path. TerminalEmailOptions deletes other Windows users' e-mail settings rows when pboolTS is
' False.
Option Strict Off
Option Explicit On
Imports BradaTo_Common.clsMiscFunctions
Imports Microsoft.Win32
Imports BradaTo_Common
Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs on MouseUp; toggling the check box with the space bar is handled through KeyUp.
	''' </summary>
	Private Sub chkAutomaticReportRefresh_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkAutomaticReportRefresh.MouseUp
		'enable the refresh seconds textbox
		If chkAutomaticReportRefresh.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			' Unchecking resets the interval to 0 and greys the box; checking re-enables it and
			' moves focus there so the seconds can be typed at once.
			txtRefreshSeconds.Text = "0"
			txtRefreshSeconds.Enabled = False
			txtRefreshSeconds.BackColor = System.Drawing.SystemColors.ButtonFace
		Else
			txtRefreshSeconds.Enabled = True
			txtRefreshSeconds.BackColor = System.Drawing.SystemColors.Window
			txtRefreshSeconds.Focus()
		End If 
	End Sub

	Private Sub chkAutomaticReportRefresh_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkAutomaticReportRefresh.KeyUp
		' A keyboard toggle raises no MouseUp, so Space reuses the mouse handler; passing Nothing
		' for the mouse args works because that handler reads only CheckState, which KeyUp already
		' sees in its new state.
		If e.KeyCode = System.Windows.Forms.Keys.Space Then chkAutomaticReportRefresh_MouseUp(sender, Nothing)
	End Sub
	
	Private Sub cboLanguage_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboLanguage.MouseClick
		
		
	End Sub
	''' <summary>
	''' SelectedIndex is passed as text, so index 2 becomes "2" and Load_Language receives the list
	''' position, not the displayed name; layout is redone afterwards because the new captions may
	''' differ in length.
	''' </summary>
	Private Sub cboLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLanguage.SelectedIndexChanged
		Dim lang As clsLanguage
		lang = New clsLanguage
		'load the labels and tooltips
        lang.Load_Language(Me, cboLanguage.SelectedIndex.ToString)

        'clean up
        ResizeForm()
		lang = Nothing
		
	End Sub
	
	
	'UPGRADE_WARNING: Event cmdControlService.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub cmdControlService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdControlService.Click
        ' The controller is looked for beside the application; if it is absent nothing is started
        ' and a message box is shown.
        If My.Computer.FileSystem.FileExists(pstrAppPath & "\ServiceController.exe") = True Then
            Process.Start(pstrAppPath & "\ServiceController.exe")
        Else
            MessageBox.Show("No")
        End If


    End Sub
	
	Private Sub txtEmailAddress_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailAddress.LostFocus
		'check for the gmail address and default in other settings if it is
		'needed
		If txtEmailAddress.Text.Contains("@gmail.com") = True Then
            ' Only empty or default values are replaced, so a server, port or user name already
            ' entered is kept; port 25 or an empty port becomes 587.
            If txtSMTPServer.Text = "" Then txtSMTPServer.Text = "smtp.gmail.com"
            If txtSMTPPort.Text = "25" Or txtSMTPPort.Text = "" Then txtSMTPPort.Text = "587"
            chkAuthentication.Checked = True
            chkUseSSL.Checked = True
            Me.Toggle_Email_Options()
            ' The full address becomes the login name when none is given; focus then moves to the
            ' password.
            If txtAuthUserName.Text = "" Then txtAuthUserName.Text = txtEmailAddress.Text
            txtAuthPassword.Focus()
        End If
	End Sub
	
	Private Sub chkEncryptKey_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEncryptKey.CheckedChanged
		'enable the encryption securty box(es)
		If chkEncryptKey.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			' Unchecking clears both key entries as well as disabling them; checking enables both
			' and focuses the first.
			txtEncryptKey1.Text = ""
			txtEncryptKey1.Enabled = False
			txtEncryptKey2.Text = ""
			txtEncryptKey2.Enabled = False
		Else
			txtEncryptKey1.Enabled = True
			txtEncryptKey2.Enabled = True
			txtEncryptKey1.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Buttons are laid out right to left: Apply sits 12 pixels from the client edge, then Cancel
	''' and OK each 4 pixels left of the previous one. For a client width of 500 and buttons 75
	''' wide, Apply.Left is 413, Cancel 334 and OK 255.
	''' </summary>
	Private Sub ResizeForm()
        'move the cmd buttons
        cmdApply.Left = Me.ClientRectangle.Width - cmdApply.Width - 12
		cmdCancel.Left = cmdApply.Left - cmdCancel.Width - 4
		cmdOK.Left = cmdCancel.Left - cmdOK.Width - 4

		'move the pwd textboxes
		txtPassword1.Left = lblPass2.Left + lblPass2.Width + 20
		' Both password boxes start 20 pixels past the end of lblPass2, so a wider translated
		' caption moves them right together.
		txtPassword2.Left = txtPassword1.Left
		
		'move the encryption key
		txtEncryptKey1.Left = lblEncryptKey1.Left + lblEncryptKey1.Width + 20
		' The encryption key boxes follow the same rule, keyed to lblEncryptKey1.
		txtEncryptKey2.Left = txtEncryptKey1.Left
		
	End Sub
	
	
	''' <summary>
	''' Acts only when ServiceController.exe exists and no BradaTo_Service.InstallState file does,
	''' and only if the service option is checked after the click.
	''' </summary>
	Private Sub optSchedModeSvc_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optSchedModeSvc.MouseUp
		'check for the service
        If Not My.Computer.FileSystem.FileExists(pstrAppPath & "\BradaTo_Service.InstallState") And My.Computer.FileSystem.FileExists(pstrAppPath & "\ServiceController.exe") Then
            'ask if we should install and start
            If optSchedModeSvc.Checked = True Then
                Dim lang As clsLanguage
                lang = New clsLanguage
                If MessageBox.Show(lang.MsgStringFrm(Me, "InstallService", "The BradaTo Service is not running." _
                                                & vbCrLf & vbCrLf & "Would you like to start it now?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                                                = System.Windows.Forms.DialogResult.Yes Then
                    ' Runs the controller with INSTSTART and waits for it to exit, with a timeout
                    ' of 30 milliseconds.
                    Dim rtn = Shell(pstrAppPath & "\ServiceController.exe INSTSTART", AppWinStyle.NormalFocus, True, 30)
                End If
                lang = Nothing
            End If
        End If

    End Sub
	
	Private Sub TerminalEmailOptions()
		'clear the email options from CE if not terminal server
		Dim db As clsDatabase
		Dim Misc As clsMiscFunctions
		On Error GoTo badness
		Misc = New clsMiscFunctions
		db = New clsDatabase
		If pboolTS = False Then
			'clear out
            db.ExecuteSQL_CE(db.ReportSDF(), "DELETE FROM tblEmailSettings WHERE WinUser<>N'" & Misc.CurrentUser.Replace("'", "''") & "'")
		End If
' Both an error and the normal path end here, so the helpers are released either way and errors
' are not reported.
badness: 
		db = Nothing
		Misc = Nothing
	End Sub
End Class
