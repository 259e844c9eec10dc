' Lays out the output-option frames on the main form and handles its menu, system-tray,
' recent-report and scheduler-tab events. Show_Frames stacks the check boxes inside each frame,
' then places the print and export frames under the output-options frame according to the checked
' output radio button; chkPrint_CheckStateChanged repeats only the print-frame step. Both exit
' handlers set the shared strExitMode before calling Close, each with a different value.
' Toggle_Sched_Items switches the scheduler panel between view and edit mode and delegates the
' export options button to Toggle_Export_Options_Button. Several methods hand caught exceptions to
' clsException instead of letting them propagate.
Imports BradaTo_Common
Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Common Routines"
	''' <summary>
	''' Each check box is placed 3 pixels below the one above it, and each frame ends 8 pixels below
	''' its last control, so frame heights follow the controls' actual heights. For example, if
	''' chkAlwaysPromptLogon.Top is 20 and its Height is 17, chkDiscardData.Top becomes 40.
	''' </summary>
	Public Sub Show_Frames()
		Try

			' Order matters: each line reads the Top set on the line before it, so reordering
			' these lines would position controls from stale values.
			Me.chkDiscardData.Top = Me.chkAlwaysPromptLogon.Top + Me.chkAlwaysPromptLogon.Height + 3
			Me.chkSaveParameters.Top = Me.chkDiscardData.Top + Me.chkDiscardData.Height + 3
			Me.chkUseLastParameters.Top = Me.chkSaveParameters.Top + Me.chkSaveParameters.Height + 3
			Me.chkPromptParameters.Top = Me.chkUseLastParameters.Top + Me.chkUseLastParameters.Height + 3
			Me.fraOutputOpt.Height = Me.chkPromptParameters.Top + Me.chkPromptParameters.Height + 8

			Me.chkPromptExportOptions.Top = Me.chkPrint.Top + Me.chkPrint.Height + 3
			Me.chkEmail.Top = Me.chkPromptExportOptions.Top + Me.chkPromptExportOptions.Height + 3
			Me.chkDefaultEmailProgram.Top = Me.chkEmail.Top + Me.chkEmail.Height + 3
			Me.fraExport.Height = Me.chkDefaultEmailProgram.Top + Me.chkDefaultEmailProgram.Height + 8

			Me.txtPrintCopies.Top = Me.chkSelectPrinter.Top + Me.chkSelectPrinter.Height + 3
			' The label is offset 6 below the text box's top, and the frame height below is
			' measured from the text box, not the label.
			Me.lblPrintCopies.Top = Me.txtPrintCopies.Top + 6
			Me.fraPrint.Height = Me.txtPrintCopies.Top + Me.txtPrintCopies.Height + 8

			' Preview hides both frames, Quick Print shows only the print frame 7 pixels under the
			' output options, and Export puts the export frame there with the print frame under it
			' when chkPrint is checked. If none of the three is checked, frame positions and
			' visibility stay as they were.
			If Me.optPreview.Checked Then
				Me.fraPrint.Visible = False
				Me.fraExport.Visible = False
			ElseIf Me.optQuickPrint.Checked Then
				Me.fraPrint.Top = Me.fraOutputOpt.Top + Me.fraOutputOpt.Height + 7
				Me.fraPrint.Visible = True
				Me.fraExport.Visible = False
			ElseIf Me.optExport.Checked Then
				Me.fraExport.Top = Me.fraOutputOpt.Top + Me.fraOutputOpt.Height + 7

				If Me.chkPrint.CheckState = CheckState.Checked Then
					'Export to a printer file first
					Me.fraPrint.Top = Me.fraExport.Top + Me.fraExport.Height + 7
					Me.fraPrint.Visible = True
				Else
					Me.fraPrint.Visible = False
				End If

				Me.fraExport.Visible = True
			End If

		Catch excep As Exception
        ' The exception is handed to clsException when the object is constructed; the instance
        ' itself is not used afterwards.
        Dim clsErr As New clsException(excep, True, True, Me.ToString)
		End Try
	End Sub

    ''' <summary>
    ''' Uses the export frame's current Top and Height, so it depends on Show_Frames having already
    ''' laid that frame out.
    ''' </summary>
    Private Sub chkPrint_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPrint.CheckStateChanged
        If Me.chkPrint.CheckState = CheckState.Checked Then
            'Export to a printer file first
            Me.fraPrint.Top = Me.fraExport.Top + Me.fraExport.Height + 7
            Me.fraPrint.Visible = True
        Else
            Me.fraPrint.Visible = False
        End If
    End Sub

    Public Sub mnuFile_Exit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_Exit.Click
        ' "SysTray" here differs from the "Exit" set by the tray menu's Exit item, so code reading
        ' strExitMode can tell these two Close calls apart.
        strExitMode = "SysTray"
        Me.Close()
    End Sub

    Public Sub mnuFile_OpenReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_OpenReport.Click
        OpenReportFile()
    End Sub

    Public Sub mnuHelp_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_Help.Click
        Try
            Dim clsLang As New clsLanguage
            Dim strHelpFileLocal As String = clsLang.HelpURLLocal

            ' The local help file is opened through Process.Start only if it exists; otherwise the
            ' message is assembled from localized fragments, each with an English default, and
            ' points the user to the online help.
            If My.Computer.FileSystem.FileExists(strHelpFileLocal) Then
                Call Process.Start(strHelpFileLocal)
            Else
                MessageBox.Show(clsLang.MsgStringFrm(Me, "Help1", "The help file") & " " & strHelpFileLocal & " " & _
                                clsLang.MsgStringFrm(Me, "Help2", "could not be found.") & vbNewLine & _
                                clsLang.MsgStringFrm(Me, "Help3", "Please make sure the help section was installed and the files are in the proper place.") & vbNewLine & _
                                clsLang.MsgStringFrm(Me, "Help4", "If the help section was not installed, you can also use the online help."), _
                                clsLang.MsgTitleFrm(Me, "Help", "Missing Help File!"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch excep As Exception
        Dim clsErr As New clsException(excep, True, True, Me.ToString)
        End Try
    End Sub

    Public Sub mnuHelp_OnlineHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_OnlineHelp.Click
        Try
            Dim clsLang As New clsLanguage
            ' Process.Start hands the URL to the system's default handler; a failure to launch it
            ' is caught and reported below.
            Call Process.Start(clsLang.HelpURLWeb)
        Catch excep As Exception
        Dim clsErr As New clsException(excep, True, True, Me.ToString)
        End Try
    End Sub

    Public Sub mnuHelp_OnlineHelpTrans_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_OnlineHelpTrans.Click
        Try
            Dim clsLang As New clsLanguage
            Call Process.Start(clsLang.HelpURLTrans)
        Catch excep As Exception
        Dim clsErr As New clsException(excep, True, True, Me.ToString)
        End Try
    End Sub

    Public Sub mnuRecGrid_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_Delete.Click
        Try

            Dim clsDataOp As New clsDatabase

            ' The tree view deletes by the report path from clsReportTree, while the grid deletes
            ' by the ID in column 3 of the selected row and clears parameters by the path in
            ' column 1. Single quotes are doubled so the path stays inside its N'...' Unicode
            ' literal.
            If trReportList.Visible Then
                Dim clsReportName As New clsReportTree
                clsDataOp.ExecuteSQL_CE(clsDataOp.ReportSDF, "DELETE FROM tblRecentReports WHERE FullPath=N'" & clsReportName.ReportName.Replace("'", "''") & "'")
                ClearParam(clsReportName.ReportName)
            Else
                ' SelectedRows(0) needs a selected row; with none, the access throws, the catch
                ' reports it and nothing is deleted.
                Call clsDataOp.ExecuteSQL_CE(clsDataOp.ReportSDF, "DELETE FROM tblRecentReports WHERE ID=" & grdRecent.SelectedRows(0).Cells(3).Value.ToString)
                ClearParam(grdRecent.SelectedRows(0).Cells(1).Value.ToString) 'Clear the parameter set first

            End If

            ' Runs after either branch so the displayed history matches the table.
            RefreshRecent(False)

        Catch excep As Exception
            Dim clsErr As New clsException(excep, True, True, Me.ToString)
        End Try

    End Sub

    Public Sub mnuRecGrid_DeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_DeleteAll.Click
        Dim clsLang As New clsLanguage

        ' Nothing is deleted unless the user answers Yes.
        If MessageBox.Show(clsLang.MsgStringFrm(Me, "DelRecentAll", "Do you want to delete the entire recent report history?"), _
                                clsLang.MsgTitleFrm(Me, "DelRecentAll", "Confirm Delete"), MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim clsDataOp As New clsDatabase
            Call clsDataOp.ExecuteSQL_CE(clsDataOp.ReportSDF, "DELETE FROM tblRecentReports")
            RefreshRecent(False)

            ' Calls the Clear All parameters handler directly, with its own menu item as sender,
            ' so the parameter clearing runs through the same code as that menu item.
            mnuRecGrid_Parameters_ClearAll_Click(mnuRecGrid_Parameters_ClearAll, New System.EventArgs())
        End If


    End Sub

	Public Sub mnuSysTray_Exit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSysTray_Exit.Click
		strExitMode = "Exit"
		Me.Close()
	End Sub

	Private Sub RestoreFromTray()
		Try

			Dim clsDataOp As New clsDatabase
			Dim clsRs As New clsRecordSet

			' A row in tblPassword means a password is set, so the window is restored only after
			' frmPassword sets pboolLoginPassword; with no rows it is restored without a prompt.
			' Only the password branch calls ViewSchedule, and both reset intSchedIndex to 0
			' before raising the selection handler by hand.
			If clsRs.CheckForRecords("SELECT * FROM tblPassword", clsDataOp.ReportSDF) Then
				frmPassword.ShowDialog()

				If pboolLoginPassword Then
					Me.Visible = True
					Me.ShowInTaskbar = True
					Me.notScheduler.Visible = False
					ViewSchedule()
					intSchedIndex = 0
					lstSchedReports_SelectedIndexChanged(lstSchedReports, New System.EventArgs())
				End If
			Else
				Me.Visible = True
				Me.ShowInTaskbar = True
				Me.notScheduler.Visible = False
				intSchedIndex = 0
				lstSchedReports_SelectedIndexChanged(lstSchedReports, New System.EventArgs())
			End If

		Catch excep As Exception
            Dim clsErr As New clsException(excep, True, True, Me.ToString)
		End Try
	End Sub


	Public Sub mnuSysTray_Restore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSysTray_Restore.Click
		RestoreFromTray()
	End Sub

	Public Sub mnuTools_Options_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTools_Options.Click
		frmOptions.ShowDialog()
	End Sub

	Public Sub mnuHelp_About_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_About.Click
		frmAbout.ShowDialog()
		' Its Load appends to the captions, so the next opening needs a fresh form.
		frmAbout.Dispose()
	End Sub
#End Region

    Public Sub mnuRecGrid_Run_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_Run.Click
        ' Picks the source the same way as the delete handler: the tree when it is visible,
        ' otherwise the grid.
        If trReportList.Visible Then
            RunReportTree()
        Else
            RunReportGrid()
        End If
    End Sub

    Private Sub chkEmail_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkEmail.MouseUp
        ToggleEmail()
    End Sub

    ''' <summary>
    ''' The default-email-program box is only usable while email is checked.
    ''' </summary>
    Private Sub ToggleEmail()
        If Me.chkEmail.CheckState = CheckState.Checked Then
            Me.chkDefaultEmailProgram.Enabled = True
        Else
            Me.chkDefaultEmailProgram.Enabled = False
        End If
    End Sub

	Private Sub tabMain_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabMain.SelectedIndexChanged
		' A Static is initialised only on the first call, from the index current at that moment;
		' after that it keeps the value stored at the end of the previous call, so intLastTab
		' receives the tab selected before this change.
		Static objPrevIndex As Integer = tabMain.SelectedIndex

		Me.intLastTab = objPrevIndex
		ResizeForm()

		' Tab 0 shows the RS view item and the Quick Launch toolbar; any other tab swaps them for
		' the QL item and the scheduler toolbar.
		If Me.tabMain.SelectedIndex = 0 Then
			Me.mnuView_RS.Visible = True
			Me.mnuView_QL.Visible = False
			Me.tsQuickLaunch.Visible = True
			Me.tsReportScheduler.Visible = False
		Else
			Me.mnuView_RS.Visible = False
			Me.mnuView_QL.Visible = True
			Me.tsQuickLaunch.Visible = False
			Me.tsReportScheduler.Visible = True
		End If

		objPrevIndex = tabMain.SelectedIndex
	End Sub

	''' <summary>
	''' boolLock True is view mode: the fields are read-only with a ButtonFace background, and Edit,
	''' New, Copy, Delete and Run Now are shown. False is edit mode: the fields become editable with
	''' a Window background, and only Save and Cancel are shown. boolEditable is always the opposite
	''' of boolLock.
	''' </summary>
	Private Sub Toggle_Sched_Items(ByRef boolLock As Boolean)

		Try

			Dim boolEditable As Boolean
			Dim clsColor As Color

			' ControlBox and the four main menus follow boolLock, so during editing the form
			' cannot be closed from its title bar and the menus are unavailable while Save and
			' Cancel are shown.
			Me.ControlBox = boolLock

			If boolLock = True Then
				boolEditable = False
				clsColor = SystemColors.ButtonFace
			Else
				boolEditable = True
				clsColor = SystemColors.Window
			End If

			Me.mnuFile.Enabled = boolLock
			Me.mnuView.Enabled = boolLock
			Me.mnuTools.Enabled = boolLock
			Me.mnuHelp.Enabled = boolLock

			'Export Options Button:
			Toggle_Export_Options_Button(boolEditable)

			'Report Control :
			Me.tsbSched_Edit.Visible = boolLock
			Me.tsbSched_Save.Visible = boolEditable
			Me.tsbSched_Cancel.Visible = boolEditable
			Me.tsbSched_New.Visible = boolLock
			Me.tsbSched_Copy.Visible = boolLock
			Me.tsbSched_Delete.Visible = boolLock
			Me.tsbSched_RunNow.Visible = boolLock

			Me.cmdSched_Advanced.Enabled = boolEditable

			'Frame - Scheduled Reports
			Me.lstSchedReports.Enabled = boolLock

			'Frame - General:
			Me.txtSchedUserName.ReadOnly = boolLock
			Me.txtSchedUserName.BackColor = clsColor
			Me.txtSchedPassword.ReadOnly = boolLock
			Me.txtSchedPassword.BackColor = clsColor
			Me.grdReportParams.BackColor = clsColor
			Me.chkSched_Enabled.Enabled = boolEditable
			Me.cmdSched_ReportFile.Visible = boolEditable
			Me.txtSched_SchedName.ReadOnly = boolLock
			Me.txtSched_SchedName.BackColor = clsColor

			Me.cboSched_Type.Enabled = boolEditable
			Me.cboSched_Type.BackColor = clsColor

			Me.txtSched_ReportFile.BackColor = clsColor
			Me.txtSched_ReportFile.ReadOnly = boolLock
			' txtSched_ExportFile gets its colour further down, next to the export format combo.
			Me.txtSched_ExportFile.ReadOnly = boolLock

			Me.cboSched_SchedUnit.Enabled = boolEditable
			Me.cboSched_SchedUnit.BackColor = clsColor

			Me.txtSched_SchedIncrement.ReadOnly = boolLock
			Me.txtSched_SchedIncrement.BackColor = clsColor

			Me.dtSched_StartTime.Enabled = boolEditable
			Me.dtSched_StartTime.CalendarMonthBackground = clsColor
			Me.dtSched_StartDate.Enabled = boolEditable
			Me.dtSched_StartDate.CalendarMonthBackground = clsColor

			Me.chkSched_Sun.Enabled = boolEditable
			Me.chkSched_Mon.Enabled = boolEditable
			Me.chkSched_Tue.Enabled = boolEditable
			Me.chkSched_Wed.Enabled = boolEditable
			Me.chkSched_Thu.Enabled = boolEditable
			Me.chkSched_Fri.Enabled = boolEditable
			Me.chkSched_Sat.Enabled = boolEditable
			Me.txtSched_SchedMinPastHr.ReadOnly = boolLock
			Me.txtSched_SchedMinPastHr.BackColor = clsColor

			Me.cboSched_ExportFormat.Enabled = boolEditable
			Me.cboSched_ExportFormat.BackColor = clsColor
			Me.txtSched_ExportFile.BackColor = clsColor


			Me.chkSched_Print.Enabled = boolEditable
			Me.chkSched_Email_File.Enabled = boolEditable
			Me.txtSched_PrintCopies.ReadOnly = boolLock
			Me.txtSched_PrintCopies.BackColor = clsColor

			Me.cmdSched_ExportFile.Visible = boolEditable
			Me.chkSched_EncryptFile.Enabled = boolEditable
			Me.chkSched_DeleteExportedFile.Enabled = boolEditable
			Me.chkSched_Overwrite.Enabled = boolEditable
			Me.chkSched_DontEmailEmpty.Enabled = boolEditable

			Me.cmdSched_To.Enabled = boolEditable
			Me.cmdSched_Cc.Enabled = boolEditable
			Me.cmdSched_Bcc.Enabled = boolEditable

			Me.txtSched_Email_To.Enabled = boolEditable
			Me.txtSched_Email_To.BackColor = clsColor
			Me.txtSched_Email_Cc.Enabled = boolEditable
			Me.txtSched_Email_Cc.BackColor = clsColor

			' The email account combo is editable only when pboolTS is True; otherwise it stays
			' disabled with a ButtonFace background in both modes.
			If pboolTS Then
				Me.cboSched_EmailAccount.Enabled = boolEditable
				Me.cboSched_EmailAccount.BackColor = clsColor
			Else
				Me.cboSched_EmailAccount.Enabled = False
				Me.cboSched_EmailAccount.BackColor = SystemColors.ButtonFace
			End If

			Me.txtSched_Email_Bcc.Enabled = boolEditable
			Me.txtSched_Email_Bcc.BackColor = clsColor
			Me.txtSched_Email_Subject.ReadOnly = boolLock
			Me.txtSched_Email_Subject.BackColor = clsColor
			Me.chkSched_Attach.Enabled = boolEditable
			Me.txtSched_Email_Text.ReadOnly = boolLock
			Me.cboSched_EmailType.Enabled = boolEditable
			Me.cboSched_EmailType.BackColor = clsColor
			Me.chkSched_HTML_Email_Body.Enabled = boolEditable

		Catch excep As Exception
            Dim clsErr As New clsException(excep, True, True, Me.ToString)
		End Try
	End Sub

	Private Sub Toggle_Export_Options_Button(ByVal boolStatus As Boolean)
		' The export properties come from the selected export format index; the button is shown
		' only when that format has options and the panel is in edit mode, so view mode always
		' hides it.
		Dim clsProp As New clsReportExportProperties(Me.cboSched_ExportFormat.SelectedIndex)

		If clsProp.HasOptions And boolStatus Then
			Me.cmdSched_ExportOptions.Visible = True

		Else
			Me.cmdSched_ExportOptions.Visible = False
		End If
	End Sub
End Class
