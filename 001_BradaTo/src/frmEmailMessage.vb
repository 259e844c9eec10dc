' Collects the To, Cc, subject and body for an email, checks them, and hands them to clsSendMail
' with the chosen transport: MAPI always, and SMTP as well when SMTP_Settings reports settings.
' Callers set strBcc and strFileAttachment before showing the form. The To and Cc combo boxes fill
' their drop-downs with saved list names. The text present when a drop-down opens is kept in a
' per-box field, so a picked name can be appended to it in brackets. The last-used To, Cc, subject
' and transport are stored with SaveSetting and read back on load or on double-click.
Imports BradaTo_Common

Friend Class frmEmailMessage
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Has no control on the form; whatever the caller assigns is passed unchanged as MailBcc, as
	''' strFileAttachment is passed to AddAttachment.
	''' </summary>
	Public strBcc As String
	Public strFileAttachment As String
	''' <summary>
	''' pstrToTmp and pstrCcTmp hold the box text captured when the drop-down opens. Click_Email_Box
	''' consumes each one and then resets it to empty.
	''' </summary>
	Private pstrToTmp As String
	Private pstrCcTmp As String
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSend.Click
        Dim objLanguage As clsLanguage
        Dim objMisc As clsMiscFunctions
        Dim objMail As clsSendMail
        Dim strTitle As String
        Dim strMsg As String

        objLanguage = New clsLanguage
        strTitle = objLanguage.MsgTitleFrm(Me, "Send", "Missing Info")

        ' Checks run in order and stop at the first empty field, focusing it, so only one message
        ' shows per click.
        If txtTo.Text = "" Then
            strMsg = objLanguage.MsgStringFrm(Me, "SendRecip", "You must include at least 1 email address in the To box.")
            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTo.Focus()
            Exit Sub
        End If

        If txtSubject.Text = "" Then
            strMsg = objLanguage.MsgStringFrm(Me, "SendSubj", "You must include a subject.")
            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtSubject.Focus()
            Exit Sub
        End If

        If txtBody.Text = "" Then
            strMsg = objLanguage.MsgStringFrm(Me, "SendMessage", "You must include some text in the message body.")
            MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtBody.Focus()
            Exit Sub
        End If

        ' There is no Try here, so an exception from SendMail skips both the saved settings below
        ' and the Close.
        Me.Hide()

        objMisc = New clsMiscFunctions
        objMail = New clsSendMail
        With objMail
            .EmailUser = objMisc.CurrentUser
            .MailType = cboMailType.Text
            .MailTo = txtTo.Text
            .MailCc = txtCc.Text
            .MailBcc = strBcc
            .MailSubject = txtSubject.Text
            .MailBody = txtBody.Text
            .AddAttachment = strFileAttachment
            .SendMail()
        End With

        'Save Info.
        Call SaveSetting(pstrAppTitle, "Settings", Me.Name & "_Last_To", txtTo.Text)
        Call SaveSetting(pstrAppTitle, "Settings", Me.Name & "_Last_Cc", txtCc.Text)
        Call SaveSetting(pstrAppTitle, "Settings", Me.Name & "_Last_Subject", txtSubject.Text)

        Me.Close()
    End Sub
    Private Sub cmdTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTo.Click
        ' The To and Cc buttons open the same default frmEmailAddress instance, differing only in
        ' pintMode (0 here, 1 for Cc).
        With frmEmailAddress
            .pintForm = 1
            .pintMode = 0
            .ShowDialog()
        End With
    End Sub
    Private Sub cmdCc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCc.Click
        With frmEmailAddress
            .pintForm = 1
            .pintMode = 1
            .ShowDialog()
        End With
    End Sub
    Private Sub frmEmailMessage_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim objLan As clsLanguage
		Dim objException As clsException
		Try
			objLan = New clsLanguage
			objLan.Load_Language(Me, "")
			
			Icon = My.Resources.BradaTo3_0
			
			Call Get_Form_Settings(Me)
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			
			cboMailType.Items.Add("MAPI")
			' The saved transport is only restored when SMTP is offered; otherwise MAPI is forced,
			' since it is the only item in the list.
			If SMTP_Settings("") = True Then
				cboMailType.Items.Add("SMTP")
				cboMailType.Text = GetSetting(pstrAppTitle, "Settings", Me.Name & "_MailType", "MAPI")
			Else 
				cboMailType.Text = "MAPI"
			End If
		Catch ex As Exception
			objException = New clsException(ex, True, True, Me.ToString)
		End Try
    End Sub
    Private Sub frmEmailMessage_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		Dim objException As clsException
		Try
			' Pins the transport combo 6 pixels from the right edge with its label 3 pixels to its
			' left. For example, a client width of 500 and a combo width of 100 give Left 394. The
			' body fills the rest of the height.
			cboMailType.Left = Me.ClientRectangle.Width - cboMailType.Width - 6
			lbMailType.Left = cboMailType.Left - lbMailType.Width - 3
			txtBody.Width = Me.ClientRectangle.Width - 8
			txtBody.Height = Me.ClientRectangle.Height - txtBody.Top - 6
			txtTo.Width = Me.ClientRectangle.Width - cmdTo.Width - 13
			txtCc.Width = txtTo.Width
			txtSubject.Width = txtTo.Width
		Catch ex As Exception
			objException = New clsException(ex, True, True, Me.ToString)
		End Try
    End Sub
    ''' <summary>
    ''' Runs on every close, including Cancel, so the transport choice is kept even when nothing is
    ''' sent.
    ''' </summary>
    Private Sub frmEmailMessage_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call Save_Form_Settings(Me)
        Call SaveSetting(pstrAppTitle, "Settings", Me.Name & "_MailType", cboMailType.Text)
    End Sub

    Private Sub txtTo_DblClick() Handles txtTo.MouseDoubleClick
        ' Recalls the last sent value only into an empty box, so typed text is never overwritten.
        If txtTo.Text = "" Then txtTo.Text = GetSetting(pstrAppTitle, "Settings", Me.Name & "_Last_To", "")
    End Sub
    Private Sub txtCc_DblClick() Handles txtCc.MouseDoubleClick
        If txtCc.Text = "" Then txtCc.Text = GetSetting(pstrAppTitle, "Settings", Me.Name & "_Last_Cc", "")
    End Sub
    Private Sub txtSubject_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSubject.DoubleClick
        If txtSubject.Text = "" Then txtSubject.Text = GetSetting(pstrAppTitle, "Settings", Me.Name & "_Last_Subject", "")
    End Sub
	
	Private Sub txtTo_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTo.DropDown
		Call Fill_Email_Box(txtTo, pstrToTmp)
	End Sub
	
	Private Sub txtCc_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCc.DropDown
		Call Fill_Email_Box(txtCc, pstrCcTmp)
	End Sub

    Private Sub Fill_Email_Box(ByRef cboCombo As System.Windows.Forms.ComboBox, ByRef strTemp As String)
        Dim objDB As clsDatabase
        Dim objPop As clsPopulateObject
        Dim objException As clsException

        Try

            objDB = New clsDatabase
            If cboCombo.Enabled = True Then

                ' strTemp is ByRef, so this writes directly into pstrToTmp or pstrCcTmp.
                strTemp = cboCombo.Text

                objPop = New clsPopulateObject
                With objPop
                    .ComboBox = cboCombo
                    .FieldName = "ListName"
                    .SQL_Statement = "SELECT ListName FROM tblEmailListMain"
                    .ConnectionCE = objDB.ReportSDF
                    .Populate()
                End With
                ' Restores the typed text after Populate refills the list.
                cboCombo.Text = strTemp

            End If

        Catch ex As Exception
            objException = New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

	Private Sub txtTo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTo.SelectedIndexChanged
		' BeginInvoke defers ClickTo until the selection change has finished updating the box, so
		' the text it writes is not replaced by the selected item.
		BeginInvoke(New SelectEmailList(AddressOf ClickTo))
	End Sub
	
	Private Sub txtCc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCc.SelectedIndexChanged
		BeginInvoke(New SelectEmailList(AddressOf ClickCc))
	End Sub
	
	Private Sub ClickTo()
		Call Click_Email_Box(txtTo, pstrToTmp)
	End Sub
	
	Private Sub ClickCc()
		Call Click_Email_Box(txtCc, pstrCcTmp)
	End Sub

    Private Sub Click_Email_Box(ByRef cboCombo As System.Windows.Forms.ComboBox, ByRef strTemp As String)
        Dim objException As clsException
        Try
            If cboCombo.Enabled = True Then
                ' Picking the last item while the text starts with "[" puts back the captured text
                ' and opens frmEmailList instead of appending.
                If cboCombo.SelectedIndex = cboCombo.Items.Count - 1 And cboCombo.Text.StartsWith("[") Then
                    cboCombo.Text = strTemp
                    frmEmailList.ShowDialog()
                Else
                    If strTemp = "" Then
                        cboCombo.Text = "[" & cboCombo.Text & "]"
                    Else
                        cboCombo.Text = strTemp & ";[" & cboCombo.Text & "]"
                    End If
                End If
                ' Clearing the capture means a second pick without reopening the drop-down
                ' replaces the text with only the new bracketed name.
                strTemp = ""
            End If
        Catch ex As Exception
            objException = New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Parameterless signature matching ClickTo and ClickCc for use with BeginInvoke.
    ''' </summary>
    Private Delegate Sub SelectEmailList()
End Class
