Imports BradaTo_Common
Imports System.Data

Module modService
    Public pboolSchedComplete As Boolean = False
    Dim boolSchedRunning As Boolean = False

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
