Imports System.IO
Imports BradaTo_Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Xunit

''' <summary>
''' BradaTo_Common on a Report.sdf built from the shipped schema: the database layer and the run
''' lists, settings files, encryption, next run times, saved parameters and variables.
''' </summary>
Public Class CommonLibraryTests

    ''' <summary>
    ''' Inserts one schedule row by string concatenation. Unit 2, increment 1 and export format 0
    ''' are fixed, the start comes from GETDATE(), NextRun is formatted by clsDate.DateToSqlCeString
    ''' and the Boolean becomes 1 or 0. IDs follow insertion order, which the largest-ID check
    ''' relies on.
    ''' </summary>
    Private Shared Sub AddSchedule(ByVal strName As String, ByVal intType As Integer, ByVal dtNextRun As Date, ByVal boolEnabled As Boolean, ByVal intErrCnt As Integer, ByVal strMailType As String)
        TestEnv.Sql("INSERT INTO tblSchedule (SchedName,SchedTypeID,SchedUnitID,SchedIncrement,ExportFormatID,StartDate,StartTime,NextRun,Enabled,ErrCnt,Email_Type) VALUES (N'" & strName & "'," & intType & ",2,1,0,GETDATE(),GETDATE(),'" & New clsDate().DateToSqlCeString(dtNextRun) & "'," & If(boolEnabled, 1, 0) & "," & intErrCnt & ",N'" & strMailType & "')")
    End Sub

    ''' <summary>
    ''' Replaces the query's {MaxErrors} token with 3, then sorts the SchedName values and joins
    ''' them with commas, so row order does not matter: rows Mapi and Due give "Due,Mapi".
    ''' </summary>
    Private Shared Function Names(ByVal strSQL As String) As String
        Return String.Join(",", TestEnv.Query(strSQL.Replace("{MaxErrors}", "3")).Rows.Cast(Of DataRow).Select(Function(r) r("SchedName").ToString).OrderBy(Function(s) s))
    End Function

    ''' <summary>
    ''' Each schedule differs from Due in one way. Later is due in five minutes and Off is disabled.
    ''' Failing has ErrCnt 3, equal to the limit of 3, and is left out, so a schedule drops once its
    ''' count reaches the limit. Export and Mapi are type 2, and Mapi mails by MAPI. The service
    ''' list takes only Export and the tray list takes Due and Mapi, so together they split the full
    ''' run list.
    ''' </summary>
    <Fact>
    Public Sub RunListsPickOnlyDueEnabledSchedulesUnderTheErrorLimit()
        TestEnv.NewDataFolder()
        AddSchedule("Due", 0, Now.AddMinutes(-5), True, 0, "SMTP")
        AddSchedule("Later", 0, Now.AddMinutes(5), True, 0, "SMTP")
        AddSchedule("Off", 0, Now.AddMinutes(-5), False, 0, "SMTP")
        AddSchedule("Failing", 0, Now.AddMinutes(-5), True, 3, "SMTP")
        AddSchedule("Export", 2, Now.AddDays(-1), True, 2, "SMTP")
        AddSchedule("Mapi", 2, Now.AddMinutes(-1), True, 0, "MAPI")
        Dim q As New clsQueries
        Assert.Equal("Due,Export,Mapi", Names(q.qryScheduleRunList()))
        Assert.Equal("Export", Names(q.qryScheduleRunListService()))
        Assert.Equal("Due,Mapi", Names(q.qryScheduleRunListSysTray()))

        Dim db As New clsDatabase
        Dim rs As New clsRecordSet
        Assert.True(rs.CheckForRecords("SELECT * FROM tblSchedule WHERE SchedName=N'Later'", db.ReportSDF))
        Assert.False(rs.CheckForRecords("SELECT * FROM tblSchedule WHERE SchedName=N'None'", db.ReportSDF))
        ' A missing table gives False rather than an exception.
        Assert.False(rs.CheckForRecords("SELECT * FROM NoSuchTable", db.ReportSDF))
        ' Six inserts into the new database give a largest ID of 6; an empty table gives 0.
        Assert.Equal(6, rs.GetMaxRecordCE(db.ReportSDF, "tblSchedule", "ID"))
        Assert.Equal(0, rs.GetMaxRecordCE(db.ReportSDF, "tblRecentReports", "ID"))
    End Sub

    ''' <summary>
    ''' The second AutoUpdate write replaces the value in place. It reads back as "0" even through
    ''' the lower-case section name, and the section holds two keys, not three. A missing key
    ''' returns the default passed in.
    ''' </summary>
    <Fact>
    Public Sub IniFileWritesAndReadsBackKeysAndSections()
        Dim strFile As String = TestEnv.NewDataFolder() & "\Test.ini"
        Dim ini As New clsINI
        ini.WriteINI(strFile, "Update", "UpdateRoot", "http://127.0.0.1:8000/")
        ini.WriteINI(strFile, "Update", "AutoUpdate", "1")
        ini.WriteINI(strFile, "Update", "AutoUpdate", "0")
        Assert.Equal("http://127.0.0.1:8000/", ini.ReadINI(strFile, "Update", "UpdateRoot", ""))
        Assert.Equal("0", ini.ReadINI(strFile, "update", "AutoUpdate", ""))
        Assert.Equal("none", ini.ReadINI(strFile, "Update", "Missing", "none"))
        Assert.Equal(2, ini.ReadINISection(strFile, "Update").Count)
    End Sub

    <Fact>
    Public Sub EncryptionRoundTripsStringsAndFiles()
        Dim strData As String = TestEnv.NewDataFolder()
        Dim enc As New clsEncrypt
        Dim strSecret As String = enc.Encrypt_String("report key", "abc")
        Assert.NotEqual("report key", strSecret)
        Assert.Equal("report key", enc.Decrypt_String(strSecret, "abc"))
        ' The test only requires a wrong key not to give back the original text.
        Assert.NotEqual("report key", enc.Decrypt_String(strSecret, "xyz"))
        ' [Security] EncKey is written by the options form with its own key and read back with the default.
        Assert.Equal("report key", New clsEncrypt().Decrypt_String(New clsEncrypt().Encrypt_String("report key", "KEY_HERE")))

        ' The library gets backslash paths while the test reads with forward slashes, so both
        ' spellings must name the same file here.
        File.WriteAllText(strData & "/plain.txt", "Total: 42")
        ' Success is reported as True, and the output goes to its own file. plain.txt is kept,
        ' since it is encrypted again below.
        Assert.True(enc.Encrypt_File(strData & "\plain.txt", strData & "\plain.txtev", "k1"))
        Assert.NotEqual("Total: 42", File.ReadAllText(strData & "/plain.txtev"))
        Assert.True(enc.Decrypt_File(strData & "\plain.txtev", strData & "\back.txt", "k1"))
        Assert.Equal("Total: 42", File.ReadAllText(strData & "/back.txt"))
        ' A key longer than eight characters, and text beyond ASCII, come back too.
        Assert.True(enc.Encrypt_File(strData & "\plain.txt", strData & "\long.txtev", "quarterly-sales"))
        Assert.True(enc.Decrypt_File(strData & "\long.txtev", strData & "\long.txt", "quarterly-sales"))
        Assert.Equal("Total: 42", File.ReadAllText(strData & "/long.txt"))
        Assert.Equal("Müller", enc.Decrypt_String(enc.Encrypt_String("Müller", "abc"), "abc"))
    End Sub

    ''' <summary>
    ''' Passes "AUTO", the start date twice, the unit, the increment and a minute-or-day value.
    ''' Setting boolOnlyMonday clears all of the seven trailing Booleans but the second, and the
    ''' Monday check expects that alone to give a Monday.
    ''' </summary>
    Private Shared Function NextRun(ByVal intUnit As Integer, ByVal intIncrement As Integer, ByVal dtStart As Date, ByVal intMinPastHr As Integer, Optional ByVal boolOnlyMonday As Boolean = False) As Date
        Dim s As New clsReportScheduler
        Return s.Next_Run_Time("AUTO", dtStart, intUnit, intIncrement, dtStart, intMinPastHr, Not boolOnlyMonday, True, Not boolOnlyMonday, Not boolOnlyMonday, Not boolOnlyMonday, Not boolOnlyMonday, Not boolOnlyMonday)
    End Function

    ''' <summary>
    ''' The start is 06:30 on 31 January a year back, so each result must be rolled forward past
    ''' now. Unit 0 with increment 15 lands 14 to 15 minutes ahead. Unit 1 with increment 2 and
    ''' value 5 lands on minute 5 within two hours. Units 2 to 4 keep 06:30 and land within a week,
    ''' or within two weeks for unit 4.
    ''' </summary>
    <Fact>
    Public Sub NextRunTimeForEachScheduleUnit()
        Dim dtNow As Date = Now
        Dim dtStart As New Date(dtNow.Year - 1, 1, 31, 6, 30, 0)
        Dim dtMin As Date = NextRun(0, 15, dtStart, 0)
        Assert.InRange((dtMin - dtNow).TotalMinutes, 13.9, 15.1)
        Dim dtHour As Date = NextRun(1, 2, dtStart, 5)
        Assert.Equal(5, dtHour.Minute)
        Assert.InRange((dtHour - dtNow).TotalHours, 0, 2)
        For Each unit In {2, 3, 4}
            Dim dt As Date = NextRun(unit, 1, dtStart, 0)
            Assert.Equal(New TimeSpan(6, 30, 0), dt.TimeOfDay)
            Assert.InRange((dt - dtNow).TotalDays, 0, If(unit = 4, 14, 7))
        Next
        Assert.Equal(DayOfWeek.Monday, NextRun(2, 1, dtStart, 0, True).DayOfWeek)
        ' For unit 5 the value 31 acts as a day of month and is cut to the month's length, so a
        ' 30-day month gives its 30th.
        Dim dtMonth As Date = NextRun(5, 1, dtStart, 31)
        Assert.Equal(Date.DaysInMonth(dtMonth.Year, dtMonth.Month), dtMonth.Day)
        Assert.InRange((dtMonth - dtNow).TotalDays, 0, 31)
        ' Units 6 and 7 step two and three months from January, so months stay odd, or among 1, 4,
        ' 7 and 10.
        Assert.Equal(1, NextRun(6, 1, dtStart, 1).Month Mod 2)
        Assert.Equal(1, NextRun(7, 1, dtStart, 1).Month Mod 3)
        Dim dtYear As Date = NextRun(8, 1, dtStart, 0)
        Assert.Equal(New Date(dtNow.Year + 1, 1, 31, 6, 30, 0), dtYear)
        Assert.Equal(dtStart, NextRun(9, 1, dtStart, 0))
    End Sub

    ''' <summary>
    ''' Both registry switches are on so that Read_Parameters saves values and Get_Parameters loads
    ''' them back. A range is given as two bracketed bounds.
    ''' </summary>
    <Fact>
    Public Sub ReportParametersAreSavedAndLoadedBackIntoTheReport()
        TestEnv.NewDataFolder()
        SaveSetting("BradaTo", "Settings", "frmMain_SaveParameters", "1")
        SaveSetting("BradaTo", "Settings", "frmMain_UseLastParameters", "1")
        Dim rpt As New ReportDocument
        rpt.Load(TestEnv.Sample("Sample_Parameters.rpt"))
        Dim p As New clsReportParameters
        p.SetParamVals(rpt, "Customer", "Globex", True)
        p.SetParamVals(rpt, "Period", "[2024-03-01][2024-03-31]", True)
        p.Read_Parameters(rpt, rpt.FileName)
        ' Saved rows are keyed by the report's file name alone, one per parameter. The
        ' stored-values table gets one row for the Customer value.
        Assert.Equal(2, TestEnv.Query("SELECT * FROM tblLastParameters WHERE ReportPath=N'Sample_Parameters.rpt'").Rows.Count)
        Assert.Equal(1, TestEnv.Query("SELECT * FROM tblStoredParameters WHERE ParamName=N'Customer' AND ParamValue=N'Globex'").Rows.Count)

        Dim rpt2 As New ReportDocument
        rpt2.Load(TestEnv.Sample("Sample_Parameters.rpt"))
        ' A freshly loaded report gets its values only from the saved rows: a discrete value for
        ' Customer and a range for Period.
        p.Get_Parameters(rpt2, rpt2.FileName, True)
        Assert.Equal("Globex", CType(rpt2.ParameterFields("Customer").CurrentValues(0), ParameterDiscreteValue).Value.ToString)
        Dim range As ParameterRangeValue = CType(rpt2.ParameterFields("Period").CurrentValues(0), ParameterRangeValue)
        Assert.Equal("2024-03-01", range.StartValue.ToString)
        Assert.Equal("2024-03-31", range.EndValue.ToString)
    End Sub

    <Fact>
    Public Sub VariablesAreReplacedInText()
        TestEnv.NewDataFolder()
        Dim v As New clsVariables
        ' <Date-1> becomes yesterday in M/d/yyyy form, and an unknown tag is left as written.
        Assert.Equal("Sales " & Now.AddDays(-1).ToString("M/d/yyyy") & ".pdf", v.Replace_Variables("Sales <Date-1>.pdf"))
        Assert.Equal(Now.Year.ToString & " <NoSuchVar>", v.Replace_Variables("<Year> <NoSuchVar>"))
    End Sub
End Class
