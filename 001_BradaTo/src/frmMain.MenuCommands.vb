' Menu and toolbar handlers for the main form, covering five areas: the recent-reports list,
' schedule editing, tools dialogs, view toggles and data file upkeep. Most database work goes
' through clsDatabase.ExecuteSQL_CE on the ReportSDF connection, with single quotes doubled in
' every text value placed inside a SQL literal. The schedule handlers share form state with the
' rest of frmMain. pintSchedID names the schedule being edited, and it is -1 for a copy not yet
' saved. After changing data, handlers reload the views through Fill_Sched_List("") and
' RefreshRecent. Per-user options are saved with SaveSetting, while the service options are
' written to the INI file named by pstrSettings.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports BradaTo_Common
Imports System.Data.SqlServerCe

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records a chosen .rpt file in tblRecentReports in two statements: a string-built INSERT with
    ''' FileHold=1, then a parameterised UPDATE that sets LastUser. Cancelling the dialog leaves
    ''' everything unchanged. Example: a path containing O'Brien is written as N'...O''Brien...' so
    ''' the quote does not end the literal.
    ''' </summary>
    Public Sub mnuRecGrid_AddReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_AddReport.Click
        Dim strReportFile As String
        With cdlOpenReportOpen
            '**********************************************************************
            '* Description: Adds a report to the recent reports list
            '* Parameters: None
            '* Returns: Nothing
            '**********************************************************************

            'Setup common dialog control
            .InitialDirectory = GetSetting(pstrAppTitle, "Settings", Me.Name & "_FileOpenDir", pstrAppPath & "\Example Reports")
            .Filter = "Report Files (*.rpt)|*.rpt"
            .Title = "Locate the report file"

            ' Any result other than Cancel is treated as a chosen file.
            If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then

                strReportFile = .FileName

                Dim dbCon As New clsDatabase
                Dim fil As New clsMiscFunctions

                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "INSERT INTO tblRecentReports (ReportName,FullPath,FileHold)" & _
                                        "VALUES(N'" & fil.GetFileName(strReportFile, True).Replace("'", "''") & "',N'" & strReportFile.Replace("'", "''") & "',1)")
                ' The lists show only the current user's rows, so the new row is given that user.
                Dim cn As SqlCeConnection = dbCon.ReportSDF
                ' Matching on FullPath and LastUser IS NULL only touches rows that have no user
                ' yet. A row for the same path that already belongs to a user is not reassigned.
                ' If the path was inserted twice and both rows are still NULL, both rows get the
                ' user.
                Dim cmd As New SqlCeCommand("UPDATE tblRecentReports SET LastUser=@User WHERE FullPath=@FullPath AND LastUser IS NULL", cn)
                cmd.Parameters.AddWithValue("@User", fil.CurrentUser)
                cmd.Parameters.AddWithValue("@FullPath", strReportFile)
                ' The command needs an open connection, so the connection returned by ReportSDF is
                ' opened just for this statement and closed right after.
                cn.Open()
                cmd.ExecuteNonQuery()
                cn.Close()
                ' This is a partial refresh; Fill_Recent receives False.
                RefreshRecent()
            End If
        End With
    End Sub

    Public Sub mnuRecGrid_OpenFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_OpenFile.Click
        OpenReportFile()
    End Sub

    ''' <summary>
    ''' Removes stored and last-used parameters for every report without asking first. Any failure
    ''' is passed to clsException instead of being shown as the success message.
    ''' </summary>
    Public Sub mnuRecGrid_Parameters_ClearAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_Parameters_ClearAll.Click
        Try
            Dim dbCon As New clsDatabase
            Dim lang As New clsLanguage

            dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblStoredParameters")
            dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblLastParameters")

            MessageBox.Show(lang.MsgStringFrm(Me, "DelParam", "Parameters deleted"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the report whose parameters are cleared from whichever list is visible. In tree view
    ''' it is clsReportTree.ReportName. Otherwise it is the second cell of the first selected row in
    ''' grdRecent. Any exception is swallowed with no message. For example, with no grid row
    ''' selected, SelectedRows(0) throws and nothing is cleared.
    ''' </summary>
    Public Sub mnuRecGrid_Parameters_ClearThis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_Parameters_ClearThis.Click

        Try
            If trReportList.Visible = True Then
                Dim objRpt As New clsReportTree
                ClearParam(objRpt.ReportName)
            Else

                ClearParam(grdRecent.SelectedRows(0).Cells(1).Value.ToString)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reduces the given path with GetFileName(..., False) and deletes the rows in both parameter
    ''' tables whose ReportPath equals that result. An empty result deletes nothing. The tables are
    ''' matched on the reduced value, not on the path that was passed in.
    ''' </summary>
    Private Sub ClearParam(ByVal strReportPath As String)
        Try
            Dim fil As New clsMiscFunctions
            strReportPath = fil.GetFileName(strReportPath, False)
            If strReportPath <> "" Then
                Dim dbCon As New clsDatabase
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblStoredParameters WHERE ReportPath=N'" & strReportPath.Replace("'", "''") & "'")
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblLastParameters WHERE ReportPath=N'" & strReportPath.Replace("'", "''") & "'")
            End If

        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Public Sub mnuRecGrid_Refresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_Refresh.Click
        RefreshRecent()
    End Sub

    ''' <summary>
    ''' The dialog is told which list style is active through pboolTreeView before it opens modally.
    ''' </summary>
    Public Sub mnuRecGrid_Settings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_Settings.Click
        If trReportList.Visible = True Then
            frmFileListSettings.pboolTreeView = True
        Else
            frmFileListSettings.pboolTreeView = False
        End If
        frmFileListSettings.ShowDialog()
    End Sub

    Public Sub mnuSched_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_Copy.Click
        CopySchedule()
    End Sub

    Private Sub tsbSched_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSched_Copy.Click
        CopySchedule()
    End Sub

    ''' <summary>
    ''' Turns the schedule on screen into an unsaved copy. It keeps the source ID, switches
    ''' pintSchedID to -1 and the edit mode to "Copy", and appends a localized suffix to the name.
    ''' It then adds that name to the list and selects it. Finally it copies the source's
    ''' parameters, server rows and export option rows under the new ID. Example: with the default
    ''' string, "Daily Sales" becomes "Daily Sales Copy".
    ''' </summary>
    Private Sub CopySchedule()
        Try
            ' The source ID must be captured here, because every query below reads the source rows
            ' after pintSchedID has been overwritten.
            Dim intCopyingID As Integer = pintSchedID
            Dim dbCon As New clsDatabase
            Dim lang As New clsLanguage

            ' -1 marks the schedule as not yet saved, and each copied row below is tagged with
            ' this value.
            pintSchedID = -1
            Toggle_Sched_Items(False)

            strSchedEditMode = "Copy"
            txtSched_SchedName.Text = txtSched_SchedName.Text & " " & lang.LoadLangString(Me, "CopyScheduleName", "Copy")

            lstSchedReports.Items.Add(txtSched_SchedName.Text)
            lstSchedReports.SetSelected(lstSchedReports.Items.Count - 1, True)

            ' intCopyingID is an Integer, so it is concatenated into the query without quoting.
            Dim sdaParams As New SqlCeDataAdapter("SELECT ParamNum,ParamVal,SchedID,ID FROM tblReportParameters" & _
                                        " WHERE SchedID=" & intCopyingID, dbCon.ReportSDF)
            Dim dtParams As New DataTable()
            sdaParams.Fill(dtParams)

            ' Fill_Param_Grid runs before the copied rows are appended to dtReportParams. The
            ' copies therefore end up in the table after whatever it loads. They carry only
            ' SchedID, ParamNum and ParamVal, not the source ID.
            Fill_Param_Grid()

            Dim drParam As DataRow
            For Each drItem As DataRow In dtParams.Rows
                drParam = dtReportParams.NewRow
                drParam("SchedID") = pintSchedID
                drParam("ParamNum") = drItem("ParamNum")
                drParam("ParamVal") = drItem("ParamVal")
                dtReportParams.Rows.Add(drParam)
            Next

            ' The copied parameters stay editable, so the grid is opened for adding, deleting and
            ' changing rows.
            With grdReportParams
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                .ReadOnly = False
            End With

            Dim sdaServer As New SqlCeDataAdapter("SELECT * FROM tblServerInfo" & _
                                   " WHERE SchedID=" & intCopyingID, dbCon.ReportSDF)
            Dim dtServer As New DataTable()
            sdaServer.Fill(dtServer)

            ' Unlike the parameters, server rows are written straight to the data file, tagged
            ' with the current pintSchedID (-1 here). ToString turns DBNull fields into empty
            ' strings before the quotes are doubled.
            For Each drItem As DataRow In dtServer.Rows
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "INSERT INTO tblServerInfo (ServerName,DatabaseName,UserID,UserPass,SchedID)VALUES (N'" & drItem("ServerName").ToString.Replace("'", "''") & "',N'" & drItem("DatabaseName").ToString.Replace("'", "''") & "',N'" & drItem("UserID").ToString.Replace("'", "''") & "',N'" & drItem("UserPass").ToString.Replace("'", "''") & "',N'" & pintSchedID & "')")
            Next

            Dim sdaExportOp As New SqlCeDataAdapter("SELECT * FROM tblScheduleExportOptions" & _
                                   " WHERE SchedID=" & intCopyingID, dbCon.ReportSDF)
            Dim dtExportOp As New DataTable()
            sdaExportOp.Fill(dtExportOp)

            ' Export option rows are written the same way, with SchedID also placed inside quotes.
            For Each drItem As DataRow In dtExportOp.Rows
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue)VALUES ('" & pintSchedID & "','" & drItem("PropType").ToString.Replace("'", "''") & "','" & drItem("PropValue").ToString.Replace("'", "''") & "')")
            Next

            ' The schedule timer is switched off once the copy is set up; nothing in this method
            ' turns it back on.
            tmrSchedule.Enabled = False
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Public Sub mnuSched_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_Delete.Click
        DeleteScheduleSel()
    End Sub

    Private Sub tsbSched_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSched_Delete.Click
        DeleteScheduleSel()
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes the child rows for pintSchedID first: parameters, then server
    ''' info, then export options. The tblSchedule row goes last. The method then reloads the list,
    ''' selects the first entry or clears the editor when none remain, re-enables the controls and
    ''' resets intSchedIndex.
    ''' </summary>
    Private Sub DeleteScheduleSel()
        Try
            Dim lang As New clsLanguage

            If MessageBox.Show(lang.MsgStringFrm(Me, "DelSched", "Are you sure you want to delete this schedule?"), lang.MsgTitleFrm(Me, "DelSched", "Confirm Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim dbCon As New clsDatabase
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblReportParameters WHERE SchedID=" & pintSchedID)
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblServerInfo WHERE SchedID=" & pintSchedID)
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblScheduleExportOptions WHERE SchedID=" & pintSchedID)
                ' The extra condition also removes any schedule row whose SchedName is NULL,
                ' whatever its ID.
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblSchedule WHERE ID=" & pintSchedID & " OR SchedName IS NULL")
                Fill_Sched_List("")
                ' With no entries left there is nothing to select, so ClearSchedule empties the
                ' editor instead.
                If lstSchedReports.Items.Count > 0 Then
                    lstSchedReports.SetSelected(0, True)
                Else
                    ClearSchedule()
                End If
                Toggle_Sched_Items(True)
                intSchedIndex = 0
            End If

        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub


    Public Sub mnuSched_DeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_DeleteAll.Click
        DeleteScheduleAll()
    End Sub

    ''' <summary>
    ''' After OK is chosen (Cancel aborts), deletes every schedule and its parameter and export
    ''' option rows. It then resets the editor through NewSchedule, Toggle_Sched_Items,
    ''' Fill_Sched_List and ClearSchedule before running the list's selection handler.
    ''' </summary>
    Private Sub DeleteScheduleAll()
        Try
            Dim lang As New clsLanguage

            If MessageBox.Show(lang.MsgStringFrm(Me, "DelSchedAll", "Are you sure you want to delete all scheduled reports?"), lang.MsgTitleFrm(Me, "DelSchedAll", "Confirm Delete"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                Dim dbCon As New clsDatabase

                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblReportParameters")
                ' Server rows with SchedID 0 are kept. Those are the entries edited through the
                ' Server Info tool, which opens with intSchedID 0.
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblServerInfo WHERE SchedID<>0")
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblScheduleExportOptions")
                dbCon.ExecuteSQL_CE(dbCon.ReportSDF, "DELETE FROM tblSchedule")
                NewSchedule()
                Toggle_Sched_Items(True)
                Fill_Sched_List("")
                ClearSchedule()
                intSchedIndex = 0

                ' The handler is called directly, so its code runs even when the emptied list
                ' raises no selection change.
                Call lstSchedReports_SelectedIndexChanged(lstSchedReports, New System.EventArgs())
            End If
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Public Sub mnuSched_Edit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_Edit.Click
        EditSchedule()
    End Sub

    ''' <summary>
    ''' Flips the check mark and stores "0" or "1" under frmMain_SchedEnabled; the timer is not
    ''' started or stopped here.
    ''' </summary>
    Public Sub mnuSched_Enabled_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_Enabled.Click
        If mnuSched_Enabled.Checked = True Then
            mnuSched_Enabled.Checked = False
            SaveSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabled", "0")
        Else
            mnuSched_Enabled.Checked = True
            SaveSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabled", "1")
        End If
    End Sub

    ''' <summary>
    ''' This flag is written to the settings INI file under Scheduler, not to the per-user settings
    ''' used by the item above.
    ''' </summary>
    Public Sub mnuSched_ServiceEnabled_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_ServiceEnabled.Click
        Dim objINI As New clsINI
        If mnuSched_ServiceEnabled.Checked = True Then
            mnuSched_ServiceEnabled.Checked = False
            objINI.WriteINI(pstrSettings, "Scheduler", "ServiceEnabled", "0")
        Else
            mnuSched_ServiceEnabled.Checked = True
            objINI.WriteINI(pstrSettings, "Scheduler", "ServiceEnabled", "1")
        End If
    End Sub

    Public Sub mnuSched_ServiceLog_Level0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_ServiceLog_Level0.Click
        SetLogLevel(0)
    End Sub

    Public Sub mnuSched_ServiceLog_Level1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_ServiceLog_Level1.Click
        SetLogLevel(1)
    End Sub

    Public Sub mnuSched_ServiceLog_Level2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_ServiceLog_Level2.Click
        SetLogLevel(2)
    End Sub

    Public Sub mnuSched_ServiceLog_Level3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_ServiceLog_Level3.Click
        SetLogLevel(3)
    End Sub

    ''' <summary>
    ''' Clears all four level checks and then checks the one matching intLogLevel. A value outside
    ''' 0-3 leaves none checked but is still written. Example: 2 checks Level2 and writes "2" to
    ''' [Service] LogLevel. Because 2 is above 0, it also makes sure a LogFile exists and shows its
    ''' path.
    ''' </summary>
    Private Sub SetLogLevel(ByVal intLogLevel As Short)
        Dim objINI As New clsINI
        mnuSched_ServiceLog_Level0.Checked = False
        mnuSched_ServiceLog_Level1.Checked = False
        mnuSched_ServiceLog_Level2.Checked = False
        mnuSched_ServiceLog_Level3.Checked = False
        Select Case intLogLevel
            Case 0
                mnuSched_ServiceLog_Level0.Checked = True
            Case 1
                mnuSched_ServiceLog_Level1.Checked = True
            Case 2
                mnuSched_ServiceLog_Level2.Checked = True
            Case 3
                mnuSched_ServiceLog_Level3.Checked = True
        End Select
        objINI.WriteINI(pstrSettings, "Service", "LogLevel", intLogLevel.ToString)
        If intLogLevel > 0 Then
            ' An empty LogFile gets a default that holds the <DATA> token. The message below shows
            ' the path after Rep_Path_Var has handled that token.
            If objINI.ReadINI(pstrSettings, "Service", "LogFile", "") = "" Then
                objINI.WriteINI(pstrSettings, "Service", "LogFile", "<DATA>\ServiceLog.log")
            End If

            Dim objFile As New clsMiscFunctions
            ' The path is shown each time a level above 0 is chosen, including when LogFile was
            ' already set.
            MessageBox.Show("Log File:" & vbNewLine & objFile.Rep_Path_Var(objINI.ReadINI(pstrSettings, "Service", "LogFile", ""), pstrDataPath, "<DATA>"), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Public Sub mnuSched_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_New.Click
        NewSchedule()
    End Sub
    Public Sub mnuSched_Run_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_Run.Click
        RunScheduleNow()
    End Sub

    Private Sub tsbSched_RunNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSched_RunNow.Click
        RunScheduleNow()
    End Sub

    ''' <summary>
    ''' Builds a clsReport from the values currently in the editor controls, not from the saved
    ''' schedule row, so unsaved edits take part. It runs the report with a progress display and
    ''' shows an error when the result is not Ran. With Option Strict Off, the CheckState values,
    ''' SelectedIndex values and the copies text are converted implicitly to whatever types the
    ''' properties declare.
    ''' </summary>
    Private Sub RunScheduleNow()
        Try
            Dim lang As New clsLanguage
            Dim objReport As New clsReport
            With objReport
                .SchedName = txtSched_SchedName.Text
                .SchedOwner = cboSched_EmailAccount.Text
                .ReportFileName = txtSched_ReportFile.Text
                ' SelectedIndex is -1 when the combo box has no selection.
                .Mode = cboSched_Type.SelectedIndex
                .ExportFormatIndex = cboSched_ExportFormat.SelectedIndex
                .PrintOut = chkSched_Print.CheckState
                .PrintCopies = txtSched_PrintCopies.Text
                .ExportFile = txtSched_ExportFile.Text
                .Overwrite = chkSched_Overwrite.CheckState
                .Mail = chkSched_Email_File.CheckState
                .MailTo = txtSched_Email_To.Text
                .MailCc = txtSched_Email_Cc.Text
                .MailBcc = txtSched_Email_Bcc.Text
                .MailSubject = txtSched_Email_Subject.Text
                .MailBody = txtSched_Email_Text.Text
                .MailType = cboSched_EmailType.Text
                .SchedID = pintSchedID
                .DB_UserName = txtSchedUserName.Text
                .DB_Password = txtSchedPassword.Text
                .RunMode = "Auto"
                .AttachReport = chkSched_Attach.CheckState
                .MailEmbedHTML = chkSched_HTML_Email_Body.CheckState
                ' Export options are looked up by pintSchedID, the same ID that CopySchedule
                ' writes its copied option rows under.
                Set_Export_Options(objReport, pintSchedID)
                ' An empty pstrPrinter leaves PrinterName at the value clsReport already holds.
                If pstrPrinter <> "" Then .PrinterName = pstrPrinter
                .EncryptFile = chkSched_EncryptFile.CheckState
                .DeleteExportedFile = chkSched_DeleteExportedFile.CheckState
                .DontEmailEmpty = chkSched_DontEmailEmpty.CheckState

                ' A {Sched} token in the loaded string is replaced by the schedule name; {Time} is
                ' handed to PB_Start unchanged.
                PB_Start(lang.LoadLangString(Me, "RunningSchedule", "Running schedule: " & txtSched_SchedName.Text & " ({Time} seconds)").Replace("{Sched}", txtSched_SchedName.Text))

                .RunReport()

                ' Three outcomes: Ran shows nothing; Failed shows the details plus the error
                ' description, number and line; any other result shows only the details text.
                If .Result <> clsReport.ReportResult.Ran Then

                    If .Result <> clsReport.ReportResult.Failed Then
                        MessageBox.Show(lang.MsgStringFrm(Me, "RunError1", "There was a problem running this report.") & vbNewLine & vbNewLine & lang.MsgStringFrm(Me, "RunError2", "Details:") & " " & .ResultText, lang.MsgTitleFrm(Me, "RunError", "Run Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show(lang.MsgStringFrm(Me, "RunError1", "There was a problem running this report.") & vbNewLine & vbNewLine & lang.MsgStringFrm(Me, "RunError2", "Details:") & " " & .ResultText & vbNewLine & vbNewLine & .ErrorDesc & vbNewLine & lang.MsgStringFrm(Me, "RunError3", "Error:") & " " & .ErrorNum & vbNewLine & lang.MsgStringFrm(Me, "RunError4", "Line:") & " " & .ErrorLine, lang.MsgTitleFrm(Me, "RunError", "Run Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                End If

                ' Runs after any result RunReport returns without throwing, and shows the name
                ' with the result text. An exception skips straight to the Catch.
                PB_Stop(txtSched_SchedName.Text & " - " & .ResultText)

            End With
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try

    End Sub
    Public Sub mnuTools_CommandWizard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTools_CommandWizard.Click
        My.Forms.frmCommandWizard.ShowDialog()
    End Sub
    Public Sub mnuTools_EmailAdress_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTools_EmailAdress.Click
        ' Shown non-modally, unlike the dialogs opened with ShowDialog below.
        Call frmContacts.Show()
    End Sub
    Public Sub mnuTools_ServerInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTools_ServerInfo.Click
        ' ID 0 opens the shared server entries, the same rows DeleteScheduleAll keeps.
        With frmServerInfo
            .intSchedID = 0
            .Show()
        End With
    End Sub
    Public Sub mnuTools_Variables_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTools_Variables.Click
        frmVariables.Show()
    End Sub
    Private Sub mnuTools_EmailAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTools_EmailAccounts.Click
        frmEmailAccounts.ShowDialog()
    End Sub
    Private Sub mnuTools_Users_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTools_Users.Click
        frmUsers.ShowDialog()
    End Sub
    Private Sub mnuTools_Barcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTools_Barcode.Click
        frmBarcodeConfig.ShowDialog()
    End Sub

    ''' <summary>
    ''' The two alignment items are kept mutually exclusive by setting both check marks on every
    ''' click.
    ''' </summary>
    Private Sub mnuView_TabPos_Top_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_TabPos_Top.Click
        ' FormClosed saves the position from the alignment.
        mnuView_TabPos_Top.Checked = True
        mnuView_TabPos_Bottom.Checked = False
        tabMain.Alignment = TabAlignment.Top
    End Sub

    Private Sub mnuView_TabPos_Bottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_TabPos_Bottom.Click
        mnuView_TabPos_Top.Checked = False
        mnuView_TabPos_Bottom.Checked = True
        tabMain.Alignment = TabAlignment.Bottom
    End Sub

    Private Sub mnuFile_DataOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_DataOpenFolder.Click
        Try
            ' Starting a folder path opens it in the shell's file browser; failures go to
            ' clsException.
            Process.Start(pstrDataPath)
        Catch ex As Exception
            Dim objError As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub mnuFile_DataCompact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_DataCompact.Click
        Dim lang As New clsLanguage
        Dim dbCon As New clsDatabase
        ' The same call FormClosed makes every 30 days.
        If dbCon.CompactDB_CE(pstrDataPath & "\Report.sdf", "<DB_PASSWORD>", True) Then
            MessageBox.Show(lang.MsgStringFrm(Me, "CompactDone", "The data file has been compacted."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(lang.MsgStringFrm(Me, "CompactError", "The data file could not be compacted."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub mnuFile_DataBackupNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_DataBackupNow.Click
        Dim lang As New clsLanguage
        Dim objBackup As New clsBackup
        ' Only the returned Boolean decides which message is shown.
        If objBackup.BackupReportDB("") Then
            MessageBox.Show(lang.MsgStringFrm(Me, "BackupDone", "A backup of the data file has been saved in the data folder."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(lang.MsgStringFrm(Me, "BackupError", "The backup could not be made."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub mnuFile_DataRestoreBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_DataRestoreBackup.Click
        Dim lang As New clsLanguage
        Dim objBackup As New clsBackup
        With cdlExportFileOpen
            .Filter = "Data file backups (Report*.sdf)|Report*.sdf|All Files (*.*)|*.*"
            .InitialDirectory = pstrDataPath
            .Title = "Restore backup"
            ' Cancelling returns before anything is restored or reloaded.
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' The data file in use is backed up before the chosen one replaces it.
            If objBackup.RestoreBackupReportDB(.FileName) Then
                ' After the data file is swapped, both the schedule list and the recent list are
                ' fully reloaded from it.
                Fill_Sched_List("")
                RefreshRecent(True)
                MessageBox.Show(lang.MsgStringFrm(Me, "RestoreDone", "The backup has been restored."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(lang.MsgStringFrm(Me, "RestoreError", "The backup could not be restored."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End With
    End Sub

    Private Sub mnuFile_DataRestoreBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_DataRestoreBlank.Click
        Dim lang As New clsLanguage
        Dim objBackup As New clsBackup
        ' Only a Yes answer goes on to replace the data file.
        If MessageBox.Show(lang.MsgStringFrm(Me, "RestoreBlankPmt", "This replaces the data file with a blank one; the current one is backed up first." & vbNewLine & vbNewLine & "Do you want to continue?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If objBackup.RestoreBlankReportDB() Then
                Fill_Sched_List("")
                RefreshRecent(True)
                MessageBox.Show(lang.MsgStringFrm(Me, "RestoreBlankDone", "The blank data file is now in use."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' A failure here reuses the general restore error text.
                MessageBox.Show(lang.MsgStringFrm(Me, "RestoreError", "The backup could not be restored."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub mnuFile_ImportOldSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_ImportOldSettings.Click
        With cdlExportFileOpen
            .Filter = "Old data file (Report.mdb)|*.mdb|All Files (*.*)|*.*"
            .InitialDirectory = pstrDataPath
            .Title = "Import schedules and settings from an old Report.mdb file"
            ' Cancelling exits before the import. The two reloads after the With block therefore
            ' run only once a file has been chosen and CopyDataFilesManual has returned.
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            CopyDataFilesManual(.FileName)
        End With
        Fill_Sched_List("")
        RefreshRecent(True)
    End Sub

    Private Sub mnuFile_SchedReportCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SchedReportCSV.Click
        With cdlExportFileSave
            .Filter = "Comma separated values (*.csv)|*.csv|All Files (*.*)|*.*"
            .InitialDirectory = pstrDataPath
            .Title = "Export the schedule list"
            If .ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Dim objCSV As New clsCSVExport
            ' The output path must be set before SchedToCSV writes the list.
            objCSV.OutputFile = .FileName
            objCSV.SchedToCSV()
        End With
    End Sub

    Public Sub mnuView_RefreshRecent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuView_RefreshRecent.Click
        RefreshRecent(True)
    End Sub

    ''' <summary>
    ''' Saves the tree settings, rebuilds the report file list, then fills the recent list, in that
    ''' order. The flag goes to Fill_Recent. The add handler passes False, while restore, import and
    ''' the View menu pass True.
    ''' </summary>
    Private Sub RefreshRecent(Optional ByVal boolFullRefresh As Boolean = False)
        SaveTreeSettings()
        Report_File_List()
        Fill_Recent(boolFullRefresh)
    End Sub

    Public Sub mnuView_QL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuView_QL.Click
        ' Shows the first tab and swaps the menu items, so only the item for the other tab is
        ' visible.
        tabMain.SelectedIndex = 0
        mnuView_QL.Visible = False
        mnuView_RS.Visible = True
    End Sub

    Public Sub mnuView_RS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuView_RS.Click
        ' Mirror of the item above: shows the second tab and hides its own item.
        tabMain.SelectedIndex = 1
        mnuView_RS.Visible = False
        mnuView_QL.Visible = True
    End Sub

    Private Sub mnuView_StatusBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_StatusBar.Click
        StatusBarSetVis()
    End Sub

    ''' <summary>
    ''' Toggles the status strip from the current check state and keeps the check mark in step.
    ''' ResizeForm then runs so the layout accounts for the strip being shown or hidden.
    ''' </summary>
    Private Sub StatusBarSetVis()
        If mnuView_StatusBar.Checked = False Then
            stsStatusStrip.Visible = True
            mnuView_StatusBar.Checked = True
        Else
            stsStatusStrip.Visible = False
            mnuView_StatusBar.Checked = False
        End If
        ResizeForm()
    End Sub

    Private Sub optPreview_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optPreview.MouseUp
        ' Show_Frames runs when the mouse is released on any of the three output options.
        Show_Frames()
    End Sub
    Private Sub optQuickPrint_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optQuickPrint.MouseUp
        Show_Frames()
    End Sub
    Private Sub optExport_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optExport.MouseUp
        Show_Frames()
    End Sub
End Class
