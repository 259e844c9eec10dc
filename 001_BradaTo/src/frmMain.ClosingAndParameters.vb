' Handles the main form's shutdown, layout and report-running paths. When the user closes the
' form, FormClosing decides whether to cancel the close and hide to the system tray, based on
' settings and on whether any schedules exist. When the form really closes, FormClosed saves the
' form options and the expanded tree nodes. It also compacts the report database about every
' thirty days. Report_File_List syncs the report table with report files on disk. ResizeForm lays
' out both tabs from the current client size. Set_Report_Options turns the report-tab choices into
' one clsReport run.
Imports System.Data
Imports System.Data.SqlServerCe
Imports BradaTo_Common

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Private Sub SaveTreeSettings()
		' Writing a value first makes sure the TreeView section exists when it is deleted. Only
		' the entries that SaveNode writes for the currently expanded nodes are left.
		Try
			If trReportList.Visible Then
				SaveSetting(pstrAppTitle, "TreeView", "Default", "1")
				DeleteSetting(pstrAppTitle, "TreeView")
				For Each nodTreeNode As TreeNode In trReportList.Nodes
					SaveNode(nodTreeNode)
				Next
			End If
		Catch ex As Exception
			Dim objExcept As New clsException(ex, True, True, Me.ToString)
		End Try
	End Sub

	''' <summary>
	''' Records a node only when its name starts with FAV, REC or DIR and it is expanded. It
	''' recurses only into the children of expanded nodes, so a collapsed branch hides every node
	''' below it.
	''' </summary>
	Private Sub SaveNode(ByRef nodTreeNode As TreeNode)
		If nodTreeNode.Name.StartsWith("FAV") Or nodTreeNode.Name.StartsWith("REC") Or nodTreeNode.Name.StartsWith("DIR") Then
			If nodTreeNode.IsExpanded = True Then
				SaveSetting(pstrAppTitle, "TreeView", nodTreeNode.Name, "True")
				For Each nodSubNode As TreeNode In nodTreeNode.Nodes
					SaveNode(nodSubNode)
				Next
			End If
		End If
	End Sub

	''' <summary>
	''' Brings tblRecentReports in line with the report files found in the configured folders. Every
	''' row is first marked not found, and matching files mark their rows found or insert new ones.
	''' At the end, rows that are neither found nor held are deleted. With no folder setting the
	''' table is left alone and the grid caption shows recent reports instead.
	''' </summary>
	Public Sub Report_File_List()
		Dim objMiscFunctions As clsMiscFunctions
		Dim strExtension As String
		Dim strFolders As String
		Dim objDatabase As clsDatabase
		Dim intCount As Integer
		Dim blnTrimExt As Boolean = True
		Try
			objDatabase = New clsDatabase
			objMiscFunctions = New clsMiscFunctions
			strFolders = GetSetting(pstrAppTitle, "Settings", Me.Name & "_ReportListFolder", "")
			strExtension = GetSetting(pstrAppTitle, "Settings", Me.Name & "_ReportListExtension", "rpt")
			' The stored text, "True" by default, is converted to Boolean. It decides whether
			' GetFileName drops the extension from the report name shown for new rows.
			blnTrimExt = GetSetting(pstrAppTitle, "Settings", Me.Name & "_ReportListTrimExt", "True")
			If strFolders = "" Then
				grdRecent.Text = "Recent Reports"
			Else
				' Marking every row first lets the DELETE after the loop remove only entries whose
				' file was not seen in any folder.
				objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "UPDATE tblRecentReports SET FileFound=0")
				' The setting holds a comma-separated folder list. For example, a value with two
				' folders runs this loop twice, and each item replaces strFolders as the current
				' folder path.
				For Each strFolder As String In Split(strFolders, ",")
					strFolders = objMiscFunctions.Rep_Path_Var(strFolder, "", "<PATH>").Trim
					' A trailing backslash is added when missing, so each folder path ends with
					' one before its files are listed.
					If strFolders.Substring(strFolders.Length - 1) <> "\" Then
						strFolders &= "\"
					End If
					If My.Computer.FileSystem.DirectoryExists(strFolders) Then
						For Each strFile As String In My.Computer.FileSystem.GetFiles(strFolders, FileIO.SearchOption.SearchTopLevelOnly, "*." & strExtension)
							' The lookup ignores hidden rows. A file is matched only against a
							' visible entry with the same full path.
							Dim adpAdapter As New SqlCeDataAdapter("SELECT * FROM tblRecentReports WHERE FullPath=@FullPath AND Hide=0 ORDER BY ReportName", objDatabase.ReportSDF)
							Dim udtDataTable As New DataTable
							Dim udtCommandBuilder As SqlCeCommandBuilder
							Dim udtDataRow As DataRow
							adpAdapter.SelectCommand.Parameters.AddWithValue("@FullPath", strFile)
							adpAdapter.Fill(udtDataTable)
							' The command builder derives the insert and update commands that
							' Update below needs from the adapter's SELECT. It must be created
							' before Update is called.
							udtCommandBuilder = New SqlCeCommandBuilder(adpAdapter)
							' No visible row for this file means it is new. A row is added with
							' its display name, path and current user, already flagged as found.
							If udtDataTable.Rows.Count = 0 Then
								udtDataRow = udtDataTable.NewRow()
								udtDataRow("ReportName") = objMiscFunctions.GetFileName(strFile, blnTrimExt)
								udtDataRow("FullPath") = strFile
								udtDataRow("LastUser") = objMiscFunctions.CurrentUser
								udtDataRow("FileFound") = True
								udtDataTable.Rows.Add(udtDataRow)
							Else
								For Each udtDataRow In udtDataTable.Rows
									udtDataRow("FileFound") = True
								Next
							End If
							adpAdapter.Update(udtDataTable)
						Next
					End If
					intCount += 1
				Next
				' Held rows survive even when their file is missing. Only unheld rows that no
				' folder pass marked found are removed.
				objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "DELETE FROM tblRecentReports WHERE FileFound=0 AND FileHold=0")
				grdRecent.Text = "Report list"
			End If
		Catch ex As Exception
			Dim objExcept As New clsException(ex, True, True, Me.ToString)
		End Try
	End Sub

	Private Sub frmMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		ResizeForm()
	End Sub

	''' <summary>
	''' Recomputes control bounds from the current client area, and does nothing while minimized.
	''' The report-tab block runs only when intLastTab is 1. The scheduler-tab layout is always
	''' recalculated. Any layout error goes to clsException.
	''' </summary>
	Public Sub ResizeForm()
		Try
			Dim intWidth As Integer
			Dim intArray(3) As Integer
			If Me.WindowState <> FormWindowState.Minimized Then
				With tabMain
					.Top = mnuMain.Height + tsQuickLaunch.Height
					.Left = 0
					' The tab control sits under the menu and quick-launch strip. It is made two
					' pixels larger than the client area, and it loses the status bar height when
					' the status bar is shown.
					.Height = Me.ClientRectangle.Height - mnuMain.Height - tsQuickLaunch.Height + 2
					.Width = Me.ClientRectangle.Width + 2
					If mnuView_StatusBar.Checked = True Then
						.Height -= stsStatusStrip.Height
					End If
				End With
				If intLastTab = 1 Then
					'report tab' resize
					Dim intMaxWidth As Integer = 0
					' Finds the widest right edge among the output option controls, but never less
					' than the export combo width plus 12. For example, a furthest edge of 180
					' with a 150-wide combo gives 180, so all three frames become 185 wide.
					intMaxWidth = optPreview.Left + optPreview.Width
					If optQuickPrint.Left + optQuickPrint.Width > intMaxWidth Then intMaxWidth = optQuickPrint.Left + optQuickPrint.Width
					If optExport.Left + optExport.Width > intMaxWidth Then intMaxWidth = optExport.Left + optExport.Width
					If chkAlwaysPromptLogon.Left + chkAlwaysPromptLogon.Width > intMaxWidth Then intMaxWidth = chkAlwaysPromptLogon.Left + chkAlwaysPromptLogon.Width
					If chkDiscardData.Left + chkDiscardData.Width > intMaxWidth Then intMaxWidth = chkDiscardData.Left + chkDiscardData.Width
					If chkSaveParameters.Left + chkSaveParameters.Width > intMaxWidth Then intMaxWidth = chkSaveParameters.Left + chkSaveParameters.Width
					If chkUseLastParameters.Left + chkUseLastParameters.Width > intMaxWidth Then intMaxWidth = chkUseLastParameters.Left + chkUseLastParameters.Width
					If chkPromptParameters.Left + chkPromptParameters.Width > intMaxWidth Then intMaxWidth = chkPromptParameters.Left + chkPromptParameters.Width
					If chkDefaultEmailProgram.Left + chkDefaultEmailProgram.Width > intMaxWidth Then intMaxWidth = chkDefaultEmailProgram.Left + chkDefaultEmailProgram.Width
					If intMaxWidth < cboExportFormat.Width + 12 Then intMaxWidth = cboExportFormat.Width + 12
					fraOutputOpt.Width = intMaxWidth + 5
					fraExport.Width = fraOutputOpt.Width
					fraPrint.Width = fraOutputOpt.Width
					grdRecent.Left = fraOutputOpt.Left + fraOutputOpt.Width + 10
					grdRecent.Height = tabMain.ClientRectangle.Height - 55
					grdRecent.Width = Me.ClientRectangle.Width - grdRecent.Left - 18
					' Column 1 takes whatever width columns 0 and 2 leave, so the grid needs at
					' least three columns.
					grdRecent.Columns(1).Width = grdRecent.Width - grdRecent.Columns(0).Width - grdRecent.Columns(2).Width - 3
					' The tree view gets exactly the grid's bounds, so the two occupy the same
					' place on the tab.
					trReportList.Top = grdRecent.Top
					trReportList.Left = grdRecent.Left
					trReportList.Height = grdRecent.Height
					trReportList.Width = grdRecent.Width
				End If
				' The left column of the scheduler tab is a quarter of the tab width, with a
				' minimum of 240. For example, a width of 1000 gives 250, while 800 gives 200 and
				' is raised to 240. The division result is converted back to Integer on
				' assignment.
				intWidth = tabMain.ClientRectangle.Width / 4
				If intWidth < 240 Then intWidth = 240
				lstSchedReports.Width = intWidth
				fraSchedLogonInfo.Width = lstSchedReports.Width
				grdReportParams.Width = lstSchedReports.Width
				fraSched_Main.Left = lstSchedReports.Left + lstSchedReports.Width + 10
				fraSched_RunTimes.Left = fraSched_Main.Left
				fraSched_Export.Left = fraSched_RunTimes.Left + fraSched_RunTimes.Width + 10
				fraSched_Email.Left = fraSched_Main.Left
				txtSchedUserName.Width = fraSchedLogonInfo.Width - 115
				txtSchedPassword.Width = txtSchedUserName.Width
				cmdSched_Advanced.Width = txtSchedUserName.Width
				' The parameter grid stays 129 high below a tab height of 500. Above that it grows
				' by a quarter of the excess; for example, a height of 700 gives 50 + 129 = 179.
				If tabMain.ClientRectangle.Height < 500 Then
					grdReportParams.Height = 129
				Else
					grdReportParams.Height = ((tabMain.ClientRectangle.Height - 500) / 4) + 129
				End If
				' The schedule list takes the remaining height after the parameter grid and logon
				' frame. The enabled box, logon frame and grid are then stacked below it in that
				' order, so grdReportParams.Height must be set before this line.
				lstSchedReports.Height = tabMain.ClientRectangle.Height - lstSchedReports.Top - grdReportParams.Height - fraSchedLogonInfo.Height - 75
				chkSched_Enabled.Top = lstSchedReports.Top + lstSchedReports.Height + 4
				fraSchedLogonInfo.Top = chkSched_Enabled.Top + chkSched_Enabled.Height + 2
				grdReportParams.Top = fraSchedLogonInfo.Top + fraSchedLogonInfo.Height + 8

				' The e-mail frame fills the tab's remaining width and height. Most of the
				' following widths and positions are derived from it, so it must be sized first.
				fraSched_Email.Width = tabMain.ClientRectangle.Width - fraSched_Email.Left - 16
				fraSched_Email.Height = tabMain.ClientRectangle.Height - fraSched_Email.Top - 40
				txtSched_Email_Text.Width = fraSched_Email.Width - txtSched_Email_Text.Left - 10
				txtSched_Email_Text.Height = fraSched_Email.Height - txtSched_Email_Text.Top - 10
				txtSched_Email_Cc.Width = fraSched_Email.Width - txtSched_Email_Cc.Left - 10
				txtSched_Email_Bcc.Width = fraSched_Email.Width - txtSched_Email_Bcc.Left - cboSched_EmailAccount.Width - lblMailAccount.Width - 13
				cboSched_EmailAccount.Left = txtSched_Email_Bcc.Left + txtSched_Email_Bcc.Width + lblMailAccount.Width + 3
				lblMailAccount.Left = cboSched_EmailAccount.Left - lblMailAccount.Width - 3
				txtSched_Email_Subject.Width = txtSched_Email_Cc.Width - chkSched_Attach.Width - 5
				chkSched_Attach.Left = txtSched_Email_Cc.Left + txtSched_Email_Cc.Width - chkSched_Attach.Width + 5
				cboSched_EmailType.Left = txtSched_Email_Cc.Left + txtSched_Email_Cc.Width - cboSched_EmailType.Width
				lblMailType.Left = cboSched_EmailType.Left - lblMailType.Width
				txtSched_Email_To.Width = txtSched_Email_Cc.Width - cboSched_EmailType.Width - lblMailType.Width - 5
				fraSched_Stats.Left = fraSched_Email.Width - fraSched_Stats.Width + fraSched_Email.Left
				fraSched_Export.Width = fraSched_Email.Width - fraSched_Export.Left + fraSched_Email.Left
				txtSched_ExportFile.Width = fraSched_Export.Width - txtSched_ExportFile.Left - 10
				cmdSched_ExportOptions.Left = fraSched_Export.Width - cmdSched_ExportOptions.Width - 10
				chkSched_EncryptFile.Left = chkSched_Overwrite.Left + chkSched_Overwrite.Width + 5
				chkSched_Print.Left = chkSched_EncryptFile.Left + chkSched_EncryptFile.Width + 5
				txtSched_PrintCopies.Left = chkSched_Print.Left + chkSched_Print.Width + 2
				lblExportCopies.Left = txtSched_PrintCopies.Left + txtSched_PrintCopies.Width + 2
				chkSched_DeleteExportedFile.Left = chkSched_Email_File.Left + chkSched_Email_File.Width + 5
				chkSched_DontEmailEmpty.Left = chkSched_DeleteExportedFile.Left + chkSched_DeleteExportedFile.Width + 5
				fraSched_Main.Width = fraSched_Email.Width - fraSched_Stats.Width - 10
				' The report file box is first set to the full frame width so the type combo and
				' printer button can be right-aligned to it. It is then narrowed by the button
				' width to make room for the button.
				txtSched_ReportFile.Width = fraSched_Main.Width - txtSched_ReportFile.Left - 10
				cboSched_Type.Left = txtSched_ReportFile.Left + txtSched_ReportFile.Width - cboSched_Type.Width
				cmdSched_SelectPrinter.Left = cboSched_Type.Left + cboSched_Type.Width - cmdSched_SelectPrinter.Width
				txtSched_ReportFile.Width = txtSched_ReportFile.Width - cmdSched_SelectPrinter.Width - 2
				lblSchedType.Left = cboSched_Type.Left - lblSchedType.Width
				txtSched_SchedName.Width = txtSched_ReportFile.Width - cboSched_Type.Width - lblSchedType.Width + cmdSched_SelectPrinter.Width - 4
			End If
		Catch ex As Exception
			Dim objExcept As New clsException(ex, True, True, Me.ToString)
		End Try
	End Sub

	''' <summary>
	''' Hiding to the tray instead of closing happens only when the SysTrayOnExit option is "1". If
	''' record checking is also on, the form hides only when schedules exist for the active start
	''' mode. With record checking off, it always hides.
	''' </summary>
	Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim objDB As clsDatabase
		Dim objRecordSet As clsRecordSet
		Dim objIniFile As clsINI
		Dim objQueries As clsQueries
		Dim objMiscFunctions As clsMiscFunctions
		Dim boolShouldHide As Boolean
		Try
			objDB = New clsDatabase
			objRecordSet = New clsRecordSet
			objIniFile = New clsINI
			objQueries = New clsQueries
			objMiscFunctions = New clsMiscFunctions
			boolShouldHide = False
			If GetSetting(pstrAppTitle, "Options", "frmMain_SysTrayOnExit", "1") = "1" Then
				If GetSetting(pstrAppTitle, "Options", "frmMain_CheckRecords", "1") = "1" Then
					' The INI Scheduler/Service flag chooses between service-mode and tray-mode
					' schedules. An empty user name means the query covers all users rather than
					' the current one.
					If objIniFile.ReadINI(pstrSettings, "Scheduler", "Service", "0") = "1" Then
						If pboolShowAllUsers = True Then
							If objRecordSet.CheckForRecords(objQueries.qryStartModeService(""), objDB.ReportSDF) Then boolShouldHide = True
						Else
							If objRecordSet.CheckForRecords(objQueries.qryStartModeService(objMiscFunctions.CurrentUser), objDB.ReportSDF) Then boolShouldHide = True
						End If
					Else
						If pboolShowAllUsers = True Then
							If objRecordSet.CheckForRecords(objQueries.qryStartModeSysTray(""), objDB.ReportSDF) Then boolShouldHide = True
						Else
							If objRecordSet.CheckForRecords(objQueries.qryStartModeSysTray(objMiscFunctions.CurrentUser), objDB.ReportSDF) Then boolShouldHide = True
						End If
					End If
				Else
					boolShouldHide = True
				End If
				' An explicit exit request overrides the tray behaviour for this close only.
				' Resetting strExitMode means a later close falls back to the normal rules.
				If strExitMode = "Exit" Then
					boolShouldHide = False
					strExitMode = ""
				End If
			End If
			' Cancelling the close keeps the application running, and Hide_App swaps the visible
			' form for the tray icon.
			If boolShouldHide Then
				e.Cancel = True
				Hide_App()
			End If
		Catch ex As Exception
			Dim objExcept As New clsException(ex, True, True, Me.ToString)
		End Try
	End Sub

	Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim dtmLastCompact As Date
		Dim objDatabase As clsDatabase
		Dim objBackup As clsBackup
		Try
			' Settings are saved only while the form is shown. After Hide_App has hidden it to the
			' tray, none of these values are written.
			If Me.Visible Then
				Save_Form_Settings(Me)
				SaveTreeSettings()
				If tabMain.Alignment = TabAlignment.Top Then
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_TabPos", "0")
				Else
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_TabPos", "1")
				End If
				If stsStatusStrip.Visible Then
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StatBar", "1")
				Else
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StatBar", "0")
				End If
				If optPreview.Checked Then
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_RunMode", "Preview")
				ElseIf optExport.Checked Then
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_RunMode", "Export")
				Else
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_RunMode", "QuickPrint")
				End If
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_AlwaysPromptLogon", ChkSt(chkAlwaysPromptLogon.CheckState))
				SaveSetting(pstrAppTitle, "Options", Me.Name & "_DiscardSavedData", ChkSt(chkDiscardData.CheckState))
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_ExportFormat_LastIndex", cboExportFormat.SelectedIndex.ToString)
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_ExportToTemp", ChkSt(chkExportToTemp.CheckState))
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_EncryptFile", ChkSt(chkEncryptFile.CheckState))
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_ExpPrintCopy", ChkSt(chkPrint.CheckState))
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_EmailCopy", ChkSt(chkEmail.CheckState))
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_DefaultEmailProg", ChkSt(chkDefaultEmailProgram.CheckState))
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_SelectPrinter", ChkSt(chkSelectPrinter.CheckState))
				If txtPrintCopies.Text <> "" And IsNumeric(txtPrintCopies.Text) Then
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_PrintCopies", txtPrintCopies.Text)
				End If
				SaveSetting(pstrAppTitle, "Settings", Me.Name & "_PromptExportOptions", ChkSt(chkPromptExportOptions.CheckState))
				' With no stored compaction date, the default is far enough in the past that the
				' first qualifying close compacts. The database is compacted once more than 30
				' days have passed since the stored date. The date is saved before compacting, and
				' the form is hidden while the compaction runs.
				dtmLastCompact = GetSetting(pstrAppTitle, "General", "LastCompact", New Date(2000, 1, 1).ToString)
				If DateAdd(DateInterval.Day, 30, dtmLastCompact) < Now.Date Then
					Me.Visible = False
					SaveSetting(pstrAppTitle, "General", "LastCompact", Now.Date.ToString)
					objDatabase = New clsDatabase
					objDatabase.CompactDB_CE(pstrDataPath & "\Report.sdf", "<DB_PASSWORD>", True)
				End If
			End If

			' The backup does not depend on visibility, so it also runs when the form is closed
			' while hidden.
			If pboolBackup Then
				objBackup = New clsBackup
				objBackup.BackupReportDB("")
			End If
		Catch ex As Exception
			Dim objExcept As New clsException(ex, True, True, Me.ToString)
		End Try
	End Sub

	Private Sub Hide_App()
		Try
			Me.Visible = False
			notScheduler.Visible = True
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Retrieve values from form for report
	''' </summary>
	''' <param name="strReportFile">Name of report file to process</param>
	Public Sub Set_Report_Options(ByRef strReportFile As String)
		' Collects the report-tab choices into one clsReport and runs it. The wait cursor is
		' restored after the Try block, so it resets even when the run fails and the error is
		' reported.
		Dim boolPrint As Boolean
		Dim boolSelectPrinter As Boolean
		Dim intNumCopies As Short
		Dim intRunMode As Integer
		Dim objReport As clsReport
		Try
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			' Printing is requested either for quick print or for an export whose print option is
			' both visible and checked.
			boolPrint = optQuickPrint.Checked Or (fraExport.Visible And chkPrint.CheckState = CheckState.Checked)
			' A non-numeric copy count falls back to 1.
			If IsNumeric(txtPrintCopies.Text) Then
				intNumCopies = Trim(txtPrintCopies.Text)
			Else
				intNumCopies = 1
			End If
			boolSelectPrinter = CBool(chkSelectPrinter.CheckState)
			' Run modes are 0 for preview, 1 for quick print and 2 for export. If no option is
			' checked, the mode stays at preview.
			intRunMode = 0
			If optPreview.Checked = True Then
				intRunMode = 0
			ElseIf optQuickPrint.Checked = True Then
				intRunMode = 1
			ElseIf optExport.Checked = True Then
				intRunMode = 2
			End If

			objReport = New clsReport
			With objReport
				.ReportFileName = strReportFile
				.Mode = intRunMode
				.DiscardData = chkDiscardData.Checked
				.ExportFormat = cboExportFormat.Text
				.ExportFormatIndex = cboExportFormat.SelectedIndex
				.EncryptFile = chkEncryptFile.Checked
				.PrintOut = boolPrint
				.SelectPrinter = boolSelectPrinter
				.PrintCopies = intNumCopies
				.PromptForExportOptions = chkPromptExportOptions.Checked
				.ForceLogon = chkAlwaysPromptLogon.Checked
				.ExportToTemp = chkExportToTemp.Checked
				.RunReport()
			End With
		Catch ex As Exception
			Dim objExcept As New clsException(ex, True, True, Me.ToString)
		End Try
		System.Windows.Forms.Cursor.Current = Cursors.Default
	End Sub

	Private Sub grdReportParams_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReportParams.MouseUp
		Try
			' The parameter context menu opens only on a right click while the grid is editable.
			If e.Button = Windows.Forms.MouseButtons.Right And Not grdReportParams.ReadOnly Then
				mnuPop_Param.Show(System.Windows.Forms.Cursor.Position)
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub grdReportParams_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdReportParams.CellEndEdit
		Try
			' Each edited parameter row gets the current schedule ID in its third column, tying
			' the row to that schedule.
			grdReportParams.Rows(e.RowIndex).Cells(2).Value = pintSchedID
		Catch ex As Exception
		End Try
	End Sub

	Private Sub grdReportParams_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grdReportParams.UserDeletingRow
		Dim objLanguage As clsLanguage
		Try
			objLanguage = New clsLanguage
			' Answering No cancels the grid's row deletion, leaving the row in place.
			If MessageBox.Show(objLanguage.MsgStringFrm(Me, "DelRecent", "Do you want to delete this record?"), _
				objLanguage.MsgTitleFrm(Me, "DelRecent", "Confirm Delete"), _
				MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then e.Cancel = True
		Catch ex As Exception
		End Try
	End Sub

	Private Sub grdReportParams_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdReportParams.Click
		lstParamValues.Visible = False
		tsbSched_Cancel.Enabled = True
		tsbSched_Save.Enabled = True
	End Sub

	Private Sub grdReportParams_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdReportParams.DoubleClick
		' Zoom opens only while a schedule is in an edit mode, meaning strSchedEditMode is not
		' empty.
		If strSchedEditMode <> "" Then
			mnuParam_Zoom_Click(mnuParam_Zoom, New System.EventArgs)
		End If
	End Sub

	''' <summary>
	''' Inserts the chosen parameter name at the caret in the e-mail text, wrapped in angle
	''' brackets. Brackets already next to the caret are reused, not doubled. For example, "Dear "
	''' with the caret at the end and Name chosen becomes "Dear &lt;Name&gt;". The caret goes to 6 +
	''' 4 + 1 = 11, just past the closing bracket.
	''' </summary>
	Private Sub lstParamValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstParamValues.Click
		Try
			Dim strBefore As String = txtSched_Email_Text.Text.Substring(0, txtSched_Email_Text.SelectionStart)
			Dim strAfter As String = txtSched_Email_Text.Text.Substring(txtSched_Email_Text.SelectionStart)
			If Not strBefore.EndsWith("<") Then
				strBefore &= "<"
			End If
			If Not strAfter.StartsWith(">") Then
				strAfter = ">" & strAfter
			End If
			txtSched_Email_Text.Text = strBefore & lstParamValues.Text & strAfter
			lstParamValues.Visible = False
			txtSched_Email_Text.Focus()
			txtSched_Email_Text.SelectionStart = strBefore.Length + lstParamValues.Text.Length + 1
			txtSched_Email_Text.SelectionLength = 0
			txtSched_Email_Text.BackColor = System.Drawing.Color.White
		Catch ex As Exception
			Dim objExcept As New clsException(ex, True, True, Me.ToString)
		End Try
	End Sub

	Private Sub lstParamValues_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstParamValues.SelectedIndexChanged

	End Sub

	Private Sub lstSchedReports_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSchedReports.SelectedIndexChanged
		' Changing the selected schedule reloads its details through ViewSchedule.
		ViewSchedule()
	End Sub
End Class
