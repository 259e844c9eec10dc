' Runs due report schedules on a timer and lays out the schedule editor. On each tmrSchedule tick
' the form picks a run-list query and loads its rows from ReportSDF into a DataTable through a
' SqlCeDataAdapter. For each row it computes and saves the next run time, copies the row's
' settings into a new clsReport and calls RunReport. The result decides whether NextRun stays
' advanced or is rolled back with ErrCnt raised, and EmailErrorReport mails the owner after each
' failure; the same adapter writes every change back. Sched_Frames and Toggle_Day_Checks show,
' hide, place and check the editor's controls from the selected type, unit, export format and day.
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports BradaTo.modGlobalSettings
Imports BradaTo.modLogging
Imports BradaTo.modReportAdmin
Imports BradaTo.modReportExport
Imports BradaTo.modProgBar

Imports BradaTo_Common
Imports BradaTo_Common.enumReportScheduleType
Imports BradaTo_Common.enumReportExportOptions
Imports BradaTo_Common.enumReportExportPaperSizes
Imports BradaTo_Common.enumReportExportPaperOrientations


#End Region

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Scheduler_Functions"

    ''' <summary>
    ''' Scheduler heartbeat. Each tick checks the enabled setting, runs every row of the run list in
    ''' turn, re-aligns the timer to the minute and clears blank server records; any error outside
    ''' the per-schedule Try falls through to the counter-based Catch at the end.
    ''' </summary>
    Private Sub tmrSchedule_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrSchedule.Tick
        Try
            Dim Language As New BradaTo_Common.clsLanguage
            Dim MyIni As New BradaTo_Common.clsINI
            Dim ReportSched As New BradaTo_Common.clsReportScheduler
            Dim MF As New BradaTo_Common.clsMiscFunctions
            Dim strReportName As String
            Dim intExportFormat As Integer
            Dim strSchedName As String
            Dim strSchedOwner As String
            Dim strExportFile As String
            Dim strEmailTo As String
            Dim strEmailCC As String
            Dim strEmailBcc As String
            Dim strEmailSubject As String
            Dim strEmailBody As String
            Dim strEmailType As String
            Dim intPrintCopies As Integer
            Dim intReportMode As Integer
            Dim NextRuntime As Date
            Dim dtLastRunTime As Date
            Dim daRunList As SqlCeDataAdapter
            Dim cb As SqlCeCommandBuilder
            Dim strSQL As String
            Dim dt As DataTable
            Dim dr As DataRow
            Dim strDB_UserName As String
            Dim strDB_Password As String
            Dim intID As Integer
            Dim strPrinterName As String

            Dim boolDeleteExportedFile As Boolean
            Dim PrintOut As Boolean
            Dim boolDontEmailEmpty As Boolean
            Dim boolHTMLEmbedEmail As Boolean
            Dim boolEncryptFile As Boolean
            Dim boolOverwrite As Boolean
            Dim boolEmailFile As Boolean
            Dim sqlDB As clsDatabase
            Dim boolRun As Boolean

            ' Marks the application as running in the registry under General/Running, writing "1"
            ' only when the stored value reads as zero.
            If CDbl(GetSetting(pstrAppTitle, "General", "Running", "0")) = 0 Then
                SaveSetting(pstrAppTitle, "General", "Running", "1")
            End If

            ' These locals are set once per tick, not once per row, so a value read for one
            ' schedule can carry into the next row unless that row overwrites it.
            strSQL = ""

            'Set output options
            intReportMode = 0

            strSchedName = ""
            strSchedOwner = ""
            strReportName = ""
            strExportFile = ""
            strEmailTo = ""
            strEmailCC = ""
            strEmailBcc = ""
            strEmailSubject = ""
            strEmailBody = ""
            strEmailType = ""
            strDB_UserName = ""
            strDB_Password = ""
            strPrinterName = ""

            ' The scheduler only does work when the frmMain_SchedEnabled setting is "1", which is
            ' also the default when the setting is absent; otherwise the tick skips straight to
            ' the timer and cleanup steps.
            If GetSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabled", "1") = "1" Then
                Dim objQueries As New clsQueries

                ' Four query variants: the INI Scheduler/Service flag picks between the SysTray
                ' and the plain run-list query, and pboolShowAllUsers picks between an empty user
                ' argument and the current user's name.
                If MyIni.ReadINI(pstrSettings, "Scheduler", "Service", "0") = "1" Then
                    If pboolShowAllUsers Then
                        strSQL = objQueries.qryScheduleRunListSysTray("")
                        ' Each variant's text carries a {MaxErrors} placeholder that is filled
                        ' with pintMaxErrors before the query reaches the database.
                        strSQL = strSQL.Replace("{MaxErrors}", pintMaxErrors.ToString)
                    Else
                        strSQL = objQueries.qryScheduleRunListSysTray(MF.CurrentUser)
                        strSQL = strSQL.Replace("{MaxErrors}", pintMaxErrors.ToString)
                    End If
                Else
                    If pboolShowAllUsers Then
                        strSQL = objQueries.qryScheduleRunList("")
                        strSQL = strSQL.Replace("{MaxErrors}", pintMaxErrors.ToString)
                    Else
                        strSQL = objQueries.qryScheduleRunList(MF.CurrentUser)
                        strSQL = strSQL.Replace("{MaxErrors}", pintMaxErrors.ToString)

                    End If
                End If
                ' The adapter both fills the table and later saves the edited rows, so it must
                ' stay alive for the whole loop.
                sqlDB = New clsDatabase

                daRunList = New SqlCeDataAdapter(strSQL, sqlDB.ReportSDF)
                dt = New DataTable

                daRunList.Fill(dt)
                ' The command builder lets daRunList.Update make its UPDATE from the SELECT.
                ' SqlCeCommandBuilder needs the selected columns to include a primary key or
                ' unique column.
                cb = New SqlCeCommandBuilder(daRunList)

                ' Picks the singular or plural language string for the due-row count; both fill
                ' {val} with the count, including zero.
                If dt.Rows.Count = 1 Then
                    lblStatusBar.Text = Language.LoadLangString(Me, "CheckingScheduler1", "").Replace("{val}", dt.Rows.Count.ToString)
                Else
                    lblStatusBar.Text = Language.LoadLangString(Me, "CheckingScheduler2", "").Replace("{val}", dt.Rows.Count.ToString)
                End If

                If dt.Rows.Count > 0 Then
                    boolRun = True
                End If

                ' Rows run one after another on the UI thread, so a long report holds up the
                ' remaining schedules and the form until RunReport returns.
                For Each dr In dt.Rows
                    lblStatusBar.Text = pstrAppTitle & " - Running report schedule '" & dr.Item("SchedName").ToString & "'"
                    ' Keeps the due time as loaded so a failed run can put it back and leave the
                    ' schedule due on the next tick.
                    dtLastRunTime = CDate(dr.Item("NextRun"))
                    Try
                    ' The next run is derived from the row's start time, unit, increment, start
                    ' date, minutes past the hour and the seven day flags, in "AUTO" mode. A bad
                    ' or null value in any of these columns makes a cast throw, which the per-row
                    ' Catch counts as a failed run.
                    NextRuntime = ReportSched.Next_Run_Time("AUTO", CDate(dr.Item("StartTime")), CInt(dr.Item("SchedUnitID")), CShort(dr.Item("SchedIncrement")), CDate(dr.Item("StartDate")), CShort(dr.Item("MinPastHr")), CBool(dr.Item("Day_Sun")), CBool(dr.Item("Day_Mon")), CBool(dr.Item("Day_Tue")), CBool(dr.Item("Day_Wed")), CBool(dr.Item("Day_Thu")), CBool(dr.Item("Day_Fri")), CBool(dr.Item("Day_Sat")))

                    ' LastRun and NextRun are saved before the report runs, so the row already
                    ' holds the advanced time while RunReport works. If this schedule throws, the
                    ' Catch below handles it as a failed run and the loop goes on.
                    dr.Item("LastRun") = Date.Now
                    dr.Item("NextRun") = NextRuntime
                    ' Update writes every modified row of dt, which at this point is only the
                    ' current row, so the advanced times are stored before the report starts.
                    daRunList.Update(dt)

                    ' Maps the schedule type to clsReport.Mode: ReportOnly is 0 without printing,
                    ' Print is 1 with PrintOut off and the row's copy count, Export is 2 with
                    ' PrintOut and copies taken from the row. Any other SchedTypeID leaves mode,
                    ' PrintOut and copies as the previous row set them.
                    Select Case CType(dr.Item("SchedTypeID"), Integer)
                        Case eScheduleType.ReportOnly 'Only run report
                            intReportMode = 0
                            PrintOut = False
                        Case eScheduleType.Print 'Print report
                            intReportMode = 1
                            PrintOut = False
                            intPrintCopies = CInt(dr.Item("PrintCopies"))
                        Case eScheduleType.Export 'Export report
                            intReportMode = 2
                            PrintOut = CBool(dr.Item("Print"))
                            intPrintCopies = CInt(dr.Item("PrintCopies"))
                    End Select

                    ' Name, owner and report file are replaced only when the row holds a non-empty
                    ' value; an empty value keeps whatever the previous row in this tick supplied.
                    If dr.Item("SchedName").ToString <> "" Then
                        strSchedName = dr.Item("SchedName").ToString
                    End If

                    If dr.Item("UserName").ToString <> "" Then
                        strSchedOwner = dr.Item("UserName").ToString
                    End If

                    If dr.Item("ReportFile").ToString <> "" Then
                        strReportName = dr.Item("ReportFile").ToString
                    End If

                    ' ExportFormatID is passed through as an index; it is read for every type,
                    ' including rows that do not export.
                    intExportFormat = CInt(dr.Item("ExportFormatID"))

                    ' From here the text columns fall back to "" when empty, so these values never
                    ' carry over from an earlier row.
                    If dr.Item("ExportFile").ToString <> "" Then
                        strExportFile = dr.Item("ExportFile").ToString
                    Else
                        strExportFile = ""
                    End If

                    boolEmailFile = CBool(dr.Item("Email_File"))
                    boolOverwrite = CBool(dr.Item("OverwriteFile"))
                    boolEncryptFile = CBool(dr.Item("EncryptFile"))
                    boolDontEmailEmpty = CBool(dr.Item("DontSendBlank"))

                    If dr.Item("Email_To").ToString <> "" Then
                        strEmailTo = dr.Item("Email_To").ToString
                    Else
                        strEmailTo = ""
                    End If

                    If dr.Item("Email_Cc").ToString <> "" Then
                        strEmailCC = dr.Item("Email_Cc").ToString
                    Else
                        strEmailCC = ""
                    End If

                    If dr.Item("Email_Bcc").ToString <> "" Then
                        strEmailBcc = dr.Item("Email_Bcc").ToString
                    Else
                        strEmailBcc = ""
                    End If

                    If dr.Item("Email_Subject").ToString <> "" Then
                        strEmailSubject = dr.Item("Email_Subject").ToString
                    Else
                        strEmailSubject = ""
                    End If

                    If dr.Item("Email_Text").ToString <> "" Then
                        strEmailBody = dr.Item("Email_Text").ToString
                    Else
                        strEmailBody = ""
                    End If

                    If dr.Item("Email_Type").ToString <> "" Then
                        strEmailType = dr.Item("Email_Type").ToString
                    Else
                        strEmailType = ""
                    End If
                    ' The schedule ID is handed both to clsReport.SchedID and to
                    ' Set_Export_Options below.
                    intID = CInt(dr.Item("ID"))

                    If dr.Item("DB_UserName").ToString <> "" Then
                        strDB_UserName = dr.Item("DB_UserName").ToString
                    Else
                        strDB_UserName = ""
                    End If

                    If dr.Item("DB_Password").ToString <> "" Then
                        strDB_Password = dr.Item("DB_Password").ToString
                    Else
                        strDB_Password = ""
                    End If

                    boolHTMLEmbedEmail = CBool(dr.Item("HTML_EmbedEmail"))

                    If dr.Item("Printer").ToString <> "" Then
                        strPrinterName = dr.Item("Printer").ToString
                    Else
                        strPrinterName = ""
                    End If
                    ' Whether the exported file is deleted comes straight from the row's
                    ' ExportFileDelete flag.
                    boolDeleteExportedFile = CBool(dr.Item("ExportFileDelete"))

                    ' A new clsReport per row, so report state never carries from one schedule to
                    ' the next.
                    Dim clsReportScheduleRun As New clsReport 'class for schedules

                    With clsReportScheduleRun
                        .SchedName = strSchedName
                        .SchedOwner = strSchedOwner
                        .ReportFileName = strReportName
                        .Mode = intReportMode
                        .ExportFormatIndex = intExportFormat
                        .PrintOut = PrintOut
                        .PrintCopies = intPrintCopies
                        .ExportFile = strExportFile
                        .Overwrite = boolOverwrite
                        .EncryptFile = boolEncryptFile
                        .Mail = boolEmailFile
                        .MailTo = strEmailTo
                        .MailCc = strEmailCC
                        .MailBcc = strEmailBcc
                        .MailSubject = strEmailSubject
                        .MailBody = strEmailBody
                        .MailType = strEmailType
                        .DontEmailEmpty = boolDontEmailEmpty
                        .AttachReport = CBool(dr.Item("AttachFile"))
                        .SchedID = intID
                        .DB_UserName = strDB_UserName
                        .DB_Password = strDB_Password
                        .RunMode = "AUTO"
                        .MailEmbedHTML = boolHTMLEmbedEmail

                        ' Export options are applied by schedule ID after the mail settings and
                        ' before the printer and delete-file properties are set.
                        Set_Export_Options(clsReportScheduleRun, intID)

                        .PrinterName = strPrinterName
                        .DeleteExportedFile = boolDeleteExportedFile

                        ' Starts the progress display with the RunningSchedule string; the
                        ' fallback text already holds the schedule name, and {Sched} is replaced
                        ' in whichever text the language lookup returns.
                        PB_Start(Language.LoadLangString(Me, "RunningSchedule", "Running schedule: " & strSchedName & " ({Time} seconds)").Replace("{Sched}", strSchedName))

                        ' RunReport fills Result and ResultText, which the lines below read to
                        ' decide how the row is saved.
                        .RunReport()

                        ' Worked case: a row due at 09:00 for which Next_Run_Time gave 10:00.
                        ' Success keeps 10:00 and sets ErrCnt to 0; any other result puts back
                        ' 09:00 and raises ErrCnt, say from 2 to 3, and the owner is mailed with
                        ' the count 3.
                        If .Result = clsReport.ReportResult.Ran Then
                            dr.Item("NextRun") = NextRuntime
                            dr.Item("ErrCnt") = 0
                        Else
                            dr.Item("NextRun") = dtLastRunTime
                            dr.Item("ErrCnt") = CInt(dr.Item("ErrCnt")) + 1
                            EmailErrorReport(strSchedOwner, strSchedName, CShort(dr.Item("ErrCnt")), .ResultText)
                        End If

                        ' The result text is stored in LastResult whether the run succeeded or
                        ' not.
                        dr("LastResult") = .ResultText()

                        lblStatusBar.Text = lblStatusBar.Text & " - " & .ResultText
                        PB_Stop(strSchedName & " - " & .ResultText)
                    End With
                    Catch exRun As Exception
                        ' The Catch repeats the failure handling from above, reading name and
                        ' owner straight from the row because the locals may not have been set yet
                        ' when the exception occurred, and it stores the exception message as
                        ' LastResult.
                        dr.Item("NextRun") = dtLastRunTime
                        dr.Item("ErrCnt") = CInt(dr.Item("ErrCnt")) + 1
                        EmailErrorReport(dr.Item("UserName").ToString, dr.Item("SchedName").ToString, CShort(dr.Item("ErrCnt")), exRun.Message)
                        dr("LastResult") = exRun.Message
                        lblStatusBar.Text = lblStatusBar.Text & " - " & exRun.Message
                        PB_Stop(dr.Item("SchedName").ToString & " - " & exRun.Message)
                    End Try

                    ' A unit ID of 9 sets Enabled to 0 once the schedule has been tried, whatever
                    ' the outcome; this runs after the Try, so it also follows a failed run.
                    If CInt(dr.Item("SchedUnitID")) = 9 Then
                        dr.Item("Enabled") = 0
                    End If

                    ' Saves the result, the error count and any Enabled change for this row before
                    ' moving to the next one.
                    daRunList.Update(dt)

                Next
            End If

            ' Statistics are refreshed only while the schedule name box is read-only.
            If txtSched_SchedName.ReadOnly = True Then
                RefreshStats()
            End If

            ' Re-aligns the timer only when the stored interval is the 60000 default. For example,
            ' at second 10, lngsecs is 50, so the interval becomes 52000 ms and the next tick
            ' lands near second 2 of the next minute. At seconds 0 to 3, lngsecs is 57 or more and
            ' a plain 60000 ms is used.
            If GetSetting(pstrAppTitle, "Settings", Me.Name & "_SchedTimerInterval", "60000") = "60000" Then
                Dim lngsecs As Integer
                lngsecs = 60 - Second(Now)
                If lngsecs < 57 Then
                    tmrSchedule.Interval = (lngsecs * 1000) + 2000
                Else
                    tmrSchedule.Interval = 60000
                End If
            End If

            ' Starts the title reset timer after every tick that gets this far.
            tmrTitleReset.Enabled = True

            'Try to delete any blank records
            DeleteBlanks()

        Catch ex As Exception
            ' Counts scheduler errors in intSchedTimErr. The first ten each show a status message
            ' with the count; at ten the counter goes back to 0 without a message. It is never
            ' cleared by a good tick, so the cycle repeats every eleven errors.
            If intSchedTimErr < 10 Then
                intSchedTimErr = intSchedTimErr + 1
                lblStatusBar.Text = pstrAppTitle & " - Scheduler error(" & intSchedTimErr & "): " & Erl() & "-" & Err.Number
            Else
                If Err.Number = 3219 Then
                    Debug.Print(TimeOfDay & " - requery error")
                ElseIf Err.Number = -2147217913 Then
                End If
                intSchedTimErr = 0
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs qryDeleteBlankServerInfo against ReportSDF. It has no Try of its own, so an exception
    ''' here reaches the tick's outer Catch.
    ''' </summary>
    Private Sub DeleteBlanks()
        'Try to delete any blank records

        Dim sqlDB As New clsDatabase
        Dim sqlq As New clsQueries

        sqlDB.ExecuteSQL_CE(sqlDB.ReportSDF, sqlq.qryDeleteBlankServerInfo)
    End Sub

	''' <summary>
	''' Recomputes the editor layout from the current combo and check states; it can be called
	''' repeatedly, because each path sets every control it touches.
	''' </summary>
	Private Sub Sched_Frames()
        Try
            ' SelectedIndex is compared with eScheduleType values, so the type combo's item order
            ' must match the enum. Only Export shows the export frame, and the mail frame is shown
            ' with it only when the email-file box is checked.
            Select Case cboSched_Type.SelectedIndex

                Case eScheduleType.ReportOnly
                    '0 - Only run report
                    fraSched_Export.Visible = False
                    fraSched_Email.Visible = False

                Case eScheduleType.Print
                    '1 - Print report
                    fraSched_Export.Visible = False
                    fraSched_Email.Visible = False

                Case eScheduleType.Export
                    '2 - Export report
                    fraSched_Export.Visible = True
                    ' CheckState converts to Boolean here: Unchecked gives False, while Checked
                    ' and Indeterminate give True.
                    fraSched_Email.Visible = chkSched_Email_File.CheckState

                Case Else
                    fraSched_Export.Visible = False
                    fraSched_Email.Visible = False
            End Select

            Dim bShowTime As Boolean = False
            Dim bShowStartDate As Boolean = False
            Dim bShowDayOfWeek As Boolean = False
            Dim bShowScheduleIncrement As Boolean = False
            Dim bShowMinPastHr As Boolean = False

            Dim ReportExportProperties As clsReportExportProperties
            ' 80 is the default top of the start-date row; units that show the day-of-month label
            ' move it down to 107.
            Dim intStartDateTop As Short = 80


            'Unit
            Select Case cboSched_SchedUnit.SelectedIndex
                ' Each unit sets which input groups apply; the flags start False, so a unit that
                ' does not set a flag hides that group. An index matching no case hides every
                ' group and leaves the four unit labels as they were.
                Case eScheduleUnit.Minutes
                    '0 - минуты { Minutes }
                    bShowScheduleIncrement = True
                    lblSched_Minutes.Visible = True
                    lblSched_Hours.Visible = False
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = False

                Case eScheduleUnit.Hours
                    '1 - часы { Hours }
                    bShowScheduleIncrement = True
                    bShowMinPastHr = True
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = True
                    lblSched_MinPast.Visible = True
                    lblSched_DOM.Visible = False

                Case eScheduleUnit.Days
                    '2 - Дни { Days }
                    bShowTime = True
                    bShowStartDate = True
                    bShowDayOfWeek = True
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = True
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = False

                Case eScheduleUnit.Daily
                    '3 - Ежедневно { * Daily }
                    bShowTime = True
                    bShowStartDate = True
                    bShowDayOfWeek = True
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = False
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = False

                Case eScheduleUnit.Weekday
                    '4 - Еженедельно { WeekDay }
                    bShowTime = True
                    bShowStartDate = True
                    bShowDayOfWeek = True
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = False
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = False

                ' Monthly, Monthly_Last and Yearly share one layout: time, start date and the
                ' minutes field, with the day-of-month label shown and the start date shifted
                ' down.
                Case eScheduleUnit.Monthly
                    '5 - Ежемесячно { * Monthly }
                    bShowTime = True
                    bShowStartDate = True
                    bShowMinPastHr = True
                    intStartDateTop = 107
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = False
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = True

                Case eScheduleUnit.Monthly_Last
                    '6 - Каждый последний месяц { * Last Monthly }
                    bShowTime = True
                    bShowStartDate = True
                    bShowMinPastHr = True
                    intStartDateTop = 107
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = False
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = True

                Case eScheduleUnit.Yearly
                    '7 - Ежегодно { * Yearly }
                    bShowTime = True
                    bShowStartDate = True
                    bShowMinPastHr = True
                    intStartDateTop = 107
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = False
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = True

                Case eScheduleUnit.WeeksBetweenRuns
                    '8 - Недели между запусками { Weeks between runs }
                    bShowTime = True
                    bShowStartDate = True
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = True
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = False

                ' Always shows only the start time and start date, so no increment, minutes or day
                ' boxes are visible.
                Case eScheduleUnit.Always
                    '9 - Всегда { * Always }
                    bShowTime = True
                    bShowStartDate = True
                    lblSched_Minutes.Visible = False
                    lblSched_Hours.Visible = False
                    lblSched_MinPast.Visible = False
                    lblSched_DOM.Visible = False
            End Select

            'Startime
            lblSched_StartTime.Visible = bShowTime
            dtSched_StartTime.Visible = bShowTime

            'InitialDate
            lblSched_StartDate.Visible = bShowStartDate
            dtSched_StartDate.Visible = bShowStartDate

            ' The date picker sits 4 units above its label's top, for example at 76 against 80, or
            ' at 103 against 107.
            lblSched_StartDate.Top = intStartDateTop
            dtSched_StartDate.Top = intStartDateTop - 4

            'Dayofweek
            chkSched_Sun.Visible = bShowDayOfWeek
            chkSched_Mon.Visible = bShowDayOfWeek
            chkSched_Tue.Visible = bShowDayOfWeek
            chkSched_Wed.Visible = bShowDayOfWeek
            chkSched_Thu.Visible = bShowDayOfWeek
            chkSched_Fri.Visible = bShowDayOfWeek
            chkSched_Sat.Visible = bShowDayOfWeek

            lblSched_SchedIncrement.Visible = bShowScheduleIncrement
            txtSched_SchedIncrement.Visible = bShowScheduleIncrement

            ' The minutes-past field follows its flag on its own; lblSched_MinPast was already set
            ' in the unit cases.
            txtSched_SchedMinPastHr.Visible = bShowMinPastHr

            'Number of prints
            If chkSched_Print.CheckState = CheckState.Checked Then
                ' The copy count and its label appear only when Print is checked, whatever the
                ' schedule type.
                txtSched_PrintCopies.Visible = True
                lblExportCopies.Visible = True
            Else
                txtSched_PrintCopies.Visible = False
                lblExportCopies.Visible = False
            End If

            ' The printer button is usable only while editing or creating: either an exporting
            ' schedule with Print checked, or a Print-type schedule. In any other mode it is
            ' always disabled.
            If strSchedEditMode = "Edit" Or strSchedEditMode = "New" Then
                If fraSched_Export.Visible = True And chkSched_Print.CheckState = CheckState.Checked Then
                    cmdSched_SelectPrinter.Enabled = True
                ElseIf cboSched_Type.SelectedIndex = eScheduleType.Print Then
                    cmdSched_SelectPrinter.Enabled = True
                Else
                    cmdSched_SelectPrinter.Enabled = False
                End If
            Else
                cmdSched_SelectPrinter.Enabled = False
            End If

            ' Export format properties are built from the format combo index, so that combo's
            ' order must match what clsReportExportProperties expects.
            ReportExportProperties = New clsReportExportProperties(cboSched_ExportFormat.SelectedIndex)

            'Delete file option
            If chkSched_Email_File.CheckState = CheckState.Checked Then
                ' Delete-file and don't-send-empty options only matter when the file is mailed, so
                ' they follow the email-file check.
                chkSched_DeleteExportedFile.Visible = True
                chkSched_DontEmailEmpty.Visible = True
            Else
                chkSched_DeleteExportedFile.Visible = False
                chkSched_DontEmailEmpty.Visible = False
            End If

            'Show the HTML formatting button for creating the email body.
            If ReportExportProperties.IsEmbeddable Then
                ' Embeddable formats move the body box down to 164 to leave room for the HTML
                ' checkbox; in both branches the box's height fills the frame below its top with a
                ' 10-unit margin.
                txtSched_Email_Text.Top = 164
                txtSched_Email_Text.Height = fraSched_Email.Height - txtSched_Email_Text.Top - 10
                ' When the HTML body is chosen, the typed body text is cleared and the box is
                ' greyed.
                If chkSched_HTML_Email_Body.Checked = True Then
                    txtSched_Email_Text.BackColor = System.Drawing.SystemColors.ButtonFace
                    txtSched_Email_Text.Text = ""
                Else
                    If txtSched_Email_Text.ReadOnly = True Then
                        txtSched_Email_Text.BackColor = System.Drawing.SystemColors.ButtonFace
                    Else
                        txtSched_Email_Text.BackColor = System.Drawing.SystemColors.Window
                    End If
                End If
                chkSched_HTML_Email_Body.Visible = True
            Else
                ' A non-embeddable format pulls the body box back up to 140 and hides the HTML
                ' checkbox.
                txtSched_Email_Text.Top = 140
                txtSched_Email_Text.Height = fraSched_Email.Height - txtSched_Email_Text.Top - 10
                chkSched_HTML_Email_Body.Visible = False
                ' Unchecking here keeps a hidden HTML-body choice from staying on after the export
                ' format is changed to one that can't embed.
                chkSched_HTML_Email_Body.CheckState = System.Windows.Forms.CheckState.Unchecked
                If txtSched_Email_Text.ReadOnly = False Then
                    txtSched_Email_Text.BackColor = System.Drawing.SystemColors.Window
                Else
                    txtSched_Email_Text.BackColor = System.Drawing.SystemColors.ButtonFace
                End If
            End If

        Catch ex As Exception
            ' Layout errors go to clsException rather than out of the method, so a bad state
            ' leaves the controls as far as they got.
            Dim clsEx As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

	''' <summary>
	''' For Daily and Weekday units, makes the clicked day the only checked one, like a radio group.
	''' intDay runs from 1 for Sunday to 7 for Saturday, 0 clears every day, and any other value or
	''' unit changes nothing.
	''' </summary>
	Private Sub Toggle_Day_Checks(ByRef intDay As Short)
        Try
            ' For the other units the boxes keep their normal independent toggling.
            If cboSched_SchedUnit.SelectedIndex = eScheduleUnit.Daily Or cboSched_SchedUnit.SelectedIndex = eScheduleUnit.Weekday Then
                Select Case intDay
                    ' Case 0 is not passed by any handler in this file; it unchecks all seven
                    ' boxes.
                    Case 0
                        chkSched_Sun.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Mon.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Tue.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Wed.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Thu.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Fri.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Sat.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Case 1
                        chkSched_Sun.CheckState = System.Windows.Forms.CheckState.Checked
                        chkSched_Mon.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Tue.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Wed.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Thu.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Fri.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Sat.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Case 2
                        chkSched_Sun.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Mon.CheckState = System.Windows.Forms.CheckState.Checked
                        chkSched_Tue.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Wed.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Thu.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Fri.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Sat.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Case 3
                        chkSched_Sun.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Mon.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Tue.CheckState = System.Windows.Forms.CheckState.Checked
                        chkSched_Wed.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Thu.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Fri.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Sat.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Case 4
                        chkSched_Sun.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Mon.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Tue.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Wed.CheckState = System.Windows.Forms.CheckState.Checked
                        chkSched_Thu.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Fri.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Sat.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Case 5
                        chkSched_Sun.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Mon.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Tue.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Wed.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Thu.CheckState = System.Windows.Forms.CheckState.Checked
                        chkSched_Fri.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Sat.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Case 6
                        chkSched_Sun.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Mon.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Tue.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Wed.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Thu.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Fri.CheckState = System.Windows.Forms.CheckState.Checked
                        chkSched_Sat.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Case 7
                        chkSched_Sun.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Mon.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Tue.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Wed.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Thu.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Fri.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkSched_Sat.CheckState = System.Windows.Forms.CheckState.Checked
                End Select


            End If
        Catch ex As Exception
            Dim clsEx As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

	''' <summary>
	''' Each day box's MouseUp handler passes its own day number, from 1 for Sunday to 7 for
	''' Saturday.
	''' </summary>
	Private Sub chkSched_Sun_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Sun.MouseUp
		Toggle_Day_Checks(1)
	End Sub


	Private Sub chkSched_Mon_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Mon.MouseUp
		Toggle_Day_Checks(2)
	End Sub


	Private Sub chkSched_Tue_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Tue.MouseUp
		Toggle_Day_Checks(3)
	End Sub


	Private Sub chkSched_Wed_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Wed.MouseUp
		Toggle_Day_Checks(4)
	End Sub


	Private Sub chkSched_Thu_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Thu.MouseUp
		Toggle_Day_Checks(5)
	End Sub


	Private Sub chkSched_Fri_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Fri.MouseUp
		Toggle_Day_Checks(6)
	End Sub


	Private Sub chkSched_Sat_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSched_Sat.MouseUp
		Toggle_Day_Checks(7)
	End Sub


    ''' <summary>
    ''' Each tick advances the shared progress display through PB_Tick.
    ''' </summary>
    Private Sub tmrProgressBar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrProgressBar.Tick
        PB_Tick()
    End Sub

    ''' <summary>
    ''' Mails the schedule's owner, at the address of the owner's mail account, that the schedule
    ''' failed again.
    ''' </summary>
    Private Sub EmailErrorReport(ByVal strOwner As String, ByVal strSchedName As String, ByVal intErrCnt As Short, ByVal strResult As String)
        ' Any exception goes to clsException, so a mail problem never stops the scheduler loop
        ' that called this method.
        Try
            Dim clsDB As New clsDatabase
            ' The owner's mail address is the FromEmail stored for that Windows user; the user
            ' name is bound as a parameter instead of being concatenated into the SQL.
            Dim daAccount As New SqlCeDataAdapter("SELECT FromEmail FROM tblEmailSettings WHERE WinUser=@WinUser", clsDB.ReportSDF)
            daAccount.SelectCommand.Parameters.AddWithValue("@WinUser", strOwner)
            Dim dtAccount As New DataTable
            daAccount.Fill(dtAccount)
            ' With no mail settings row, or an empty FromEmail, the error is silently not
            ' reported.
            If dtAccount.Rows.Count = 0 OrElse dtAccount.Rows(0).Item("FromEmail").ToString = "" Then Exit Sub

            Dim Language As New clsLanguage
            Dim objMail As New clsSendMail
            With objMail
                .EmailUser = strOwner
                ' Sent over SMTP as the owner, with message boxes turned off, because this runs
                ' unattended from the timer.
                .MailType = "SMTP"
                .ShowErrorMessages = False
                .MailTo = dtAccount.Rows(0).Item("FromEmail").ToString
                .MailSubject = pstrAppTitle & " - " & Language.LoadLangString(Me, "SchedErrorSubject", "Schedule error:") & " " & strSchedName
                ' The body holds the schedule name, the result or exception text, and the running
                ' error count, each on its own line.
                .MailBody = strSchedName & vbCrLf & strResult & vbCrLf & Language.LoadLangString(Me, "SchedErrorCount", "Error count:") & " " & intErrCnt.ToString
                .SendMail()
            End With
        Catch ex As Exception
            ' Unlike the other handlers in this file, this one passes False as the first flag to
            ' clsException.
            Dim clsErr As New clsException(ex, False, True, ToString)
        End Try
    End Sub

#End Region

End Class
