Imports BradaTo_Common
Imports System.Data
Imports System.Data.SqlServerCe

Module modService
    ' The service log levels, as Settings.ini documents them for [Service] LogLevel
    Public Enum enumLogImportance
        StartStopErrors = 1
        ImportantDetail = 2
        DeepDetail = 3
    End Enum

    Public pboolSchedComplete As Boolean = False
    Dim boolSchedRunning As Boolean = False

    ''' <summary>
    ''' Runs every due schedule once (the service's run list), the way the program's scheduler
    ''' timer does. A tick that comes while a schedule still runs does nothing.
    ''' </summary>
    Public Sub CheckSchedules()
        If boolSchedRunning Then Exit Sub
        boolSchedRunning = True
        Dim clsLog As New clsLogFile
        Try
            Dim clsQ As New clsQueries
            Dim clsSched As New clsReportScheduler
            Dim cnReports As New clsDatabase
            Dim adpSched As New SqlCeDataAdapter(clsQ.qryScheduleRunListService.Replace("{MaxErrors}", pintMaxErrors.ToString), cnReports.ReportSDF)
            Dim cbSched As New SqlCeCommandBuilder(adpSched)
            Dim dtSched As New DataTable
            adpSched.Fill(dtSched)

            For Each drSched As DataRow In dtSched.Rows
                Try
                LogSettings(drSched)
                Dim dtNextRun As Date = clsSched.Next_Run_Time("AUTO", CDate(drSched("StartTime")), CInt(drSched("SchedUnitID")), CInt(drSched("SchedIncrement")), CDate(drSched("StartDate")), CInt(drSched("MinPastHr")), CBool(drSched("Day_Sun")), CBool(drSched("Day_Mon")), CBool(drSched("Day_Tue")), CBool(drSched("Day_Wed")), CBool(drSched("Day_Thu")), CBool(drSched("Day_Fri")), CBool(drSched("Day_Sat")))

                Dim crReport As New clsReport
                With crReport
                    ' Kept for FinishSchedule, which puts the old time back when the run fails
                    .NextRunOld = CDate(drSched("NextRun"))
                    .NextRunNew = dtNextRun
                    .SchedID = CInt(drSched("ID"))
                    .SchedName = drSched("SchedName").ToString
                    .SchedOwner = drSched("UserName").ToString
                    .ReportFileName = drSched("ReportFile").ToString
                    .Mode = CInt(drSched("SchedTypeID"))
                    ' Only an export prints as a side step; a print schedule prints as its mode
                    .PrintOut = CInt(drSched("SchedTypeID")) = 2 AndAlso CBool(drSched("Print"))
                    .PrintCopies = CInt(drSched("PrintCopies"))
                    .ExportFormatIndex = CInt(drSched("ExportFormatID"))
                    .ExportFile = drSched("ExportFile").ToString
                    .Overwrite = CBool(drSched("OverwriteFile"))
                    .EncryptFile = CBool(drSched("EncryptFile"))
                    .Mail = CBool(drSched("Email_File"))
                    .MailTo = drSched("Email_To").ToString
                    .MailCc = drSched("Email_Cc").ToString
                    .MailBcc = drSched("Email_Bcc").ToString
                    .MailSubject = drSched("Email_Subject").ToString
                    .MailBody = drSched("Email_Text").ToString
                    .MailType = drSched("Email_Type").ToString
                    .DontEmailEmpty = CBool(drSched("DontSendBlank"))
                    .AttachReport = CBool(drSched("AttachFile"))
                    .MailEmbedHTML = CBool(drSched("HTML_EmbedEmail"))
                    .DB_UserName = drSched("DB_UserName").ToString
                    .DB_Password = drSched("DB_Password").ToString
                    .RunMode = "AUTO"
                    Set_Export_Options(crReport, CInt(drSched("ID")))
                    .PrinterName = drSched("Printer").ToString
                    .DeleteExportedFile = CBool(drSched("ExportFileDelete"))
                End With

                ' LastRun and the next run time are saved before the run; a single-use schedule
                ' (unit 9) is switched off after this one run
                drSched("LastRun") = Now
                drSched("NextRun") = dtNextRun
                If CInt(drSched("SchedUnitID")) = 9 Then drSched("Enabled") = 0
                adpSched.Update(dtSched)

                ' The report runs on its own thread for at most [Scheduler] MaxRunTime; its
                ' FinishSchedule records the result and sets pboolSchedComplete
                pboolSchedComplete = False
                Dim thrReport As New Threading.Thread(AddressOf crReport.RunReport)
                thrReport.Start()
                If Not thrReport.Join(pintReportTimeout) Then thrReport.Abort()
                If Not pboolSchedComplete Then clsLog.ServiceLog("ERROR: Schedule '" & drSched("SchedName").ToString & "' did not finish", enumLogImportance.StartStopErrors, True)
                Catch exSched As Exception
                    ' A schedule that fails here counts as a failed run, and the next due one still runs
                    clsLog.ServiceLog("ERROR(CheckSchedules): " & drSched("SchedName").ToString & " - " & exSched.Message, enumLogImportance.StartStopErrors, True)
                    drSched("ErrCnt") = CInt(drSched("ErrCnt")) + 1
                    drSched("LastResult") = exSched.Message
                    adpSched.Update(dtSched)
                End Try
            Next
        Catch ex As Exception
            clsLog.ServiceLog("ERROR(CheckSchedules): " & ex.Message, enumLogImportance.StartStopErrors, True)
        End Try
        boolSchedRunning = False
    End Sub

    ''' <summary>
    ''' Writes the schedule row to the service log. The start line is logged at StartStopErrors,
    ''' the details at ImportantDetail and the mail type at DeepDetail. A missing column or an
    ''' unconvertible value logs one ERROR line, and the details after it are not written, while
    ''' lines already written stay.
    ''' </summary>
    Private Sub LogSettings(ByRef drSched As DataRow)
        ' Adds the schedule settings to the service log
        Dim clsLog As New clsLogFile
        Dim clsM As New clsMiscFunctions

        Try
            ' Log the direction report info
            clsLog.ServiceLog("Starting schedule '" & drSched("SchedName").ToString & "'", enumLogImportance.StartStopErrors, True)
            clsLog.ServiceLog(vbTab & "Schedule type: " & drSched("SchedTypeID").ToString, enumLogImportance.ImportantDetail, False)
            clsLog.ServiceLog(vbTab & "Report file: " & drSched("ReportFile").ToString, enumLogImportance.ImportantDetail, False)
            ' Export details are logged only when ExportFile is set; DBNull counts as empty.
            If drSched("ExportFile").ToString <> "" Then
                ' Is exported to file
                Dim clsExP As New clsReportExportProperties(CInt(drSched("ExportFormatID")))
                clsLog.ServiceLog(vbTab & "Export format: " & clsExP.ExportFormatText, enumLogImportance.ImportantDetail, False)
                clsLog.ServiceLog(vbTab & "Export file: " & drSched("ExportFile").ToString, enumLogImportance.ImportantDetail, False)
            End If
            ' Email info
            If CBool(drSched("Email_File")) Then
                ' Log the Email info
                clsLog.ServiceLog(vbTab & "Email info:", enumLogImportance.ImportantDetail, False)
                clsLog.ServiceLog(vbTab & vbTab & "To: " & drSched("Email_To").ToString, enumLogImportance.ImportantDetail, False)
                If drSched("Email_Cc").ToString <> "" Then clsLog.ServiceLog(vbTab & vbTab & "Cc: " & drSched("Email_Cc").ToString, enumLogImportance.ImportantDetail, False)
                If drSched("Email_Bcc").ToString <> "" Then clsLog.ServiceLog(vbTab & vbTab & "Bcc: " & drSched("Email_Bcc").ToString, enumLogImportance.ImportantDetail, False)
                clsLog.ServiceLog(vbTab & vbTab & "Subject: " & drSched("Email_Subject").ToString, enumLogImportance.ImportantDetail, False)
                clsLog.ServiceLog(vbTab & vbTab & "Body: " & clsM.MultiLine_to_SingleLine(drSched("Email_Text").ToString), enumLogImportance.ImportantDetail, False)
                clsLog.ServiceLog(vbTab & vbTab & "Subject: " & drSched("Email_Subject").ToString, enumLogImportance.ImportantDetail, False)
                clsLog.ServiceLog(vbTab & vbTab & "Type: " & drSched("Email_Type").ToString, enumLogImportance.DeepDetail, False)
            End If
        Catch ex As Exception
            clsLog.ServiceLog("ERROR(LogSettings): " & ex.Message, enumLogImportance.StartStopErrors, True)
        End Try

        clsLog = Nothing
        clsM = Nothing
    End Sub

End Module
