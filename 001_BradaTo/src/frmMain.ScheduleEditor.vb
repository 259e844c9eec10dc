' Runs the main form's schedule editor and report-browsing controls. File pickers fill the path
' boxes. Check boxes and combos call Sched_Frames to lay the editor out again, and the email
' combos refill from tblEmailListMain when they drop down. Editing starts in NewSchedule or
' EditSchedule, which unlock the controls and parameter grid, set strSchedEditMode and stop
' tmrSchedule; it ends in SaveSchedule or the Cancel handler, which lock them, clear the mode and
' restart the timer. Rows under SchedID -1 hold settings of a schedule not yet saved: Save moves
' them to its ID and Cancel deletes them. Last folders, parameter choices and grid sort persist
' through GetSetting/SaveSetting under pstrAppTitle.
Option Strict Off
Option Explicit On

Imports BradaTo_Common
Imports System.Data.SqlServerCe
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Control Events"
    ''' <summary>
    ''' Picks a report file starting in pstrDataPath and stores the chosen path through Sub_Path_Var
    ''' with the "&lt;PATH&gt;" token, the same token later given to Rep_Path_Var when a stored path
    ''' is read back.
    ''' </summary>
    Private Sub cmdSched_ReportFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched_ReportFile.Click
        Try

            Dim strFilePathName As String

            'Set the properties of the CommonDialog control and display the Open dialog box
            With cdlOpenReportOpen
                .InitialDirectory = pstrDataPath
                .Filter = "Report Files (*.rpt)|*.rpt|All Files (*.*)|*.*"
                .Title = "Locate the report file"
                ' Cancel leaves the report file box as it was.
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                'Open new report
                strFilePathName = .FileName
                txtSched_ReportFile.Text = New clsMiscFunctions().Sub_Path_Var(strFilePathName, "", "<PATH>")
            End With

        Catch ex As Exception
            ' The clsException object is created only for its effect, and the handler then returns
            ' without changing the box.
            Dim clsErr As New clsException(ex, True, True, ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Suggests an export file name only when a report file is set: the last export folder, or
    ''' pstrDataPath if CheckDir rejects it, joined by "\" to the name GetFileName returns for the
    ''' report. For example, folder "D:\Out" gives "D:\Out\" followed by that name.
    ''' </summary>
    Private Sub cmdSched_ExportFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched_ExportFile.Click
        Try
            Dim strDir, strFile, strInitialFile As String
            strDir = ""
            strFile = ""
            strInitialFile = ""
            Dim clsMisc As New clsMiscFunctions

            If txtSched_ReportFile.Text <> "" Then
                strDir = GetSetting(pstrAppTitle, "Settings", Me.Name & "_LastExportDir", pstrDataPath)
                If Not clsMisc.CheckDir(strDir, False, False) Then
                    strDir = pstrDataPath
                End If

                strFile = txtSched_ReportFile.Text
                strFile = clsMisc.GetFileName(txtSched_ReportFile.Text, True)
                strInitialFile = strDir & "\" & strFile
                ' The folder is written back before the dialog opens, so a fallback to
                ' pstrDataPath is remembered even if the user then cancels.
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_LastExportDir", clsMisc.GetPath(strInitialFile, True))
            End If
            'Set the properties of the CommonDialog control and display the Save dialog box
            With cdlExportFileSave
                .Filter = "All Files (*.*)|*.*"
                .FileName = strInitialFile
                .Title = "Save File"
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                txtSched_ExportFile.Text = clsMisc.Sub_Path_Var(.FileName, "", "<PATH>")
                ' Stored again from the file actually chosen, so the next export starts in that
                ' folder.
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_LastExportDir", clsMisc.GetPath(.FileName, True))
            End With

        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The check box also has a CheckedChanged handler, so a mouse toggle lays the frames out
    ''' twice.
    ''' </summary>
    Private Sub chkSched_Email_File_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Email_File.MouseUp
        Sched_Frames()
    End Sub

    Private Sub cboSched_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSched_Type.SelectedIndexChanged
        Sched_Frames()
    End Sub

    ''' <summary>
    ''' Puts both the window title and the status bar back to pstrAppTitle, then turns itself off,
    ''' so each enabling of the timer gives exactly one reset.
    ''' </summary>
    Private Sub tmrTitleReset_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrTitleReset.Tick
        Text = pstrAppTitle
        lblStatusBar.Text = pstrAppTitle
        tmrTitleReset.Enabled = False
    End Sub

    Private Sub txtSched_Email_Subject_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSched_Email_Subject.KeyUp

    End Sub

    ''' <summary>
    ''' Clicking into editable email text closes the parameter list and restores the white
    ''' background that the KeyUp handler greys out.
    ''' </summary>
    Private Sub txtSched_Email_Text_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSched_Email_Text.Click
        If txtSched_Email_Text.ReadOnly = False Then
            lstParamValues.Visible = False
            txtSched_Email_Text.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Shows lstParamValues next to the caret when Ctrl alone is released or the character before
    ''' the caret is "&lt;". The list's Left is the box's Left plus 15 plus 6 pixels per character
    ''' on the caret's line. For example, "Dear &lt;" with the caret at 6 gives Left + 15 + 36 =
    ''' Left + 51.
    ''' </summary>
    Private Sub txtSched_Email_Text_KeyUp(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSched_Email_Text.KeyUp
        Try
            ' With the caret at 0 there is no previous character, and Substring would be asked for
            ' index -1.
            If txtSched_Email_Text.SelectionStart > 0 Then
                ' Or evaluates both sides, so the Substring runs even for the Ctrl key; the check
                ' above keeps its index in range.
                If e.KeyData = Keys.ControlKey Or txtSched_Email_Text.Text.Substring(txtSched_Email_Text.SelectionStart - 1, 1) = "<" Then
                    lstParamValues.Top = txtSched_Email_Text.Top
                    lstParamValues.Height = txtSched_Email_Text.Height
                    Dim tmpString As String = txtSched_Email_Text.Text.Substring(0, txtSched_Email_Text.SelectionStart)
                    If tmpString.Contains(vbNewLine) Then
                        ' The cut starts at the last carriage return, so the text keeps its CR LF
                        ' pair, which the "- 2" below removes from the count. For example, "Hi" CR
                        ' LF "Dear <" leaves 8 characters, giving (8 - 2) * 6 = 36.
                        tmpString = tmpString.Substring(tmpString.LastIndexOf(ControlChars.Cr))
                        lstParamValues.Left = txtSched_Email_Text.Left + 15 + ((tmpString.Length - 2) * 6)
                    Else
                        lstParamValues.Left = txtSched_Email_Text.Left + 15 + (tmpString.Length * 6)
                    End If
                    ' When the list would pass the form's right edge, it is right-aligned with the
                    ' text box instead.
                    If lstParamValues.Left + lstParamValues.Width > Me.Width Then
                        lstParamValues.Left = txtSched_Email_Text.Left + txtSched_Email_Text.Width - lstParamValues.Width
                    End If
                    lstParamValues.Visible = True
                    ' Focus moves to the list so a value can be picked with the keyboard, and the
                    ' box is greyed while it waits.
                    lstParamValues.Focus()
                    txtSched_Email_Text.BackColor = SystemColors.Control
                Else
                    lstParamValues.Visible = False
                End If
            Else
                lstParamValues.Visible = False
            End If
        Catch ex As Exception
            ' Any failure in placing the list just hides it.
            lstParamValues.Visible = False
        End Try
    End Sub

    Private Sub txtSched_ExportFile_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_ExportFile.DoubleClick
        ' Only in edit mode and with a path present does a double-click show anything.
        If Not txtSched_ExportFile.ReadOnly And txtSched_ExportFile.Text <> "" Then
            If txtSched_ExportFile.Text.Contains("<") Then
                Dim clsVars As New clsVariables, clsMisc As New clsMiscFunctions, clsLang As New clsLanguage
                ' Shows the resolved export path: variables are replaced first, then Rep_Path_Var
                ' is applied with "<PATH>".
                MessageBox.Show(clsLang.MsgStringFrm(Me, "ExpFilePath", "Export File path:") & vbNewLine & clsMisc.Rep_Path_Var(clsVars.Replace_Variables(txtSched_ExportFile.Text, ""), "", "<PATH>"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub txtSched_LastResult_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_LastResult.DoubleClick
        With frmReportLog
            Dim clsMisc As New clsMiscFunctions

            ' The log form is given the schedule name followed by the report's file name in
            ' parentheses, both trimmed.
            .pstrReportFile = txtSched_SchedName.Text.Trim & " (" & clsMisc.GetFileName(txtSched_ReportFile.Text, False).Trim & ")"

            .ShowDialog()
        End With
    End Sub

    Private Sub txtSched_NextRun_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_NextRun.DoubleClick
        ' Double-clicking the next-run box does exactly what the menu item does.
        mnuSched_ChangeNextRun_Click(mnuSched_ChangeNextRun, New System.EventArgs())
    End Sub

    Private Sub cboSched_SchedUnit_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSched_SchedUnit.SelectedIndexChanged
        Sched_Frames()
        Toggle_Day_Checks(2)
        ' Changing the unit also resets the start date to today, after the day checks are set
        ' through Toggle_Day_Checks(2).
        dtSched_StartDate.Value = Today
    End Sub

    Private Sub cmdSched_To_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched_To.Click
        ' An empty mode means the editor is only viewing, so the address dialog is not offered.
        If strSchedEditMode = "" Then Exit Sub
        With frmEmailAddress
            .pintForm = 0
            ' The three address buttons differ only in pintMode: 0 for To, 1 for Cc and 2 for Bcc.
            .pintMode = 0
            .ShowDialog()
        End With
    End Sub

    Private Sub cmdSched_Cc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched_Cc.Click
        If strSchedEditMode = "" Then Exit Sub
        With frmEmailAddress
            .pintForm = 0
            .pintMode = 1
            .ShowDialog()
        End With
    End Sub

    Private Sub cmdSched_Bcc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched_Bcc.Click
        If strSchedEditMode = "" Then Exit Sub
        With frmEmailAddress
            .pintForm = 0
            .pintMode = 2
            .ShowDialog()
        End With
    End Sub

    Private Sub chksched_Print_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Print.MouseUp
        Sched_Frames()
    End Sub

    Private Sub cmdSched_Advanced_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched_Advanced.Click

        ' Unlike the other dialogs here, which use the default form instance, a new frmServerInfo
        ' is made each time and given only the schedule ID.
        Dim frmTmp As New frmServerInfo

        frmTmp.intSchedID = pintSchedID
        frmTmp.ShowDialog()

    End Sub

    Private Sub chkSaveParameters_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSaveParameters.MouseUp
        ' All three parameter check boxes share one handler, so any click re-checks the
        ' dependencies and stores all three settings.
        Toggle_ParamCheckBoxes()
    End Sub
    Private Sub chkUseLastParameters_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkUseLastParameters.MouseUp
        Toggle_ParamCheckBoxes()
    End Sub
    Private Sub chkPromptParameters_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkPromptParameters.MouseUp
        Toggle_ParamCheckBoxes()
    End Sub

    ''' <summary>
    ''' The use-last and prompt options are usable only while save-parameters is checked; unchecking
    ''' it also clears them. The clearing happens before the settings are written, so the stored
    ''' values never show either option on while save is off. Each state is stored as "1" or "0"
    ''' under the form name.
    ''' </summary>
    Private Sub Toggle_ParamCheckBoxes()
        Try
            'Show diff options
            If chkSaveParameters.CheckState = CheckState.Checked Then
                chkUseLastParameters.Enabled = True
                chkPromptParameters.Enabled = True
            Else
                chkUseLastParameters.CheckState = CheckState.Unchecked
                chkUseLastParameters.Enabled = False
                chkPromptParameters.CheckState = CheckState.Unchecked
                chkPromptParameters.Enabled = False
            End If

            If chkSaveParameters.CheckState = CheckState.Checked Then
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_SaveParameters", "1")
            Else
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_SaveParameters", "0")
            End If

            If chkUseLastParameters.CheckState = CheckState.Checked Then
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_UseLastParameters", "1")
            Else
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_UseLastParameters", "0")
            End If

            If chkPromptParameters.CheckState = CheckState.Checked Then
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_PromptParameters", "1")
            Else
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_PromptParameters", "0")
            End If

        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub cboSched_ExportFormat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSched_ExportFormat.SelectedIndexChanged
        Sched_Frames()
        ' The export options button is switched on only while the format combo itself is enabled.
        If cboSched_ExportFormat.Enabled = True Then Toggle_Export_Options_Button(True)
    End Sub

    Private Sub chkSched_HTML_Email_Body_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_HTML_Email_Body.MouseUp
        Sched_Frames()
    End Sub

    Private Sub cmdSched_ExportOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched_ExportOptions.Click
        With frmExportOptions
            ' The default frmExportOptions instance gets the schedule ID and the format index;
            ' SaveSchedule later reads its collections from that same instance.
            .pintSchedID = pintSchedID
            .pintReportType = cboSched_ExportFormat.SelectedIndex
            .ShowDialog()
        End With
    End Sub

    Private Sub cmdSched_SelectPrinter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched_SelectPrinter.Click
        ' The current printer is preselected only when one has been chosen.
        If pstrPrinter <> "" Then frmSelectPrinter.pstrPrinter = pstrPrinter
        frmSelectPrinter.ShowDialog()
    End Sub

    ''' <summary>
    ''' Copies the registry mail settings into tblEmailSettings as a row for the current Windows
    ''' user. This runs only when a From address exists and the DB_Import flag is 0. The row is
    ''' added only if that user has none, and only then is DB_Import set to 1. Whenever the outer
    ''' condition holds, schedules owned by "SYSTEM" or by nobody are assigned to the current user.
    ''' </summary>
    Private Sub CopyEmailSettings()
        Try
            Dim clsMisc As New clsMiscFunctions
            ' And evaluates both sides, so the DB_Import value is converted with CDbl even when no
            ' From address is set.
            If GetSetting(pstrAppTitle, "MailSettings", "From_Email", "") <> "" And CDbl(GetSetting(pstrAppTitle, "MailSettings", "DB_Import", "0")) = 0 Then
                Dim objDB As New clsDatabase
                ' Single quotes in the user name are doubled so the name fits inside the N'...'
                ' literal.
                Dim objDA As New SqlCeDataAdapter("SELECT * FROM tblEmailSettings WHERE WinUser=N'" & clsMisc.CurrentUser.Replace("'", "''") & "'", objDB.ReportSDF)
                Dim objDT As New DataTable
                objDA.Fill(objDT)
                ' The command builder supplies the INSERT that objDA.Update uses for the new row.
                Dim objCB As New SqlCeCommandBuilder(objDA)
                If objDT.Rows.Count = 0 Then
                    Dim objNewRow As DataRow

                    objNewRow = objDT.NewRow
                    objNewRow.Item("WinUser") = clsMisc.CurrentUser
                    objNewRow.Item("FromName") = GetSetting(pstrAppTitle, "MailSettings", "From_Name", "")
                    objNewRow.Item("FromEmail") = GetSetting(pstrAppTitle, "MailSettings", "From_Email", "")
                    objNewRow.Item("ServerName") = GetSetting(pstrAppTitle, "MailSettings", "SMTP_Server", "")
                    ' The port and time-out defaults, 25 and 30, are stored from their string
                    ' forms.
                    objNewRow.Item("ServerPort") = GetSetting(pstrAppTitle, "MailSettings", "SMTP_Port", "25")
                    objNewRow.Item("ServerTimeOut") = GetSetting(pstrAppTitle, "MailSettings", "SMTP_TimeOut", "30")
                    objNewRow.Item("AuthOn") = GetSetting(pstrAppTitle, "MailSettings", "Authentication", "0")
                    objNewRow.Item("AuthType") = GetSetting(pstrAppTitle, "MailSettings", "AuthType", "None")
                    objNewRow.Item("AuthUserName") = GetSetting(pstrAppTitle, "MailSettings", "UserName", "")
                    objNewRow.Item("AuthPassword") = GetSetting(pstrAppTitle, "MailSettings", "Password", "")
                    objDT.Rows.Add(objNewRow)
                    objDA.Update(objDT)

                    SaveSetting(pstrAppTitle, "MailSettings", "DB_Import", "1")
                End If
                objDB.ExecuteSQL_CE(objDB.ReportSDF, "UPDATE tblSchedule SET UserName=N'" & clsMisc.CurrentUser.Replace("'", "''") & "' WHERE UserName=N'SYSTEM' OR UserName IS NULL")
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub txtSched_Email_To_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_Email_To.DropDown
        ' Each drop-down rebuilds the list, so lists added in frmEmailList show up the next time
        ' it opens.
        Fill_Email_Box(txtSched_Email_To)
    End Sub

    Private Sub txtSched_Email_Cc_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_Email_Cc.DropDown
        Fill_Email_Box(txtSched_Email_Cc)
    End Sub

    Private Sub txtSched_Email_Bcc_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_Email_Bcc.DropDown
        Fill_Email_Box(txtSched_Email_Bcc)
    End Sub

    ''' <summary>
    ''' Refills the combo with the email list names. The typed text is saved before Populate and
    ''' restored afterwards. It is also copied to pstrEmailAddressTmp, so that Click_Email_Box can
    ''' append a picked list to the addresses already there. AddNew is set because Click_Email_Box
    ''' treats a last item starting with "[" as the entry that opens frmEmailList.
    ''' </summary>
    Private Sub Fill_Email_Box(ByRef cboCombo As System.Windows.Forms.ComboBox)
        If cboCombo.Enabled Then
            Dim tmpText As String = cboCombo.Text
            Dim objDB As New clsDatabase
            Dim objPopulate As New clsPopulateObject
            With objPopulate
                .ComboBox = cboCombo
                .FieldName = "ListName"
                .SQL_Statement = "SELECT ListName FROM tblEmailListMain ORDER BY ListName"
                .ConnectionCE = objDB.ReportSDF
                .AddNew = True
                .Populate()
            End With
            objPopulate = Nothing
            cboCombo.Text = tmpText
            pstrEmailAddressTmp = cboCombo.Text
        End If
    End Sub

    Private Sub txtSched_Email_To_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_Email_To.SelectedIndexChanged
        ' BeginInvoke delays the handling until the combo has finished its own selection
        ' processing, so the Text set in Click_Email_Box is what remains.
        Me.BeginInvoke(New SelectEmailList(AddressOf ClickTo))
    End Sub

    Private Sub txtSched_Email_Cc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_Email_Cc.SelectedIndexChanged
        Me.BeginInvoke(New SelectEmailList(AddressOf ClickCc))
    End Sub

    Private Sub txtSched_Email_Bcc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSched_Email_Bcc.SelectedIndexChanged
        Me.BeginInvoke(New SelectEmailList(AddressOf ClickBcc))
    End Sub

    Private Sub ClickTo()
        Click_Email_Box(txtSched_Email_To)
    End Sub

    Private Sub ClickCc()
        Click_Email_Box(txtSched_Email_Cc)
    End Sub

    Private Sub ClickBcc()
        Click_Email_Box(txtSched_Email_Bcc)
    End Sub

    Private Sub Click_Email_Box(ByRef cboCombo As System.Windows.Forms.ComboBox)
        Try
            If cboCombo.Enabled Then
                ' And evaluates both conditions, so the text is checked even when the last item is
                ' not the one selected.
                If cboCombo.SelectedIndex = cboCombo.Items.Count - 1 And cboCombo.Text.StartsWith("[") Then
                    cboCombo.Text = pstrEmailAddressTmp
                    frmEmailList.ShowDialog()
                Else
                    If pstrEmailAddressTmp = "" Then
                        cboCombo.Text = "[" & cboCombo.Text & "]"
                    Else
                        cboCombo.Text = pstrEmailAddressTmp & ";[" & cboCombo.Text & "]"
                    End If
                End If
            End If
            ' Cleared after every pick, so a later pick without a new drop-down wraps only the new
            ' name.
            pstrEmailAddressTmp = ""
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub cboSched_EmailAccount_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSched_EmailAccount.DropDown
        Try
            ' Lists the Windows users that have mail settings, keeping whatever text was already
            ' in the box.
            If cboSched_EmailAccount.Enabled Then
                Dim tmpText As String = cboSched_EmailAccount.Text
                Dim objDB As New clsDatabase
                Dim objPopulate As New clsPopulateObject
                With objPopulate
                    .ComboBox = cboSched_EmailAccount
                    .FieldName = "WinUser"
                    .SQL_Statement = "SELECT WinUser FROM tblEmailSettings"
                    .ConnectionCE = objDB.ReportSDF
                    .Populate()
                End With
                objPopulate = Nothing
                cboSched_EmailAccount.Text = tmpText
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub trReportList_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trReportList.AfterSelect
        Dim objReportTree As New clsReportTree
        ' The run button is enabled only when clsReportTree gives a non-empty ReportName.
        If objReportTree.ReportName <> "" Then
            tsbRunSelectedReport.Enabled = True
        Else
            tsbRunSelectedReport.Enabled = False
        End If
    End Sub

    Private Sub notScheduler_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notScheduler.MouseDoubleClick
        RestoreFromTray()
    End Sub

    Private Sub tsbOpenReportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbOpenReportFile.Click
        OpenReportFile()
    End Sub

    ''' <summary>
    ''' Opens a report chosen by the user. The dialog starts in the last folder used, or in "Example
    ''' Reports" under the application path. Only a non-empty name is passed to Set_Report_Options,
    ''' and the folder is remembered for next time.
    ''' </summary>
    Private Sub OpenReportFile()
        Try

            Dim strFilePathName As String

            'Set the properties of the CommonDialog control and display the Open dialog box
            With cdlOpenReportOpen
                .InitialDirectory = GetSetting(pstrAppTitle, "Settings", Me.Name & "_FileOpenDir", pstrAppPath & "\Example Reports")
                .Filter = "Report Files (*.rpt)|*.rpt|All Files (*.*)|*.*"
                .Title = "Locate the report file"
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                'Open new report
                strFilePathName = .FileName
                If strFilePathName <> "" Then Set_Report_Options(strFilePathName)
                'Save the open directory
                Dim clsMisc As New clsMiscFunctions

                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_FileOpenDir", clsMisc.GetPath(strFilePathName, False))
            End With
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub tsbRunSelectedReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRunSelectedReport.Click
        ' The visible view decides the source: the tree node when the tree is shown, otherwise the
        ' selected recent-report row.
        If trReportList.Visible = True Then
            'Run the selected report from internal report tree
            RunReportTree()
        Else
            'Run the report from the report file
            RunReportGrid()
        End If
    End Sub

    Private Sub tsbSched_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSched_New.Click
        NewSchedule()
    End Sub

    ''' <summary>
    ''' Starts a new schedule. Controls are locked and the grid unlocked first, then the mode
    ''' becomes "New" and the printer choice is reset. tmrSchedule stays off until Save or Cancel
    ''' turns it on again. Finally ClearSchedule empties the editor before Fill_Param_Grid refills
    ''' the parameters.
    ''' </summary>
    Private Sub NewSchedule()
        Try
            Toggle_Sched_Items(False)
            With grdReportParams
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                .ReadOnly = False
                lstSchedReports_SelectedIndexChanged(lstSchedReports, New System.EventArgs())
                .Enabled = True
            End With
            strSchedEditMode = "New"
            pstrPrinter = ""
            pboolPrinterSet = False
            tmrSchedule.Enabled = False
            ClearSchedule()
            Fill_Param_Grid()
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub tsbSched_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSched_Cancel.Click
        Try
            ' The stored schedule is shown again before the controls are locked, discarding
            ' anything typed.
            ViewSchedule()
            Sched_Frames()

            Toggle_Sched_Items(True)
            With grdReportParams
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .ReadOnly = True
            End With

            ' After a New or Copy the list is refilled using the name box; after an Edit the
            ' selection is still the edited schedule.
            If strSchedEditMode <> "Edit" Then Fill_Sched_List(txtSched_SchedName.Text)

            strSchedEditMode = ""
            tmrSchedule.Enabled = True

            Dim objDB As New clsDatabase
            ' Clears what an unsaved schedule may have left: rows with no name, and every row
            ' still under SchedID -1.
            objDB.ExecuteSQL_CE(objDB.ReportSDF, "DELETE FROM tblSchedule WHERE SchedName IS NULL")
            objDB.ExecuteSQL_CE(objDB.ReportSDF, "DELETE FROM tblServerInfo WHERE SchedID=-1")
            objDB.ExecuteSQL_CE(objDB.ReportSDF, "DELETE FROM tblScheduleExportOptions WHERE SchedID=-1")
            objDB.ExecuteSQL_CE(objDB.ReportSDF, "DELETE FROM tblReportParameters WHERE SchedID=-1")

            Sched_Frames()
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub EditSchedule()
        Try
            Toggle_Sched_Items(False)
            With grdReportParams
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                .ReadOnly = False
                .Enabled = True
            End With
            ' Edit mode keeps the schedule on screen, its printer included; Save or Cancel leave it.
            strSchedEditMode = "Edit"
            tmrSchedule.Enabled = False
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the report of the selected recent-report row, as RunReportTree does for a tree node.
    ''' </summary>
    Private Sub RunReportGrid()
        Try
            If grdRecent.SelectedRows.Count > 0 Then
                Dim clsMisc As New clsMiscFunctions
                ' Column 1 holds the stored report path, which is given the same "<PATH>" token
                ' the pickers use when storing paths. Any error, such as an empty cell, is dropped
                ' silently.
                Set_Report_Options(clsMisc.Rep_Path_Var(grdRecent.SelectedRows(0).Cells(1).Value.ToString, "", "<PATH>"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsbSched_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSched_Edit.Click
        EditSchedule()
    End Sub

    Private Sub tsbSched_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSched_Save.Click
        SaveSchedule()
    End Sub

    ''' <summary>
    ''' Writes the editor to tblSchedule, the columns ViewSchedule reads, from the same controls: a
    ''' new row in New and Copy mode, the row of pintSchedID in Edit mode. The parameter grid is
    ''' written through its adapter, and the rows left under SchedID -1 by CopySchedule and the
    ''' editor's dialogs move to the saved ID. Then edit mode ends as with Cancel.
    ''' </summary>
    Private Sub SaveSchedule()
        Try
            ' With the Options check on, a schedule saved switched off is offered to be switched on.
            If Not chkSched_Enabled.Checked And GetSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabledCheck", "1") = "1" Then
                Dim lang As New clsLanguage
                If MessageBox.Show(lang.MsgStringFrm(Me, "SchedEnabledPmt", "This schedule is not enabled, so it will not run." & vbNewLine & vbNewLine & "Do you want to enable it?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then chkSched_Enabled.Checked = True
            End If
            Dim objDB As New clsDatabase
            Dim objSched As New clsReportScheduler
            ' The old ID is kept because pintSchedID is replaced after the update, and -1 here
            ' marks a schedule that was never saved.
            Dim intOldID As Integer = pintSchedID
            Dim daSched As New SqlCeDataAdapter("SELECT * FROM tblSchedule WHERE ID=@ID", objDB.ReportSDF)
            daSched.SelectCommand.Parameters.AddWithValue("@ID", pintSchedID)
            Dim dtSched As New DataTable
            daSched.Fill(dtSched)
            Dim cbSched As New SqlCeCommandBuilder(daSched)
            ' No row for the ID means a new schedule, so a fresh row is filled in and added;
            ' otherwise the existing row is overwritten.
            Dim boolNew As Boolean = (dtSched.Rows.Count = 0)
            Dim dr As DataRow = If(boolNew, dtSched.NewRow, dtSched.Rows(0))

            dr("DB_UserName") = txtSchedUserName.Text
            dr("DB_Password") = txtSchedPassword.Text
            dr("Enabled") = chkSched_Enabled.Checked
            dr("SchedName") = txtSched_SchedName.Text
            dr("SchedTypeID") = cboSched_Type.SelectedIndex
            dr("ReportFile") = txtSched_ReportFile.Text
            dr("SchedUnitID") = cboSched_SchedUnit.SelectedIndex
            ' CInt fails on non-numeric text here and below; the handler catches it before Update
            ' runs, so nothing is written.
            dr("SchedIncrement") = CInt(txtSched_SchedIncrement.Text)
            dr("StartDate") = dtSched_StartDate.Value
            dr("StartTime") = dtSched_StartTime.Value
            dr("MinPastHr") = CInt(txtSched_SchedMinPastHr.Text)
            dr("Day_Sun") = chkSched_Sun.Checked
            dr("Day_Mon") = chkSched_Mon.Checked
            dr("Day_Tue") = chkSched_Tue.Checked
            dr("Day_Wed") = chkSched_Wed.Checked
            dr("Day_Thu") = chkSched_Thu.Checked
            dr("Day_Fri") = chkSched_Fri.Checked
            dr("Day_Sat") = chkSched_Sat.Checked
            dr("ExportFormatID") = cboSched_ExportFormat.SelectedIndex
            dr("ExportFile") = txtSched_ExportFile.Text
            dr("Email_File") = chkSched_Email_File.Checked
            dr("OverwriteFile") = chkSched_Overwrite.Checked
            dr("EncryptFile") = chkSched_EncryptFile.Checked
            dr("ExportFileDelete") = chkSched_DeleteExportedFile.Checked
            dr("DontSendBlank") = chkSched_DontEmailEmpty.Checked
            dr("Print") = chkSched_Print.Checked
            dr("PrintCopies") = CInt(txtSched_PrintCopies.Text)
            dr("Printer") = pstrPrinter
            ' The email type and account are stored as combo text, while the other combos store
            ' their SelectedIndex.
            dr("Email_Type") = cboSched_EmailType.Text
            dr("UserName") = cboSched_EmailAccount.Text
            dr("Email_To") = txtSched_Email_To.Text
            dr("Email_Cc") = txtSched_Email_Cc.Text
            dr("Email_Bcc") = txtSched_Email_Bcc.Text
            dr("Email_Subject") = txtSched_Email_Subject.Text
            dr("AttachFile") = chkSched_Attach.Checked
            dr("Email_Text") = txtSched_Email_Text.Text
            dr("HTML_EmbedEmail") = chkSched_HTML_Email_Body.Checked
            ' The next run time is computed with "AUTO" from the same start, unit, increment,
            ' minute and day values that are saved in this row.
            dr("NextRun") = objSched.Next_Run_Time("AUTO", dtSched_StartTime.Value, cboSched_SchedUnit.SelectedIndex, CInt(txtSched_SchedIncrement.Text), dtSched_StartDate.Value, CInt(txtSched_SchedMinPastHr.Text), _
                                                   chkSched_Sun.Checked, chkSched_Mon.Checked, chkSched_Tue.Checked, chkSched_Wed.Checked, chkSched_Thu.Checked, chkSched_Fri.Checked, chkSched_Sat.Checked)
            If boolNew Then dtSched.Rows.Add(dr)
            ' The command builder generates the INSERT or UPDATE from the SELECT above.
            daSched.Update(dtSched)
            ' A new row comes back without its ID; it is the highest one.
            If IsDBNull(dr("ID")) Then
                pintSchedID = New clsRecordSet().GetMaxRecordCE(objDB.ReportSDF, "tblSchedule", "ID")
            Else
                pintSchedID = CInt(dr("ID"))
            End If

            ' Pending grid edits are committed first, so a value still being typed is saved too.
            grdReportParams.EndEdit()
            BindingContext(dtReportParams).EndCurrentEdit()
            adReportParams.Update(dtReportParams)

            ' One connection serves all the ID moves and inserts, and it is disposed when the
            ' block ends.
            Using cn As SqlCeConnection = objDB.ReportSDF
                cn.Open()
                ' Rows written under -1 while the schedule was unsaved now belong to the saved ID;
                ' the table names come only from this fixed list.
                For Each strTable As String In New String() {"tblReportParameters", "tblServerInfo", "tblScheduleExportOptions"}
                    Dim cmd As New SqlCeCommand("UPDATE " & strTable & " SET SchedID=@ID WHERE SchedID=-1", cn)
                    cmd.Parameters.AddWithValue("@ID", pintSchedID)
                    cmd.ExecuteNonQuery()
                Next

                ' For a schedule not saved yet, frmExportOptions keeps its choices in its collections.
                If intOldID = -1 Then
                    With frmExportOptions
                        ' The collections are 1-based, with keys and values at the same positions.
                        For intItem As Integer = 1 To .pcolExportKey.Count
                            Dim cmd As New SqlCeCommand("INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue) VALUES (@ID,@Type,@Value)", cn)
                            cmd.Parameters.AddWithValue("@ID", pintSchedID)
                            cmd.Parameters.AddWithValue("@Type", CInt(.pcolExportKey.Item(intItem)))
                            cmd.Parameters.AddWithValue("@Value", .pcolExportValue.Item(intItem).ToString)
                            cmd.ExecuteNonQuery()
                        Next
                        ' Emptied so the next unsaved schedule does not inherit these options.
                        .pcolExportKey.Clear()
                        .pcolExportValue.Clear()
                    End With
                End If
            End Using

            ' Leaves edit mode exactly as Cancel does: controls locked, grid read-only, mode
            ' cleared and timer restarted.
            Toggle_Sched_Items(True)
            With grdReportParams
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .ReadOnly = True
            End With
            strSchedEditMode = ""
            tmrSchedule.Enabled = True

            ' Refilling the list selects the saved schedule, which shows it again from the table.
            Fill_Sched_List(txtSched_SchedName.Text)
            Sched_Frames()
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub chkSched_Email_File_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSched_Email_File.CheckedChanged
        Sched_Frames()
    End Sub

    ''' <summary>
    ''' Puts the placeholder text back into the search box.
    ''' </summary>
    Private Sub ResetSearchText()
        cboReportSearch.Text = pstrSearchText
    End Sub

    Private Sub cboReportSearch_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReportSearch.Enter
        ' The placeholder goes, so typing starts in an empty box.
        If cboReportSearch.Text = pstrSearchText Then cboReportSearch.Text = ""
    End Sub

    Private Sub cboReportSearch_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReportSearch.Leave
        ' An emptied box shows the placeholder again when focus leaves.
        If cboReportSearch.Text = "" Then ResetSearchText()
    End Sub

    Private Sub cboReportSearch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboReportSearch.KeyUp
        ' Enter searches the text typed so far.
        If e.KeyCode = Keys.Enter Then SearchReports(cboReportSearch.Text)
    End Sub

    Private Sub cboReportSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReportSearch.SelectedIndexChanged
        ' SelectedIndex is -1 while text is only typed, so only a real pick from the list
        ' searches.
        If cboReportSearch.SelectedIndex >= 0 Then SearchReports(cboReportSearch.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' Opens frmSearch on the text; each text searched for is kept in the box's list to pick again,
    ''' and the box shows its placeholder again afterwards.
    ''' </summary>
    Private Sub SearchReports(ByVal strText As String)
        ' Blank text and the placeholder itself are never searched.
        If strText.Trim = "" Or strText = pstrSearchText Then Exit Sub
        ' Each text is added once; repeating a search does not duplicate it.
        If Not cboReportSearch.Items.Contains(strText) Then cboReportSearch.Items.Add(strText)
        frmSearch.pstrSearchText = strText
        frmSearch.ShowDialog()
        ResetSearchText()
    End Sub

    Private Sub grdRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdRecent.Click
        ' As with a report node in the tree, a picked row can be run from the toolbar.
        tsbRunSelectedReport.Enabled = (grdRecent.SelectedRows.Count > 0)
    End Sub

    Private Sub grdRecent_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdRecent.Sorted
        ' Fill_Grid and Fill_Tree read the sort back from these two settings.
        SaveSetting(pstrAppTitle, "Settings", Me.Name & "_Recent_SortFieldInd", grdRecent.SortedColumn.Index.ToString)
        ' "1" is stored for descending and "0" for every other order.
        If grdRecent.SortOrder = SortOrder.Descending Then
            SaveSetting(pstrAppTitle, "Settings", Me.Name & "_Recent_SortDirInd", "1")
        Else
            SaveSetting(pstrAppTitle, "Settings", Me.Name & "_Recent_SortDirInd", "0")
        End If
    End Sub

    ''' <summary>
    ''' The report items act on the selected report, and the favourite items on a tree node, so
    ''' they are offered only when they apply.
    ''' </summary>
    Private Sub mnuPop_RecGrid_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPop_RecGrid.Opened
        Dim boolReport As Boolean
        Dim boolFavorite As Boolean
        ' In tree view, clsReportTree supplies the selection, and select type "FCR" marks a
        ' favourite. In grid view boolFavorite stays False, so both favourite items are hidden.
        If trReportList.Visible Then
            Dim objTree As New clsReportTree
            boolReport = (objTree.ReportName <> "")
            boolFavorite = (objTree.SelectType = "FCR")
        Else
            boolReport = (grdRecent.SelectedRows.Count > 0)
        End If
        mnuRecGrid_Run.Enabled = boolReport
        mnuRecGrid_Delete.Enabled = boolReport
        mnuRecGrid_Parameters_ClearThis.Enabled = boolReport
        ' Add is offered only for a report that is not already a favourite; Remove only for a
        ' favourite.
        mnuRecGrid_AddFavorite.Visible = trReportList.Visible And boolReport And Not boolFavorite
        mnuRecGrid_RemFavorite.Visible = trReportList.Visible And boolFavorite
    End Sub

#End Region

End Class
