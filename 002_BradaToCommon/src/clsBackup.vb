' Keeps the Report.sdf database in the data folder recoverable. It writes timestamped, compacted
' copies, puts a chosen copy back, or replaces the live file with the Report(Blank).sdf template
' from the application folder. Every path that overwrites an existing live file first calls
' BackupReportDB and goes on only when it returns True. The two template paths then call
' RestoreDefaultData, which seeds recent reports, example schedules and their parameters, taking a
' fresh connection from clsDatabase.ReportSDF for each insert. Each public method reports success
' as a Boolean and turns any exception into False.
Imports System.Data.SqlServerCe
Imports System.IO

Public Class clsBackup
    Public Function BackupReportDB(Optional strBackDir As String = "") As Boolean
        Try
            ' An empty argument falls back to the data folder; Nothing also takes this branch,
            ' because VB compares Nothing equal to "".
            If strBackDir = "" Then strBackDir = pstrDataPath
            ' The name follows the pattern Report(yyyy-MM-dd HHmmss).sdf, so backups made in
            ' different seconds get distinct names, while a second backup in the same second
            ' replaces the first because CopyFile is told to overwrite.
            Dim strFile As String = strBackDir & "\Report("
            strFile &= Now.Year.ToString() & "-" & Now.ToString("MM") & "-" & Now.ToString("dd") & " "
            strFile &= Now.ToString("HH") & Now.ToString("mm") & Now.ToString("ss")
            strFile &= ").sdf"

            Dim strSrcFile As String = pstrDataPath & "\Report.sdf"
            ' When the live file is absent nothing is copied, but the compaction below still runs
            ' against the backup path.
            If My.Computer.FileSystem.FileExists(strSrcFile) = True Then
                My.Computer.FileSystem.CopyFile(strSrcFile, strFile, True)
            End If

            ' Compact(Nothing) rewrites the backup copy in place with its existing settings; the
            ' live database is not touched.
            Using engine As New SqlCeEngine("Data Source=" & strFile & ";Password=<DB_PASSWORD>")
                engine.Compact(Nothing)
            End Using

            Return True
        Catch exVer As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' strFile is the backup to bring back. Returns False when it is empty, equals the live file
    ''' path, or does not exist. Otherwise the live database is first saved through BackupReportDB,
    ''' and the chosen file is copied over Report.sdf only if that succeeds.
    ''' </summary>
    Public Function RestoreBackupReportDB(ByVal strFile As String) As Boolean
        Try
            Dim strSrcFile As String = pstrDataPath & "\Report.sdf"
            If strFile <> "" And strFile <> strSrcFile Then
                If My.Computer.FileSystem.FileExists(strFile) = True Then
                    If BackupReportDB() = True Then
                        My.Computer.FileSystem.CopyFile(strFile, strSrcFile, True)
                        Return True
                    Else : Return False
                    End If
                Else : Return False
                End If
            Else : Return False
            End If
        Catch exVer As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resets the live database to the blank template. Both the template and the live file must
    ''' exist, and the live file is backed up before it is overwritten and reseeded. A missing file
    ''' or a failed backup returns False with nothing changed.
    ''' </summary>
    Public Function RestoreBlankReportDB() As Boolean
        Try
            Dim strSrcFile As String = pstrAppPath & "\Report(Blank).sdf"
            Dim strDstFile As String = pstrDataPath & "\Report.sdf"
            If My.Computer.FileSystem.FileExists(strSrcFile) = True Then
                If My.Computer.FileSystem.FileExists(strDstFile) = True Then
                    If BackupReportDB() = True Then
                        My.Computer.FileSystem.CopyFile(strSrcFile, strDstFile, True)
                        RestoreDefaultData()
                        Return True
                    Else : Return False
                    End If
                Else : Return False
                End If
            Else : Return False
            End If
        Catch exVer As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Acts only when Report.sdf is absent, so there is nothing to back up. Returns False and
    ''' leaves the file untouched when it already exists.
    ''' </summary>
    Public Function RestoreDefaultReportDB() As Boolean
        Try
            Dim strSrcFile As String = pstrAppPath & "\Report(Blank).sdf"
            Dim strDstFile As String = pstrDataPath & "\Report.sdf"
            If My.Computer.FileSystem.FileExists(strSrcFile) = True Then
                If My.Computer.FileSystem.FileExists(strDstFile) = False Then
                    My.Computer.FileSystem.CopyFile(strSrcFile, strDstFile, True)
                    RestoreDefaultData()
                    Return True
                Else : Return False
                End If
            Else : Return False
            End If
        Catch exVer As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each insert goes through ExecuteSQL_CE, whose Boolean result is ignored, so one failed row
    ''' does not stop the rest. The empty Catch covers errors such as a missing Example Reports
    ''' folder, and the calling restore still returns True.
    ''' </summary>
    Private Sub RestoreDefaultData()
        Try
            Dim cDB As New clsDatabase
            Dim cMisc As New clsMiscFunctions
            Dim cREC As New clsRecordSet
            Dim strReports As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            ' Subfolders are searched too, so every .rpt file under Example Reports gets one
            ' tblRecentReports row; names, paths and the user name have single quotes doubled so
            ' they stay inside the N'...' literals.
            strReports = My.Computer.FileSystem.GetFiles(pstrAppPath & "\Example Reports", FileIO.SearchOption.SearchAllSubDirectories, "*.rpt")
            For Each strItem As String In strReports
                cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblRecentReports(ReportName,FullPath,LastUser)VALUES(N'" & cMisc.GetFileName(strItem, True).Replace("'", "''") & "',N'" & strItem.Replace("'", "''") & "',N'" & cMisc.CurrentUser().Replace("'", "''") & "')")
            Next

            ' Tokens such as <PATH> in these literals are stored exactly as written, not expanded
            ' here.
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblSchedule(SchedName,SchedTypeID,SchedUnitID,SchedIncrement,ExportFormatID,MinPastHr,ReportFile,StartDate,StartTime,UserName,Day_Mon,Day_Tue,Day_Wed,Day_Thu,Day_Fri)VALUES(N'Example 1 - Preview',0,2,1,0,0,N'<PATH>\Example Reports\ESS_TestReport.rpt',GETDATE(),GETDATE(),N'" & cMisc.CurrentUser().Replace("'", "''") & "',1,1,1,1,1)")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblSchedule(SchedName,SchedTypeID,SchedUnitID,SchedIncrement,ExportFormatID,MinPastHr,ReportFile,StartDate,StartTime,UserName,Day_Mon)VALUES(N'Example 2 - Quick Print',1,3,1,0,0,N'<PATH>\Example Reports\ESS_TestReport.rpt',GETDATE(),GETDATE(),N'" & cMisc.CurrentUser().Replace("'", "''") & "',1)")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblSchedule(SchedName,SchedTypeID,SchedUnitID,SchedIncrement,ExportFormatID,MinPastHr,ReportFile,ExportFile,StartDate,StartTime,UserName,Day_Mon,Day_Tue,Day_Wed,Day_Thu,Day_Fri)VALUES(N'Example 3 - Export',2,5,0,1,1,N'<PATH>\Example Reports\ESS_TestReport.rpt',N'<PATH>\Example Reports\Test Report',GETDATE(),GETDATE(),N'" & cMisc.CurrentUser().Replace("'", "''") & "',1,1,1,1,1)")
            ' The CrLf line breaks and the <...> tokens end up as literal text in Email_Text.
            Dim strEmail As String = "Hi Alex," & vbCrLf & vbCrLf & _
                                    "Here is the report for <Date-1>." & vbCrLf & vbCrLf & _
                                    "Sincerely," & vbCrLf & "<MyName>" & vbCrLf & "<MyEmail>"
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblSchedule(SchedName,SchedTypeID,SchedUnitID,SchedIncrement,ExportFormatID,MinPastHr,ReportFile,ExportFile,StartDate,StartTime,UserName,Day_Mon,Day_Tue,Day_Wed,Day_Thu,Day_Fri,Email_File,Email_To,Email_Subject,Email_Text,Email_Type)VALUES(N'Example 4 - Email',2,2,6,1,1,N'<PATH>\Example Reports\ESS_TestReport.rpt',N'<PATH>\Example Reports\Test Report',GETDATE(),GETDATE(),N'" & cMisc.CurrentUser().Replace("'", "''") & "',1,1,1,1,1,1,N'manager@testmail.example',N'Test Report',N'" & strEmail & "',N'SMTP')")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblSchedule(SchedName,SchedTypeID,SchedUnitID,SchedIncrement,ExportFormatID,MinPastHr,ReportFile,ExportFile,StartDate,StartTime,UserName,Day_Mon,Day_Tue,Day_Wed,Day_Thu,Day_Fri)VALUES(N'Example 5 - Parameters',2,5,6,1,1,N'<PATH>\Example Reports\ESS_Parameter Example.rpt',N'<PATH>\Example Reports\Parameter Example',GETDATE(),GETDATE(),N'" & cMisc.CurrentUser().Replace("'", "''") & "',1,1,1,1,1)")

            ' This ID is read right after the Example 5 insert, and the seven parameter rows below
            ' all carry it; adding schedule inserts between these points changes which schedule
            ' they attach to.
            Dim intSchedID As Integer = cREC.GetMaxRecordCE(cDB.ReportSDF(), "tblSchedule", "ID")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal)VALUES(" & intSchedID & ",N'TextParam',N'Text Parameter')")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal)VALUES(" & intSchedID & ",N'DateParam',N'<Date>')")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal)VALUES(" & intSchedID & ",N'DateTimeParam',N'<DateTime>')")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal)VALUES(" & intSchedID & ",N'NumberParam',N'456')")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal)VALUES(" & intSchedID & ",N'CurrencyParam',N'345.45')")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal)VALUES(" & intSchedID & ",N'BooleanParam',N'TRUE')")
            cDB.ExecuteSQL_CE(cDB.ReportSDF(), "INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal)VALUES(" & intSchedID & ",N'TimeParam',N'<Time>')")
        Catch ex As Exception

        End Try
    End Sub
End Class
