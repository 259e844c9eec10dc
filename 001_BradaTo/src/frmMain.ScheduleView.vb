' Runs the schedule page of the main form. When a schedule is picked, it reads that row of
' tblSchedule from the report database into the edit controls, loads the schedule's parameters
' into a grid backed by an editable table, and sets the toolbar and credential-field state. The
' field pintSchedID links the steps: ViewSchedule sets it, and ClearSchedule sets it to -1.
' Fill_Param_Grid, RefreshStats, the server-info check and the parameter menu handlers all read
' it. dtReportParams and adReportParams are rebuilt by Fill_Param_Grid and edited in place by the
' parameter menu handlers. The rest handles list keys and the right-click menu, file import and
' export, registration and update launching, and every caught error goes to clsException.
#Region "Imports"
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports BradaTo_Common
#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Public Methods"
    ''' <summary>
    ''' Copies each column of the matching tblSchedule row onto its control. It returns at once when
    ''' no list text is selected or when strSchedEditMode is "Copy", so the controls are not
    ''' overwritten from the database while a copy is being edited.
    ''' </summary>
    Private Sub ViewSchedule()
        Try
            If lstSchedReports.Text = "" Or strSchedEditMode = "Copy" Then Exit Sub

            Dim objDB As New clsDatabase
            ' The selected name goes into an N'' literal with each single quote doubled, so a name
            ' like O'Neil becomes O''Neil and the query text stays valid.
            Dim ds As New SqlCeDataAdapter("SELECT * FROM tblSchedule WHERE SchedName=N'" & lstSchedReports.Text.Replace("'", "''") & "'", objDB.ReportSDF)
            Dim dt As New DataTable

            ds.Fill(dt)

            ' With no matching row, the Else branch clears the form and disables the toolbar. If
            ' several rows share the name, each one is loaded in turn and the last one wins,
            ' because every control is overwritten on each pass.
            If dt.Rows.Count > 0 Then
                intSchedIndex = lstSchedReports.SelectedIndex

                For Each dr As DataRow In dt.Rows
                    ' This must be set before Fill_Param_Grid and the tblServerInfo check further
                    ' down, because both filter on it.
                    pintSchedID = dr.Item("ID")

                    ' ToString turns DBNull into an empty string, so this one test covers both
                    ' null and empty columns. Either branch leaves the box holding the column text
                    ' or an empty string.
                    If dr.Item("DB_UserName").ToString <> "" Then
                        txtSchedUserName.Text = dr.Item("DB_UserName").ToString
                    Else
                        txtSchedUserName.Text = ""
                    End If

                    If dr.Item("DB_Password").ToString <> "" Then
                        txtSchedPassword.Text = dr.Item("DB_Password").ToString
                    Else
                        txtSchedPassword.Text = ""
                    End If

                    ' Boolean columns are used directly as conditions. A DBNull value fails the
                    ' conversion and jumps to the Catch, and every control after that point keeps
                    ' its previous value.
                    If dr.Item("Enabled") Then
                        chkSched_Enabled.CheckState = CheckState.Checked
                    Else
                        chkSched_Enabled.CheckState = CheckState.Unchecked
                    End If

                    txtSched_SchedName.Text = dr.Item("SchedName").ToString
                    ' The stored SchedTypeID is used as a list position, so it has to match the
                    ' item order of cboSched_Type. A value outside the list throws and is reported
                    ' through the Catch.
                    cboSched_Type.SelectedIndex = dr.Item("SchedTypeID")
                    txtSched_ReportFile.Text = dr.Item("ReportFile").ToString

                    If dr.Item("LastRun").ToString <> "" Then
                        txtSched_LastRun.Text = dr.Item("LastRun").ToString
                    Else
                        txtSched_LastRun.Text = ""
                    End If

                    If dr.Item("NextRun").ToString <> "" Then
                        txtSched_NextRun.Text = dr.Item("NextRun").ToString
                    Else
                        txtSched_NextRun.Text = ""
                    End If

                    If dr.Item("LastResult").ToString <> "" Then
                        txtSched_LastResult.Text = dr.Item("LastResult").ToString
                    Else
                        txtSched_LastResult.Text = ""
                    End If

                    cboSched_SchedUnit.SelectedIndex = dr.Item("SchedUnitID")
                    txtSched_SchedIncrement.Text = dr.Item("SchedIncrement").ToString

                    ' The stored start date is shown only when the unit index is above 1. Unit
                    ' indexes 0 and 1 show the current date instead.
                    If cboSched_SchedUnit.SelectedIndex > 1 Then
                        dtSched_StartDate.Value = dr.Item("StartDate")
                    Else
                        dtSched_StartDate.Value = Date.Now
                    End If

                    dtSched_StartTime.Value = dr.Item("StartTime")
                    txtSched_SchedMinPastHr.Text = dr.Item("MinPastHr").ToString

                    ' Set days of the week here
                    If dr.Item("Day_Sun") Then
                        chkSched_Sun.CheckState = CheckState.Checked
                    Else
                        chkSched_Sun.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("Day_Mon") Then
                        chkSched_Mon.CheckState = CheckState.Checked
                    Else
                        chkSched_Mon.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("Day_Tue") Then
                        chkSched_Tue.CheckState = CheckState.Checked
                    Else
                        chkSched_Tue.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("Day_Wed") Then
                        chkSched_Wed.CheckState = CheckState.Checked
                    Else
                        chkSched_Wed.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("Day_Thu") Then
                        chkSched_Thu.CheckState = CheckState.Checked
                    Else
                        chkSched_Thu.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("Day_Fri") Then
                        chkSched_Fri.CheckState = CheckState.Checked
                    Else
                        chkSched_Fri.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("Day_Sat") Then
                        chkSched_Sat.CheckState = CheckState.Checked
                    Else
                        chkSched_Sat.CheckState = CheckState.Unchecked
                    End If

                    ' Like the type and unit IDs, ExportFormatID is taken as an item position in
                    ' its combo box.
                    cboSched_ExportFormat.SelectedIndex = dr.Item("ExportFormatID")

                    If dr.Item("ExportFile").ToString <> "" Then
                        txtSched_ExportFile.Text = dr.Item("ExportFile").ToString
                    Else
                        txtSched_ExportFile.Text = ""
                    End If

                    If dr.Item("Email_File") Then
                        chkSched_Email_File.CheckState = CheckState.Checked
                    Else
                        chkSched_Email_File.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("OverwriteFile") Then
                        chkSched_Overwrite.CheckState = CheckState.Checked
                    Else
                        chkSched_Overwrite.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("EncryptFile") Then
                        chkSched_EncryptFile.CheckState = CheckState.Checked
                    Else
                        chkSched_EncryptFile.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("ExportFileDelete") Then
                        chkSched_DeleteExportedFile.CheckState = CheckState.Checked
                    Else
                        chkSched_DeleteExportedFile.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("DontSendBlank") Then
                        chkSched_DontEmailEmpty.CheckState = CheckState.Checked
                    Else
                        chkSched_DontEmailEmpty.CheckState = CheckState.Unchecked
                    End If

                    If dr.Item("Print") Then
                        chkSched_Print.CheckState = CheckState.Checked
                    Else
                        chkSched_Print.CheckState = CheckState.Unchecked
                    End If

                    ' An empty PrintCopies shows "1", the same default that ClearSchedule uses.
                    If dr.Item("PrintCopies").ToString <> "" Then
                        txtSched_PrintCopies.Text = dr.Item("PrintCopies").ToString
                    Else
                        txtSched_PrintCopies.Text = "1"
                    End If

                    If dr.Item("Printer").ToString <> "" Then
                        ' The printer is kept in the pstrPrinter field rather than in a control on
                        ' this page.
                        pstrPrinter = dr.Item("Printer").ToString
                    Else
                        pstrPrinter = ""
                    End If

                    ' Setting Text selects the combo item whose text matches the stored value,
                    ' rather than selecting by position.
                    cboSched_EmailType.Text = dr.Item("Email_Type").ToString

                    If dr.Item("UserName").ToString <> "" Then
                        cboSched_EmailAccount.Text = dr.Item("UserName").ToString
                    Else
                        cboSched_EmailAccount.Text = ""
                    End If

                    If dr.Item("Email_To").ToString <> "" Then
                        txtSched_Email_To.Text = dr.Item("Email_To").ToString
                    Else
                        txtSched_Email_To.Text = ""
                    End If

                    If dr.Item("Email_Cc").ToString <> "" Then
                        txtSched_Email_Cc.Text = dr.Item("Email_Cc").ToString
                    Else
                        txtSched_Email_Cc.Text = ""
                    End If

                    If dr.Item("Email_Bcc").ToString <> "" Then
                        txtSched_Email_Bcc.Text = dr.Item("Email_Bcc").ToString
                    Else
                        txtSched_Email_Bcc.Text = ""
                    End If

                    If dr.Item("Email_Subject").ToString <> "" Then
                        txtSched_Email_Subject.Text = dr.Item("Email_Subject").ToString
                    Else
                        txtSched_Email_Subject.Text = ""
                    End If

                    ' AttachFile is assigned straight to Checked. A DBNull here throws, the same
                    ' as with the CheckState columns above.
                    chkSched_Attach.Checked = dr.Item("AttachFile")

                    If dr.Item("Email_Text").ToString <> "" Then
                        txtSched_Email_Text.Text = dr.Item("Email_Text").ToString
                    Else
                        txtSched_Email_Text.Text = ""
                    End If

                    If dr.Item("HTML_EmbedEmail") Then
                        chkSched_HTML_Email_Body.CheckState = CheckState.Checked
                    Else
                        chkSched_HTML_Email_Body.CheckState = CheckState.Unchecked
                    End If

                    ' This relies on pintSchedID having been set from this row a few lines above.
                    Fill_Param_Grid()

                    ' enable toolbar buttons
                    tsbSched_Edit.Enabled = True
                    tsbSched_Copy.Enabled = True
                    tsbSched_Delete.Enabled = True
                    tsbSched_RunNow.Enabled = True

                    Dim objRS As New clsRecordSet
                    ' When tblServerInfo has rows for this schedule, both credential boxes get the
                    ' ButtonFace background. Otherwise the background follows the boxes' ReadOnly
                    ' state: Window when editable, ButtonFace when not.
                    If objRS.CheckForRecords("SELECT * FROM tblServerInfo WHERE SchedID=" & pintSchedID, objDB.ReportSDF) = True Then
                        txtSchedUserName.BackColor = SystemColors.ButtonFace
                        txtSchedPassword.BackColor = SystemColors.ButtonFace
                    Else
                        If txtSchedUserName.ReadOnly = False Then
                            txtSchedUserName.BackColor = SystemColors.Window
                            txtSchedPassword.BackColor = SystemColors.Window
                        Else
                            txtSchedUserName.BackColor = SystemColors.ButtonFace
                            txtSchedPassword.BackColor = SystemColors.ButtonFace
                        End If
                    End If

                    ' Calls the export-format change handler directly, so whatever it adjusts for
                    ' the selected format runs against the values just loaded.
                    cboSched_ExportFormat_SelectedIndexChanged(cboSched_ExportFormat, New System.EventArgs())
                Next dr
            Else
                ' ClearSchedule also resets pintSchedID to -1.
                ClearSchedule()

                'disable buttons
                tsbSched_Edit.Enabled = False
                tsbSched_Copy.Enabled = False
                tsbSched_Delete.Enabled = False
                tsbSched_RunNow.Enabled = False

                ' Clear parameter grid
                If dtReportParams IsNot Nothing Then dtReportParams.Clear()
            End If
        Catch ex As Exception
            ' Each Catch in this file hands the exception, two True flags and the form's ToString
            ' text to clsException.
            Dim objException As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new adapter and a new table on every call and rebinds the grid to them. Rows come
    ''' in SortOrder order, and ID breaks ties so the order stays stable.
    ''' </summary>
    Private Sub Fill_Param_Grid()
        Try
            Dim objDB As New clsDatabase
            adReportParams = New SqlCeDataAdapter("SELECT ParamNum,ParamVal" _
            & ",SchedID,ID FROM tblReportParameters WHERE SchedID=" & pintSchedID _
            & " ORDER BY SortOrder,ID", objDB.ReportSDF)
            dtReportParams = New DataTable
            adReportParams.Fill(dtReportParams)

            ' The command builder attaches to adReportParams and produces insert, update and
            ' delete commands from the SELECT. A later Update on that adapter can then write the
            ' grid's edits back.
            Dim xNewCmd As New SqlCeCommandBuilder(adReportParams)

            grdReportParams.DataSource = dtReportParams
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the report schedule statistics on the schedule page
    ''' </summary>
    Private Sub RefreshStats()
        ' Re-reads only the three run columns, matched by pintSchedID rather than by name, so the
        ' values come from the schedule ViewSchedule last loaded. The list-text check only
        ' confirms that something is selected. If no row is found, the boxes keep their old text.
        Try
            If lstSchedReports.Text <> "" Then
                Dim objDB As New clsDatabase
                Dim da As New SqlCeDataAdapter("SELECT LastRun,NextRun,LastResult FROM tblSchedule WHERE ID=" & pintSchedID, objDB.ReportSDF)
                Dim dt As New DataTable

                da.Fill(dt)

                If dt.Rows.Count > 0 Then

                    For Each dr As DataRow In dt.Rows
                        If dr.Item("LastRun").ToString <> "" Then
                            txtSched_LastRun.Text = dr.Item("LastRun").ToString
                        Else
                            txtSched_LastRun.Text = ""
                        End If

                        If dr.Item("NextRun").ToString <> "" Then
                            txtSched_NextRun.Text = dr.Item("NextRun").ToString
                        Else
                            txtSched_NextRun.Text = ""
                        End If

                        If dr.Item("LastResult").ToString <> "" Then
                            txtSched_LastResult.Text = dr.Item("LastResult").ToString
                        Else
                            txtSched_LastResult.Text = ""
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, ToString)
        End Try
    End Sub
#End Region

#Region "Control events"
    ''' <summary>
    ''' Puts every control back to its default for a schedule not yet stored. Enabled, overwrite and
    ''' attach start checked, the increment and print copies start at 1, the email type starts at
    ''' index 1, and the account starts as the current user from clsMiscFunctions. Sched_Frames runs
    ''' last.
    ''' </summary>
    Private Sub ClearSchedule()
        Try
            Dim m As New clsMiscFunctions

            ' server info
            pintSchedID = -1
            txtSchedUserName.Text = ""
            txtSchedPassword.Text = ""

            chkSched_Enabled.CheckState = CheckState.Checked
            txtSched_SchedName.Text = ""
            cboSched_Type.SelectedIndex = 0
            txtSched_ReportFile.Text = ""
            txtSched_LastRun.Text = ""
            txtSched_NextRun.Text = ""
            txtSched_LastResult.Text = ""
            cboSched_SchedUnit.SelectedIndex = 0
            txtSched_SchedIncrement.Text = "1"
            dtSched_StartTime.Value = Now
            txtSched_SchedMinPastHr.Text = "0"
            dtSched_StartDate.Value = Today

            chkSched_Sun.CheckState = CheckState.Unchecked
            chkSched_Mon.CheckState = CheckState.Unchecked
            chkSched_Tue.CheckState = CheckState.Unchecked
            chkSched_Wed.CheckState = CheckState.Unchecked
            chkSched_Thu.CheckState = CheckState.Unchecked
            chkSched_Fri.CheckState = CheckState.Unchecked
            chkSched_Sat.CheckState = CheckState.Unchecked

            cboSched_ExportFormat.SelectedIndex = 0
            txtSched_ExportFile.Text = ""
            chkSched_Email_File.CheckState = CheckState.Unchecked
            chkSched_Overwrite.CheckState = CheckState.Checked
            chkSched_EncryptFile.CheckState = CheckState.Unchecked
            chkSched_DeleteExportedFile.CheckState = CheckState.Unchecked
            chkSched_Print.CheckState = CheckState.Unchecked
            txtSched_PrintCopies.Text = "1"
            chkSched_DontEmailEmpty.CheckState = CheckState.Unchecked
            cboSched_EmailType.SelectedIndex = 1
            cboSched_EmailAccount.Text = m.CurrentUser()
            txtSched_Email_To.Text = ""
            txtSched_Email_Cc.Text = ""
            txtSched_Email_Bcc.Text = ""
            txtSched_Email_Subject.Text = ""
            chkSched_Attach.Checked = True
            txtSched_Email_Text.Text = ""
            chkSched_HTML_Email_Body.CheckState = CheckState.Unchecked
            Sched_Frames()
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key reuses the context-menu delete handler, and the Insert key starts a new
    ''' schedule. Other keys do nothing.
    ''' </summary>
    Private Sub lstSchedReports_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstSchedReports.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Delete
                ' delete the schedule
                mnuSched_Delete_Click(mnuSched_Delete, New System.EventArgs())


            Case System.Windows.Forms.Keys.Insert
                ' new schedule
                NewSchedule()
        End Select

    End Sub

    ''' <summary>
    ''' Acts on right-clicks only. It enables or disables the schedule menu items by whether a list
    ''' item is selected, sets two check marks from stored settings, and shows the service-log item
    ''' only when the log file exists.
    ''' </summary>
    Private Sub lstSchedReports_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstSchedReports.MouseUp
        Try
            Dim Button As Integer = eventArgs.Button
            Dim objINI As New clsINI
            If Button = System.Windows.Forms.MouseButtons.Right Then
                If lstSchedReports.SelectedIndex < 0 Then
                    mnuSched_Run.Enabled = False
                    mnuSched_Edit.Enabled = False
                    mnuSched_ChangeNextRun.Enabled = False
                    mnuSched_Copy.Enabled = False
                    mnuSched_Delete.Enabled = False
                    mnuSched_ViewLog.Enabled = False
                Else
                    mnuSched_Run.Enabled = True
                    mnuSched_Edit.Enabled = True
                    mnuSched_ChangeNextRun.Enabled = True
                    mnuSched_Copy.Enabled = True
                    mnuSched_Delete.Enabled = True
                    mnuSched_ViewLog.Enabled = True
                End If

                ' GetSetting returns a string that defaults to "1". VB converts the numeric string
                ' to Boolean, so a missing setting shows as checked.
                mnuSched_Enabled.Checked = GetSetting(modGlobalSettings.pstrAppTitle, "Settings", "frmMain_SchedEnabled", "1")
                mnuSched_ServiceEnabled.Checked = CType(objINI.ReadINI(modGlobalSettings.pstrSettings, "Scheduler", "ServiceEnabled", "1"), Boolean)

                Dim m As New clsMiscFunctions
                ' The log path read from the INI file goes through Rep_Path_Var with pstrDataPath
                ' and "<DATA>" before its existence is checked.
                If My.Computer.FileSystem.FileExists(m.Rep_Path_Var(objINI.ReadINI(modGlobalSettings.pstrSettings, "Service", "LogFile", ""), pstrDataPath, "<DATA>")) Then
                    mnuSched_ServiceLog_ViewLog.Visible = True
                Else
                    mnuSched_ServiceLog_ViewLog.Visible = False
                End If

                ' The popup opens at the cursor's current screen position, not at a position
                ' relative to the list.
                mnuPop_Sched.Show(System.Windows.Forms.Cursor.Position)
            End If
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' CloseAll=1 is written to the Options section before Close is called, so it is already in
    ''' place when any closing handler runs.
    ''' </summary>
    Public Sub mnuFile_ExitAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_ExitAll.Click
        Dim objINI As New clsINI
        objINI.WriteINI(modGlobalSettings.pstrSettings, "Options", "CloseAll", "1")
        Me.Close()
    End Sub

    Public Sub mnuFile_ExportSched_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_ExportSched.Click
        Export_Schedules()
    End Sub

    ''' <summary>
    ''' A cancelled dialog does nothing. Otherwise the chosen path is handed to frmImportSettings
    ''' through pstrFilePath before it is shown modally.
    ''' </summary>
    Public Sub mnuFile_Import_CSV_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_Import_CSV.Click
        Try
            Dim strFilePath As String = ""

            With cdlExportFileOpen
                .Filter = "Report schedules (*.csv)|*.csv|All Files (*.*)|*.*"
                .InitialDirectory = modGlobalSettings.pstrDataPath
                .Title = "Import contacts from CSV file"

                If .ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
                    strFilePath = .FileName

                    ' open import control
                    frmImportSettings.pstrFilePath = strFilePath
                    frmImportSettings.ShowDialog()
                End If
            End With
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Public Sub mnuFile_ImportOutlook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_ImportOutlook.Click
        Try
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, ToString)
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Public Sub mnuFile_ImportSched_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_ImportSched.Click
        Import_Schedules()
        ' The schedule list is refilled after the import so imported schedules appear. The empty
        ' argument is passed as it stands.
        Fill_Sched_List("")
    End Sub

    ''' <summary>
    ''' The three registration handlers differ only in the pstrMode string ("REG", "QRY" or "RST")
    ''' set on frmRegisterAuto2 before it is shown modally.
    ''' </summary>
    Public Sub mnuFile_Register_Auto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_Register_Auto.Click
        With frmRegisterAuto2
            .pstrMode = "REG"
            .ShowDialog()
        End With
    End Sub

    Public Sub mnuFile_Register_Status_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_Register_Status.Click
        With frmRegisterAuto2
            .pstrMode = "QRY"
            .ShowDialog()
        End With
    End Sub

    Public Sub mnuFile_Register_Unregister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_Register_Unregister.Click
        With frmRegisterAuto2
            .pstrMode = "RST"
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' The form is disposed after the modal dialog closes, so the next access to the default
    ''' instance creates a fresh form.
    ''' </summary>
    Public Sub mnuFile_Register_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_Register.Click
        frmRegister.ShowDialog()
        frmRegister.Dispose()
    End Sub

    Public Sub mnuFile_Register_Code_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile_Register_Code.Click
        frmRegister.ShowDialog()
        frmRegister.Dispose()
    End Sub

    ''' <summary>
    ''' Looks for the update program in pstrAppPath and starts it with Shell, which returns without
    ''' waiting for it to finish. Nothing happens when the file is absent.
    ''' </summary>
    Public Sub mnuHelp_CheckUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_CheckUpdate.Click
        Try
            Dim strUpdate As String = modGlobalSettings.pstrAppPath & "\BradaTo_Update.exe"

            If My.Computer.FileSystem.FileExists(strUpdate) Then
                Shell(strUpdate, AppWinStyle.NormalFocus)
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Opens the parameter dialog in add mode, signalled by a pintParamID of -1. It passes the
    ''' grid's own dtReportParams object, so rows the dialog adds to that table appear in the grid.
    ''' The report path goes through Rep_Path_Var with "" and "&lt;PATH&gt;".
    ''' </summary>
    Public Sub mnuParam_Add_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParam_Add.Click
        Try
            Dim m As New clsMiscFunctions

            With frmParameterZoom
                .pstrReportPath = m.Rep_Path_Var(txtSched_ReportFile.Text, "", "<PATH>")
                .pintParamID = -1
                .pintSchedID = pintSchedID
                .dtParamTable = dtReportParams
                .ShowDialog()
            End With
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Public Sub mnuParam_Zoom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParam_Zoom.Click
        Try
            Dim m As New clsMiscFunctions

            With frmParameterZoom
                .pstrReportPath = m.Rep_Path_Var(txtSched_ReportFile.Text, "", "<PATH>")
                .pintSchedID = pintSchedID
                ' This is the table index of the first selected row's data row, not the database
                ' ID, so rows deleted and hidden from the grid don't shift it. With no selection,
                ' Item(0) throws and the error is reported.
                .pintParamID = dtReportParams.Rows.IndexOf(CType(grdReportParams.SelectedRows.Item(0).DataBoundItem, DataRowView).Row)
                .dtParamTable = dtReportParams
                .ShowDialog()
            End With
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only the first selected row, through its DataRowView. An unchanged row is marked
    ''' Deleted and hidden from the grid, and a newly added row is removed outright. The database is
    ''' untouched until the adapter's Update runs. With no selection, nothing happens.
    ''' </summary>
    Public Sub mnuParam_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParam_Delete.Click
        If grdReportParams.SelectedRows.Count > 0 Then
            Dim drv As DataRowView = TryCast(grdReportParams.SelectedRows.Item(0).DataBoundItem, DataRowView)
            If drv IsNot Nothing Then drv.Delete()
        End If
    End Sub

    Public Sub mnuParam_DeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParam_DeleteAll.Click
        Try
            ' Select() returns an array snapshot of the rows, so deleting inside the loop does not
            ' change the collection being enumerated. Looping over Rows itself would fail once
            ' added rows are removed.
            For Each dr As DataRow In dtReportParams.Select()
                dr.Delete()
            Next
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, ToString)
        End Try
    End Sub


End Class
