Imports System.IO
Imports System.Data.SqlServerCe
Imports Xunit

''' <summary>
''' The scheduler service (BradaTo_Service.exe): CheckSchedules on a data folder of its own, and
''' one start and stop of the service through its own class.
''' </summary>
Public Class SchedulerServiceTests

    ' A Report.sdf made from the schema script with the sqlite3 client
    Private Sub MakeDatabase(ByVal strFile As String)
        Dim psi As New ProcessStartInfo("sqlite3", """" & strFile & """") With {.UseShellExecute = False, .RedirectStandardInput = True}
        Using p As Process = Process.Start(psi)
            p.StandardInput.Write(File.ReadAllText(Path.Combine(TestEnv.RepoRoot, "002_BradaToCommon", "src", "Report.sql")))
            p.StandardInput.Close()
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    ' A new data folder with its own Report.sdf; the service's globals, and through clsGlobal
    ' those of BradaTo_Common, point at it as the service's GetGlobalSettings sets them.
    Private Function NewServiceData() As String
        Dim strData As String = Path.Combine(Path.GetTempPath(), "bradato_service_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strData)
        MakeDatabase(strData & "/Report.sdf")
        BradaTo_Service.modGlobalSettings.pstrAppPath = strData
        BradaTo_Service.modGlobalSettings.pstrDataPath = strData
        BradaTo_Service.modGlobalSettings.pstrSettings = strData & "\Settings.ini"
        BradaTo_Service.modGlobalSettings.pstrServiceLogFile = strData & "\ServiceLog.log"
        BradaTo_Service.modGlobalSettings.pintServiceLogLevel = 3
        BradaTo_Service.modGlobalSettings.pintMaxErrors = 3
        BradaTo_Service.modGlobalSettings.pintReportTimeout = 60000
        With New BradaTo_Common.clsGlobal
            .SetAppTitle("BradaTo")
            .SetAppPath(strData)
            .SetDataPath(strData)
            .SetSettingsFile(strData & "\Settings.ini")
            .SetServiceLogFile(strData & "\ServiceLog.log")
            .SetServiceLogLevel(3)
            .ShowErrorMessages(False)
        End With
        BradaTo_Common.modGlobalSettings.pstrDatabaseFile = ""
        Return strData
    End Function

    Private Sub AddSchedule(ByVal strName As String, ByVal intType As Integer, ByVal intUnit As Integer, ByVal dtNextRun As Date, ByVal strReport As String, ByVal strExport As String, ByVal boolEnabled As Boolean, ByVal intErrCnt As Integer)
        Dim db As New BradaTo_Common.clsDatabase
        Dim cn As SqlCeConnection = db.ReportSDF
        cn.Open()
        Dim cmd As New SqlCeCommand("INSERT INTO tblSchedule (SchedName,SchedTypeID,SchedUnitID,SchedIncrement,NextRun,StartTime,StartDate,ReportFile,ExportFile,ExportFormatID,Enabled,ErrCnt,UserName,Email_Type) " &
                                    "VALUES (@Name,@Type,@Unit,15,@NextRun,@NextRun,@NextRun,@Report,@Export,1,@Enabled,@ErrCnt,N'tester',N'SMTP')", cn)
        cmd.Parameters.AddWithValue("@Name", strName)
        cmd.Parameters.AddWithValue("@Type", intType)
        cmd.Parameters.AddWithValue("@Unit", intUnit)
        cmd.Parameters.AddWithValue("@NextRun", dtNextRun)
        cmd.Parameters.AddWithValue("@Report", strReport)
        cmd.Parameters.AddWithValue("@Export", strExport)
        cmd.Parameters.AddWithValue("@Enabled", If(boolEnabled, 1, 0))
        cmd.Parameters.AddWithValue("@ErrCnt", intErrCnt)
        cmd.ExecuteNonQuery()
        cn.Close()
    End Sub

    Private Function Row(ByVal strName As String) As DataRow
        Return TestEnv.Query("SELECT * FROM tblSchedule WHERE SchedName=N'" & strName & "'").Rows(0)
    End Function

    <Fact>
    Public Sub CheckSchedules_RunsEachDueScheduleOnceAndRecordsIt()
        Dim strData As String = NewServiceData()
        Dim strRpt As String = strData & "\Orders.rpt"
        File.WriteAllText(strRpt, "Title=Orders" & vbLf & "Table=Orders" & vbLf & "Columns=Id|Customer" & vbLf & "Row=1|ACME" & vbLf & "Row=2|Globex" & vbLf)
        Environment.SetEnvironmentVariable("BRADATO_PRINTER_DIR", strData & "/printer")
        Dim dtNow As Date = Now
        Dim dtDue As Date = New Date(dtNow.Year, dtNow.Month, dtNow.Day, dtNow.Hour, dtNow.Minute, 0).AddMinutes(-10)
        Dim dtLater As Date = dtDue.AddDays(1)

        AddSchedule("Due", 2, 0, dtDue, strRpt, strData & "\out\due.csv", True, 0)
        AddSchedule("Printed", 1, 0, dtDue, strRpt, "", True, 0)
        AddSchedule("Once", 2, 9, dtDue, strRpt, strData & "\out\once.csv", True, 0)
        AddSchedule("NotDue", 2, 0, dtLater, strRpt, strData & "\out\notdue.csv", True, 0)
        AddSchedule("Disabled", 2, 0, dtDue, strRpt, strData & "\out\disabled.csv", False, 0)
        AddSchedule("OverLimit", 2, 0, dtDue, strRpt, strData & "\out\overlimit.csv", True, 3)
        AddSchedule("Failing", 2, 0, dtDue, strData & "\Missing.rpt", strData & "\out\failing.csv", True, 1)
        ' Export option PropType 22 (CSVFieldsDelimit) gives the due schedule a ";" separator
        Dim intDueID As Integer = CInt(Row("Due")("ID"))
        TestEnv.Sql("INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue) VALUES (" & intDueID & ",22,N';')")

        ' Two more ticks right after: the successful schedules are no longer due and run once;
        ' the failing one stays due and retries until its ErrCnt reaches the limit of 3
        BradaTo_Service.modService.CheckSchedules()
        BradaTo_Service.modService.CheckSchedules()
        BradaTo_Service.modService.CheckSchedules()

        ' What ran: the due exports, and one print job
        Dim strOut As String = strData & "/out"
        Assert.Equal({"due.csv", "once.csv"}, Directory.GetFiles(strOut).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
        Assert.Contains("""1"";""ACME""", File.ReadAllText(strOut & "/due.csv"))
        Assert.Single(Directory.GetFiles(strData & "/printer"))

        ' Successful runs: LastRun now, Success, NextRun advanced by the 15-minute increment, ErrCnt 0
        For Each strName In {"Due", "Printed"}
            Dim dr As DataRow = Row(strName)
            Assert.True(Math.Abs((CDate(dr("LastRun")) - dtNow).TotalMinutes) < 2, strName)
            Assert.Equal("Success", dr("LastResult").ToString)
            Assert.InRange(CDate(dr("NextRun")), dtNow.AddMinutes(13), dtNow.AddMinutes(16))
            Assert.Equal(0, CInt(dr("ErrCnt")))
        Next
        ' A single-use schedule is switched off after its run
        Assert.Equal("Success", Row("Once")("LastResult").ToString)
        Assert.False(CBool(Row("Once")("Enabled")))

        ' The failing runs keep the old NextRun and count one error each
        Dim drFail As DataRow = Row("Failing")
        Assert.False(IsDBNull(drFail("LastRun")))
        Assert.Equal("Can't find report file", drFail("LastResult").ToString)
        Assert.Equal(dtDue, CDate(drFail("NextRun")))
        Assert.Equal(3, CInt(drFail("ErrCnt")))

        ' Not due, disabled and over the error limit: untouched
        For Each strName In {"NotDue", "Disabled", "OverLimit"}
            Dim dr As DataRow = Row(strName)
            Assert.True(IsDBNull(dr("LastRun")), strName)
            Assert.True(IsDBNull(dr("LastResult")), strName)
        Next
        Assert.Equal(dtLater, CDate(Row("NotDue")("NextRun")))
        Assert.Equal(3, CInt(Row("OverLimit")("ErrCnt")))

        ' tblReportLog: one scheduler row per run
        Dim dtLog As DataTable = TestEnv.Query("SELECT ReportName,ResultCode,Scheduler FROM tblReportLog ORDER BY ReportName")
        Assert.Equal({"Due (Orders.rpt)", "Failing (Missing.rpt)", "Failing (Missing.rpt)", "Once (Orders.rpt)", "Printed (Orders.rpt)"}, dtLog.Rows.Cast(Of DataRow).Select(Function(r) r("ReportName").ToString).ToArray())
        Assert.Equal({0, 1, 1, 0, 0}, dtLog.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("ResultCode"))).ToArray())
        Assert.All(dtLog.Rows.Cast(Of DataRow), Sub(r) Assert.True(CBool(r("Scheduler"))))

        ' The service log names each schedule it started and its result
        Dim strLog As String = File.ReadAllText(strData & "\ServiceLog.log")
        Assert.Contains("Starting schedule 'Due'", strLog)
        Assert.Contains("Starting schedule 'Failing'", strLog)
        Assert.DoesNotContain("Starting schedule 'NotDue'", strLog)
        Assert.Contains("RESULT: Can't find report file", strLog)

        ' A schedule whose next run can't be worked out fails alone, and a subreport's table
        ' logs on from tblServerInfo.
        File.WriteAllText(strData & "\Lines.rpt", "Title=Lines" & vbLf & "Table=Orders" & vbLf & "Subreport=Lines" & vbLf & "Table=Lines|127.0.0.1|SalesDB|report_user|Secret1" & vbLf)
        TestEnv.Sql("INSERT INTO tblServerInfo (ServerName,DatabaseName,UserID,UserPass,SchedID) VALUES (N'127.0.0.1',N'SalesDB',N'report_user',N'Secret1',0)")
        AddSchedule("NoStart", 2, 0, dtDue, strRpt, strData & "\out\nostart.csv", True, 0)
        TestEnv.Sql("UPDATE tblSchedule SET StartTime=NULL WHERE SchedName=N'NoStart'")
        AddSchedule("Subreport", 2, 0, dtDue, strData & "\Lines.rpt", strData & "\out\lines.csv", True, 0)
        ' A mailed export deleted after sending is copied to its other path first; a report the
        ' engine can't load is logged as failed.
        AddSchedule("Mailed", 2, 0, dtDue, strRpt, strData & "\out\mailed.csv|" & strData & "\copy\mailed.csv", True, 0)
        TestEnv.Sql("UPDATE tblSchedule SET Email_File=1,Email_To=N'boss@example.com',ExportFileDelete=1 WHERE SchedName=N'Mailed'")
        File.WriteAllText(strData & "\Garbled.rpt", "not a report")
        AddSchedule("Garbled", 2, 0, dtDue, strData & "\Garbled.rpt", strData & "\out\garbled.csv", True, 0)
        BradaTo_Service.modService.CheckSchedules()
        Assert.Equal(1, CInt(Row("NoStart")("ErrCnt")))
        Assert.Equal("Success", Row("Subreport")("LastResult").ToString)
        Assert.True(File.Exists(strData & "/copy/mailed.csv"))
        Assert.False(File.Exists(strOut & "/mailed.csv"))
        Assert.Equal(1, TestEnv.Query("SELECT * FROM tblReportLog WHERE ReportName=N'Garbled (Garbled.rpt)' AND ResultCode>0").Rows.Count)
    End Sub

    <Fact>
    Public Sub Service_StartAndStop_WriteTheServiceLog()
        ' Reached by name: the test project holds no reference to System.ServiceProcess
        Dim tSvc As Type = Type.GetType("BradaTo_Service.startup, BradaTo_Service", True)
        ' A Report.sdf beside the service makes its folder the data folder (portable mode)
        Dim strApp As String = Path.GetDirectoryName(tSvc.Assembly.Location)
        Dim lstMade As New List(Of String)
        For Each strFile In {"Report.sdf", "Settings.ini", "ServiceLog.log"}
            If Not File.Exists(Path.Combine(strApp, strFile)) Then lstMade.Add(Path.Combine(strApp, strFile))
        Next
        If lstMade.Contains(Path.Combine(strApp, "Report.sdf")) Then MakeDatabase(Path.Combine(strApp, "Report.sdf"))
        BradaTo_Common.modGlobalSettings.pstrDatabaseFile = ""
        Dim svc As Object = Activator.CreateInstance(tSvc)
        Try
            tSvc.GetMethod("OnStart", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(svc, New Object() {New String() {}})
            tSvc.GetMethod("OnStop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(svc, Nothing)
            Assert.Equal(strApp, BradaTo_Service.modGlobalSettings.pstrDataPath)
            Dim strLog As String = File.ReadAllText(BradaTo_Service.modGlobalSettings.pstrServiceLogFile)
            Dim intStart As Integer = strLog.LastIndexOf("Service Started")
            Assert.True(intStart >= 0)
            Assert.Contains("Data path:  " & strApp, strLog.Substring(intStart))
            Assert.Contains("Service Stopped", strLog.Substring(intStart))
        Finally
            CType(svc, IDisposable).Dispose()
            For Each strFile In lstMade
                If File.Exists(strFile) Then File.Delete(strFile)
            Next
        End Try
    End Sub

End Class
