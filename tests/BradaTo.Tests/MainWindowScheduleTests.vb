Imports System.IO
Imports System.Windows.Forms
Imports BradaTo
Imports Xunit

''' <summary>
''' The main window: the schedule editor and its save, the scheduler timer, the data menu's backup
''' and restore, .evs export and import, the schedule list as CSV, the options, registration and
''' the window's own settings. Modal dialogs are answered by a DialogDriver.
''' </summary>
Public Class MainWindowScheduleTests
    Inherits MainWindowTestBase

#Region "Schedule editor"
    ''' <summary>
    ''' Saving a new schedule inserts one row and moves the dialog rows kept under SchedID -1 to the
    ''' new ID. It also stores NextRun as the scheduler computes it, and reselecting the list item
    ''' loads every value back.
    ''' </summary>
    <Fact>
    Public Sub NewSchedule_Saved_IsViewedBackFieldForField_WithTheDialogsRows()
        Dim f As frmMain = OpenMain()
        Dim strRpt As String = OrdersReport(modGlobalSettings.pstrDataPath)
        ' Index 1 is the second tab page; the edit test below reaches the same editor through
        ' mnuView_RS instead.
        f.tabMain.SelectedIndex = 1
        f.tsbSched_New.PerformClick()
        ' The 15 seconds are kept on purpose: the start-time picker must give back the full Date,
        ' seconds included, after the reload.
        Dim dtStart As New Date(2026, 3, 2, 7, 30, 15)

        ' What the user types and picks
        f.txtSched_SchedName.Text = "Nightly orders"
        f.cboSched_Type.SelectedIndex = 2
        f.txtSched_ReportFile.Text = strRpt
        ' The unit index 2 and the increment 3 are passed unchanged as the unit and increment
        ' arguments of Next_Run_Time below.
        f.cboSched_SchedUnit.SelectedIndex = 2
        f.txtSched_SchedIncrement.Text = "3"
        f.dtSched_StartDate.Value = dtStart.Date
        f.dtSched_StartTime.Value = dtStart
        ' The minutes-past-hour text "5" is passed as the number 5 to Next_Run_Time below.
        f.txtSched_SchedMinPastHr.Text = "5"
        ' Only Monday and Wednesday are ticked, so the Sun..Sat flags become False, True, False,
        ' True, False, False, False, both in Next_Run_Time and in the reload check.
        f.chkSched_Mon.Checked = True
        f.chkSched_Wed.Checked = True
        f.cboSched_ExportFormat.SelectedIndex = 1
        ' The export path is never opened; it is only stored and shown again as text.
        f.txtSched_ExportFile.Text = "<PATH>\out\orders.csv"
        f.chkSched_Overwrite.Checked = False
        f.chkSched_EncryptFile.Checked = True
        f.chkSched_Print.Checked = True
        f.txtSched_PrintCopies.Text = "2"
        f.chkSched_Email_File.Checked = True
        f.chkSched_DeleteExportedFile.Checked = True
        f.chkSched_DontEmailEmpty.Checked = True
        ' These combo boxes are set by Text rather than by index, and they are compared as Text
        ' after the reload.
        f.cboSched_EmailType.Text = "SMTP"
        f.cboSched_EmailAccount.Text = "planner"
        f.txtSched_Email_To.Text = "boss@example.test"
        ' The bracketed Cc and the subject's angle-bracket text must come back verbatim, with
        ' nothing replaced at save time.
        f.txtSched_Email_Cc.Text = "[Sales]"
        f.txtSched_Email_Bcc.Text = "audit@example.test"
        f.txtSched_Email_Subject.Text = "Orders <Date>"
        f.chkSched_Attach.Checked = False
        f.txtSched_Email_Text.Text = "Hello," & vbCrLf & "the orders."
        f.txtSchedUserName.Text = "reader"
        f.txtSchedPassword.Text = "pw"
        ' What the editor's dialogs leave for a schedule not saved yet: the printer picked, a
        ' parameter row, a logon row and export options
        f.pstrPrinter = "Office Laser"
        ' The grid is bound to a DataTable; the last value, -1, is the same SchedID the other
        ' dialogs' rows carry for a schedule not yet saved.
        CType(f.grdReportParams.DataSource, DataTable).Rows.Add("Customer", "ACME", -1)
        ' The logon row goes straight into the table under -1, so the save has to re-key rows in
        ' the database as well as rows held by the form.
        TestEnv.Sql("INSERT INTO tblServerInfo (ServerName,DatabaseName,UserID,UserPass,SchedID) VALUES (N'srv',N'db',N'u',N'p',-1)")
        ' The export options sit in two parallel collections on the default frmExportOptions
        ' instance; key 22 paired with ";" should come out as PropType 22 with PropValue ";".
        BradaTo.My.MyProject.Forms.frmExportOptions.pcolExportKey.Add(22)
        BradaTo.My.MyProject.Forms.frmExportOptions.pcolExportValue.Add(";")

        f.tsbSched_Save.PerformClick()

        ' One row, and the rows of the dialogs now under its ID
        Dim dr As DataRow = ScheduleRow("Nightly orders")
        Dim intID As Integer = CInt(dr("ID"))
        ' Exactly one row: the save inserts the schedule once and leaves no placeholder row.
        Assert.Equal(1, TestEnv.Query("SELECT * FROM tblSchedule").Rows.Count)
        ' ParamNum holds the parameter's name, so the saved pair reads "Customer=ACME".
        Assert.Equal("Customer=ACME", String.Join(";", TestEnv.Query("SELECT ParamNum,ParamVal FROM tblReportParameters WHERE SchedID=" & intID).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "=" & r(1).ToString)))
        Assert.Equal("srv", TestEnv.Query("SELECT ServerName FROM tblServerInfo WHERE SchedID=" & intID).Rows(0)(0).ToString)
        Assert.Equal(";", TestEnv.Query("SELECT PropValue FROM tblScheduleExportOptions WHERE SchedID=" & intID & " AND PropType=22").Rows(0)(0).ToString)
        ' No row is left at -1 in any of the three tables, which shows the rows were moved rather
        ' than copied.
        Assert.Equal(0, TestEnv.Query("SELECT ID FROM tblReportParameters WHERE SchedID=-1 UNION ALL SELECT ID FROM tblServerInfo WHERE SchedID=-1 UNION ALL SELECT ID FROM tblScheduleExportOptions WHERE SchedID=-1").Rows.Count)
        ' The next run as the scheduler computes it: every 3 days at 07:30 from the start, on Mon or Wed
        Dim dtNext As Date = New BradaTo_Common.clsReportScheduler().Next_Run_Time("AUTO", dtStart, 2, 3, dtStart.Date, 5, False, True, False, True, False, False, False)
        Assert.Equal(dtNext, CDate(dr("NextRun")))
        ' Edit mode is over and the timer is back on
        Assert.True(f.tsbSched_Edit.Visible)
        Assert.False(f.tsbSched_Save.Visible)
        Assert.True(f.lstSchedReports.Enabled)
        Assert.True(f.tmrSchedule.Enabled)

        ' Everything shown again from the table, after the form was put to other values
        f.txtSched_SchedName.Text = "" : f.txtSched_ReportFile.Text = "" : f.txtSched_Email_To.Text = ""
        f.chkSched_Mon.Checked = False : f.chkSched_EncryptFile.Checked = False : f.pstrPrinter = ""
        ' Moving to -1 first guarantees SelectedIndexChanged fires, since setting the index a
        ' ListBox already has raises no event.
        f.lstSchedReports.SelectedIndex = -1
        f.lstSchedReports.SelectedIndex = f.lstSchedReports.Items.IndexOf("Nightly orders")
        Assert.Equal("Nightly orders", f.txtSched_SchedName.Text)
        Assert.Equal(2, f.cboSched_Type.SelectedIndex)
        Assert.Equal(strRpt, f.txtSched_ReportFile.Text)
        Assert.Equal(2, f.cboSched_SchedUnit.SelectedIndex)
        Assert.Equal("3", f.txtSched_SchedIncrement.Text)
        Assert.Equal(dtStart.Date, f.dtSched_StartDate.Value.Date)
        ' The time picker holds the whole Date, so the stored start time keeps its date and its 15
        ' seconds.
        Assert.Equal(dtStart, f.dtSched_StartTime.Value)
        Assert.Equal("5", f.txtSched_SchedMinPastHr.Text)
        Assert.Equal({False, True, False, True, False, False, False}, {f.chkSched_Sun.Checked, f.chkSched_Mon.Checked, f.chkSched_Tue.Checked, f.chkSched_Wed.Checked, f.chkSched_Thu.Checked, f.chkSched_Fri.Checked, f.chkSched_Sat.Checked})
        Assert.Equal(1, f.cboSched_ExportFormat.SelectedIndex)
        Assert.Equal("<PATH>\out\orders.csv", f.txtSched_ExportFile.Text)
        ' Enabled is expected True although this test never set it, so a new schedule starts
        ' enabled; HTML body starts unticked.
        Assert.Equal({False, True, True, True, True, True, True, False, False}, {f.chkSched_Overwrite.Checked, f.chkSched_EncryptFile.Checked, f.chkSched_Print.Checked, f.chkSched_Email_File.Checked, f.chkSched_DeleteExportedFile.Checked, f.chkSched_DontEmailEmpty.Checked, f.chkSched_Enabled.Checked, f.chkSched_Attach.Checked, f.chkSched_HTML_Email_Body.Checked})
        Assert.Equal("2", f.txtSched_PrintCopies.Text)
        Assert.Equal("Office Laser", f.pstrPrinter)
        Assert.Equal("SMTP", f.cboSched_EmailType.Text)
        Assert.Equal("planner", f.cboSched_EmailAccount.Text)
        Assert.Equal({"boss@example.test", "[Sales]", "audit@example.test", "Orders <Date>"}, {f.txtSched_Email_To.Text, f.txtSched_Email_Cc.Text, f.txtSched_Email_Bcc.Text, f.txtSched_Email_Subject.Text})
        Assert.Equal("Hello," & vbCrLf & "the orders.", f.txtSched_Email_Text.Text)
        Assert.Equal({"reader", "pw"}, {f.txtSchedUserName.Text, f.txtSchedPassword.Text})
        ' The next-run box shows the Date in its default ToString form for the current culture.
        Assert.Equal(dtNext.ToString, f.txtSched_NextRun.Text)
        ' Only the one reloaded parameter counts; the grid's empty new-row placeholder is left
        ' out.
        Assert.Equal(1, f.grdReportParams.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
    End Sub

    ''' <summary>
    ''' Editing keeps the schedule's ID and applies the grid's changed and deleted parameter rows to
    ''' the table.
    ''' </summary>
    <Fact>
    Public Sub EditedSchedule_Saved_KeepsItsRow_WithTheGridsEditsAndDeletes()
        Dim intID As Integer
        ' OpenMain runs this setup with the data folder as its argument; intID is captured from it
        ' for the queries below.
        Dim f As frmMain = OpenMain(Sub(strData)
                                        AddSchedule("Daily", OrdersReport(strData), "", Now.AddDays(1))
                                        intID = CInt(ScheduleRow("Daily")("ID"))
                                        TestEnv.Sql("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (" & intID & ",N'Customer',N'ACME')")
                                        TestEnv.Sql("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (" & intID & ",N'Region',N'West')")
                                    End Sub)
        ' The schedule list is reached through the view menu here rather than by tab index.
        f.mnuView_RS.PerformClick()
        ' Same -1 step as above, so the selection change loads "Daily" into the editor.
        f.lstSchedReports.SelectedIndex = -1
        f.lstSchedReports.SelectedIndex = f.lstSchedReports.Items.IndexOf("Daily")

        f.tsbSched_Edit.PerformClick()
        ' Edit mode turns the timer off; the first test shows Save turns it back on.
        Assert.False(f.tmrSchedule.Enabled)
        f.txtSched_SchedName.Text = "Daily sales"
        f.txtSched_Email_Subject.Text = "Sales"
        ' One parameter changed in the grid, the other deleted
        Dim dt As DataTable = CType(f.grdReportParams.DataSource, DataTable)
        ' Changing the value through the bound DataTable leaves that row Modified.
        dt.Select("ParamNum='Customer'")(0)("ParamVal") = "Globex"
        ' Delete only marks the row Deleted inside the DataTable, so Save must carry the deletion
        ' to tblReportParameters.
        dt.Select("ParamNum='Region'")(0).Delete()
        f.tsbSched_Save.PerformClick()

        Dim rows As DataTable = TestEnv.Query("SELECT ID,SchedName,Email_Subject FROM tblSchedule")
        Assert.Equal(1, rows.Rows.Count)
        ' The row keeps its original ID, with the new name and subject.
        Assert.Equal({intID.ToString, "Daily sales", "Sales"}, rows.Rows(0).ItemArray.Select(Function(o) o.ToString).ToArray)
        Assert.Equal("Customer=Globex", String.Join(";", TestEnv.Query("SELECT ParamNum,ParamVal FROM tblReportParameters WHERE SchedID=" & intID).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "=" & r(1).ToString)))
        ' The list entry follows the rename and stays selected.
        Assert.Equal("Daily sales", f.lstSchedReports.Text)
    End Sub

    ''' <summary>
    ''' With SchedEnabledCheck on, saving a switched-off schedule asks first, and Yes stores it
    ''' switched on.
    ''' </summary>
    <Fact>
    Public Sub ScheduleSavedSwitchedOff_IsOfferedToBeSwitchedOn_WhenTheOptionAsks()
        Dim f As frmMain = OpenMain()
        ' The setting is written after the window is open, and the prompt still appears, so Save
        ' reads it at save time.
        mSettings.Save("Settings", "frmMain_SchedEnabledCheck", "1")
        f.tabMain.SelectedIndex = 1
        f.tsbSched_New.PerformClick()
        f.txtSched_SchedName.Text = "Off"
        f.txtSched_ReportFile.Text = "x.rpt"
        f.chkSched_Enabled.Checked = False
        ' The answer is registered before the click because the message box is modal and
        ' PerformClick returns only after it closes.
        Using ans As DialogDriver = New DialogDriver().Expect("MessageBoxForm", Sub(m) ClickButton(m, "Yes"))
            f.tsbSched_Save.PerformClick()
            ans.Verify()
        End Using
        Assert.True(CBool(ScheduleRow("Off")("Enabled")))
    End Sub
#End Region

#Region "Scheduler timer"
    <Fact>
    Public Sub SchedulerTimer_RunsTheDueSchedule_AndRecordsIt()
        Dim f As frmMain = OpenMain()
        Dim strData As String = modGlobalSettings.pstrDataPath
        Dim dtNow As Date = Now
        ' Seconds are zeroed so a failed run's NextRun can be compared exactly; for example
        ' 10:17:42 becomes 10:12:00.
        Dim dtDue As Date = New Date(dtNow.Year, dtNow.Month, dtNow.Day, dtNow.Hour, dtNow.Minute, 0).AddMinutes(-5)
        ' A schedule whose next run can't be worked out fails alone, before the ones after it
        AddSchedule("NoStart", OrdersReport(strData), strData & "/out/nostart.csv", dtDue)
        ' With no start time, this schedule's next run can't be computed.
        TestEnv.Sql("UPDATE tblSchedule SET StartTime=NULL WHERE SchedName=N'NoStart'")
        AddSchedule("Due", OrdersReport(strData), strData & "/out/due.csv", dtDue)
        ' Due only tomorrow, so this one must not run in this pass.
        AddSchedule("Later", OrdersReport(strData), strData & "/out/later.csv", dtDue.AddDays(1))
        AddSchedule("Broken", strData & "/Missing.rpt", strData & "/out/broken.csv", dtDue)
        ' A report the engine can't load fails in the run itself
        File.WriteAllText(strData & "/Garbled.rpt", "not a report")
        AddSchedule("Garbled", strData & "/Garbled.rpt", strData & "/out/garbled.csv", dtDue)

        ' The timer itself, not a call to its routine, runs them
        f.tmrSchedule.Interval = 200
        f.tmrSchedule.Enabled = True
        Dim dtStop As Date = Now.AddSeconds(30)
        ' Garbled was added last, and the log shows runs in the order added, so its LastRun being
        ' set marks the end of the pass.
        Do While IsDBNull(ScheduleRow("Garbled")("LastRun")) AndAlso Now < dtStop
            ' DoEvents pumps the message loop on this thread, and a Windows Forms timer raises
            ' Tick only through it.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' Stopped before the checks, so no further tick changes the rows being read.
        f.tmrSchedule.Enabled = False

        ' The export writes quoted fields, so the sample row shows up as "1","ACME".
        Assert.Contains("""1"",""ACME""", File.ReadAllText(strData & "/out/due.csv"))
        Assert.False(File.Exists(strData & "/out/later.csv"))
        Dim drDue As DataRow = ScheduleRow("Due")
        Assert.Equal("Success", drDue("LastResult").ToString)
        ' A successful run moves NextRun past the moment the test began.
        Assert.True(CDate(drDue("NextRun")) > dtNow)
        Assert.Equal(0, CInt(drDue("ErrCnt")))
        Assert.True(IsDBNull(ScheduleRow("Later")("LastRun")))
        ' A failed run keeps its time and counts the error
        Dim drBroken As DataRow = ScheduleRow("Broken")
        ' dtDue has whole minutes, so the kept time compares exactly.
        Assert.Equal(dtDue, CDate(drBroken("NextRun")))
        Assert.Equal(1, CInt(drBroken("ErrCnt")))
        Assert.NotEqual("Success", drBroken("LastResult").ToString)
        ' For NoStart the count is only required to be above zero, not exactly one.
        Assert.True(CInt(ScheduleRow("NoStart")("ErrCnt")) > 0)
        ' The runs are in the report log, as scheduled runs
        Dim dtLog As DataTable = TestEnv.Query("SELECT ReportName,ResultText,Scheduler FROM tblReportLog ORDER BY ID")
        ' NoStart has no log entry, since it fails before a run; each entry is named "schedule
        ' (report file)", and only the first three are checked.
        Assert.Equal({"Due (Orders.rpt)", "Broken (Missing.rpt)", "Garbled (Garbled.rpt)"}, dtLog.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).Take(3).ToArray)
        ' A nonzero Scheduler column marks every logged run as started by the scheduler.
        Assert.True(dtLog.Rows.Cast(Of DataRow).All(Function(r) CInt(r(2)) <> 0))
    End Sub
#End Region

#Region "Data menu, import and export"
    ''' <summary>
    ''' Backup, restore and blank restore work on the data folder's Report.sdf, and each restore
    ''' first leaves a dated Report(...).sdf copy.
    ''' </summary>
    <Fact>
    Public Sub Backup_ThenRestore_BringsTheDataBack_AndBlankEmptiesIt()
        Dim strData As String = TestEnv.NewDataFolder()
        AddSchedule("Kept", "a.rpt", "", Now)
        Dim objBackup As New BradaTo_Common.clsBackup
        ' After the backup, exactly one Report(*).sdf file must be in the data folder.
        Assert.True(objBackup.BackupReportDB(""))
        Dim strBackup As String = Directory.GetFiles(strData, "Report(*).sdf").Single
        TestEnv.Sql("DELETE FROM tblSchedule")
        Threading.Thread.Sleep(1100) ' the next backup gets a name of its own

        ' The restore brings the deleted schedule back from the backup file.
        Assert.True(objBackup.RestoreBackupReportDB(strBackup))
        Assert.Equal("Kept", TestEnv.Query("SELECT SchedName FROM tblSchedule").Rows(0)(0).ToString)
        ' The data file replaced was backed up first
        Assert.Equal(2, Directory.GetFiles(strData, "Report(*).sdf").Length)

        Threading.Thread.Sleep(1100)
        ' A blank database no longer holds the schedule, and the file it replaced adds a third
        ' backup.
        Assert.True(objBackup.RestoreBlankReportDB())
        Assert.Equal(0, TestEnv.Query("SELECT ID FROM tblSchedule WHERE SchedName=N'Kept'").Rows.Count)
        Assert.Equal(3, Directory.GetFiles(strData, "Report(*).sdf").Length)
    End Sub

    <Fact>
    Public Sub Schedules_ExportedToEvs_AndImportedBack_WithTheirParametersAndOptions()
        Dim f As frmMain = OpenMain()
        Dim strData As String = modGlobalSettings.pstrDataPath
        AddSchedule("Weekly", "<PATH>\Weekly.rpt", "<PATH>\w.pdf", New Date(2030, 1, 7, 6, 0, 0))
        Dim intID As Integer = CInt(ScheduleRow("Weekly")("ID"))
        ' SQL's || and char(13) || char(10) put a CRLF inside Email_Text, so the export and import
        ' must keep multi-line text intact.
        TestEnv.Sql("UPDATE tblSchedule SET Email_Text=N'Line 1' || char(13) || char(10) || 'Line 2', Day_Mon=1 WHERE ID=" & intID)
        TestEnv.Sql("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (" & intID & ",N'Region',N'West')")
        TestEnv.Sql("INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue) VALUES (" & intID & ",22,N';')")
        Dim strFile As String = strData & "/all.evs"
        ' The save-file dialog is answered with the path of the .evs file.
        Using ans As DialogDriver = New DialogDriver().Expect("DialogForm", Sub(d) AnswerFileDialog(d, strFile))
            f.mnuFile_ExportSched.PerformClick()
            ans.Verify()
        End Using
        ' Schedules are written as name=value lines.
        Assert.Contains("SchedName=Weekly", File.ReadAllText(strFile))

        ' Imported into the emptied list: all schedules deleted first
        TestEnv.Sql("UPDATE tblSchedule SET SchedName=N'Other' WHERE ID=" & intID)
        ' Two modal dialogs in order: the file to open, then Yes to the question before replacing.
        Using ans As DialogDriver = New DialogDriver().Expect("DialogForm", Sub(d) AnswerFileDialog(d, strFile)).Expect("MessageBoxForm", Sub(m) ClickButton(m, "Yes"))
            f.mnuFile_ImportSched.PerformClick()
            ans.Verify()
        End Using
        Dim dt As DataTable = TestEnv.Query("SELECT * FROM tblSchedule")
        Assert.Equal(1, dt.Rows.Count)
        Dim dr As DataRow = dt.Rows(0)
        Assert.Equal({"Weekly", "<PATH>\Weekly.rpt", "<PATH>\w.pdf", "Line 1" & vbCrLf & "Line 2"}, {dr("SchedName").ToString, dr("ReportFile").ToString, dr("ExportFile").ToString, dr("Email_Text").ToString})
        Assert.True(CBool(dr("Day_Mon")))
        Assert.Equal("Region=West", String.Join(";", TestEnv.Query("SELECT ParamNum,ParamVal FROM tblReportParameters WHERE SchedID=" & dr("ID").ToString).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "=" & r(1).ToString)))
        ' The export options come back with the new row's ID.
        Assert.Equal("22=;", String.Join(";", TestEnv.Query("SELECT PropType,PropValue FROM tblScheduleExportOptions WHERE SchedID=" & dr("ID").ToString).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "=" & r(1).ToString)))
        ' The list is refilled after the import.
        Assert.Equal({"Weekly"}, f.lstSchedReports.Items.Cast(Of String).ToArray)
    End Sub

    <Fact>
    Public Sub ScheduleListToCsv_PutsEachValueUnderItsHeading()
        Dim f As frmMain = OpenMain()
        Dim strData As String = modGlobalSettings.pstrDataPath
        AddSchedule("Csv", "r.rpt", "out.csv", New Date(2030, 1, 1))
        TestEnv.Sql("UPDATE tblSchedule SET OverwriteFile=1, Email_File=1, Email_To=N'a@example.test' WHERE SchedName=N'Csv'")
        ' INSERT ... SELECT gives every schedule this parameter, here just the one.
        TestEnv.Sql("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) SELECT ID,N'Region',N'West' FROM tblSchedule")
        Dim strFile As String = strData & "/list.csv"
        Using ans As DialogDriver = New DialogDriver().Expect("DialogForm", Sub(d) AnswerFileDialog(d, strFile))
            f.mnuFile_SchedReportCSV.PerformClick()
            ans.Verify()
        End Using
        Dim lines() As String = File.ReadAllLines(strFile)
        ' The outer quotes are trimmed, then the line is split on "," with quotes round it; for
        ' example "A","B" gives A and B.
        Dim heads() As String = lines(0).Trim(""""c).Split({""","""}, StringSplitOptions.None)
        Dim vals() As String = lines(1).Trim(""""c).Split({""","""}, StringSplitOptions.None)
        ' Values are looked up by heading position, so the column order in the file doesn't
        ' matter.
        Dim Value = Function(strHead As String) vals(Array.IndexOf(heads, strHead))
        Assert.Equal("Csv", Value("SchedName"))
        Assert.Equal("Export report", Value("SchedType"))
        Assert.Equal("Character Separated Values", Value("ExportFormat"))
        Assert.Equal("True", Value("OverwriteFile"))
        ' Email_File appears under the AttachFile heading.
        Assert.Equal("True", Value("AttachFile"))
        Assert.Equal("a@example.test", Value("To"))
        ' Parameters are written as name=value.
        Assert.Equal("Region=West", Value("Parameters"))
    End Sub
#End Region

#Region "Options, registration and the window's settings"
    <Fact>
    Public Sub Options_EveryTabSaved_IsReadBack_AndUsedByTheMainWindow()
        ' The stored values are set opposite to what the dialog enters below, so reading them back
        ' proves OK saved them.
        TestEnv.NewDataFolder()
        mSettings.Save("Options", "frmMain_DiscardSavedData", "1")
        mSettings.Save("Options", "frmMain_RecentRows", "100")
        mSettings.Save("Options", "frmMain_TreeView", "1")
        mSettings.Save("Options", "frmMain_SysTrayOnExit", "1")
        mSettings.Save("Settings", "frmMain_SchedEnabledCheck", "1")
        mSettings.Save("Settings", "frmMain_SchedTimerInterval", "60000")
        Dim o As New frmOptions
        o.Show()
        o.chkSysTray.Checked = False
        o.chkClearData.Checked = False
        o.optListGrid.Checked = True
        o.txtRecentRows.Text = "50"
        o.chkSchedEnabledCheck.Checked = False
        ' The interval is entered in seconds; the main window's timer should then be 30 × 1000 =
        ' 30000 ms.
        o.txtTimerInt.Text = "30"
        o.optSMTP.Checked = True
        o.txtYourName.Text = "Tester"
        o.txtEmailAddress.Text = "tester@example.test"
        o.txtSMTPServer.Text = "127.0.0.1"
        o.txtSMTPPort.Text = "2525"
        o.chkPassRequired.Checked = True
        o.txtPassword1.Text = "pw12"
        o.txtPassword2.Text = "pw12"
        o.chkEncryptKey.Checked = True
        o.txtEncryptKey1.Text = "abcd"
        o.txtEncryptKey2.Text = "abcd"
        o.txtTimerInt_Svc.Text = "45"
        ' OK writes every tab's values.
        o.cmdOK.PerformClick()
        o.Dispose()

        ' A new instance shows only what was stored.
        Dim r As New frmOptions
        r.Show()
        ' chkClearData unticked is seen below as chkDiscardData unticked, and optListGrid as
        ' grdRecent visible.
        Assert.Equal({False, False, True, False}, {r.chkSysTray.Checked, r.chkClearData.Checked, r.optListGrid.Checked, r.chkSchedEnabledCheck.Checked})
        Assert.Equal({"50", "30", "45"}, {r.txtRecentRows.Text, r.txtTimerInt.Text, r.txtTimerInt_Svc.Text})
        Assert.True(r.optSMTP.Checked)
        Assert.Equal({"Tester", "tester@example.test", "127.0.0.1", "2525"}, {r.txtYourName.Text, r.txtEmailAddress.Text, r.txtSMTPServer.Text, r.txtSMTPPort.Text})
        Assert.Equal({"pw12", "pw12"}, {r.txtPassword1.Text, r.txtPassword2.Text})
        Assert.True(r.chkEncryptKey.Checked)
        Assert.Equal("abcd", r.txtEncryptKey1.Text)
        r.Dispose()

        ' The main window reads the same discard and list settings
        Dim m As frmMain = BradaTo.My.MyProject.Forms.frmMain
        m.Show()
        Assert.False(m.chkDiscardData.Checked)
        Assert.True(m.grdRecent.Visible)
        Assert.Equal(30000, m.tmrSchedule.Interval)
    End Sub

    <Fact>
    Public Sub Register_RefusesACodeThatIsNotTheComputedOne()
        TestEnv.NewDataFolder()
        Dim objReg As New BradaTo_Common.clsRegInfo
        objReg.SetRegStatus("Trial")
        Dim strRight As String = objReg.RegCode
        ' The computed code with its last digit changed
        Dim strWrong As String = strRight.Substring(0, 18) & ((CInt(strRight.Substring(18)) + 1) Mod 10).ToString
        Dim f As New frmRegister
        f.Show()
        ' The code has four dash-separated parts, one for each text box.
        Dim parts() As String = strWrong.Split("-"c)
        f.txtCode1.Text = parts(0) : f.txtCode2.Text = parts(1) : f.txtCode3.Text = parts(2) : f.txtCode4.Text = parts(3)
        ' PerformClick on a disabled button raises no Click, so the status check below shows
        ' nothing registered the code.
        Assert.False(f.cmdOK.Enabled)
        f.cmdOK.PerformClick()
        f.Dispose()
        ' A fresh clsRegInfo reads the stored status rather than the earlier object's.
        Dim objAfter As New BradaTo_Common.clsRegInfo
        Assert.Equal("Trial", objAfter.RegStatus)
        objAfter.SilentMode = True
        Assert.True(objAfter.TrialDaysLeft > 0)
    End Sub

    <Fact>
    Public Sub TabPosition_Menu_MovesTheTabs_AndKeepsOneMark()
        Dim f As frmMain = OpenMain()
        ' Bottom moves the tabs, and only that menu item stays checked.
        f.mnuView_TabPos_Bottom.PerformClick()
        Assert.Equal(TabAlignment.Bottom, f.tabMain.Alignment)
        Assert.Equal({False, True}, {f.mnuView_TabPos_Top.Checked, f.mnuView_TabPos_Bottom.Checked})
        f.mnuView_TabPos_Top.PerformClick()
        Assert.Equal(TabAlignment.Top, f.tabMain.Alignment)
        Assert.Equal({True, False}, {f.mnuView_TabPos_Top.Checked, f.mnuView_TabPos_Bottom.Checked})
    End Sub

    <Fact>
    Public Sub ServiceLogLevel_WritesTheLogPathWithTheServicesDataToken()
        Dim f As frmMain = OpenMain()
        Dim objIni As New BradaTo_Common.clsINI
        ' LogFile is emptied first, so the value read later can only have come from the menu
        ' action.
        objIni.WriteINI(modGlobalSettings.pstrSettings, "Service", "LogFile", "")
        Using ans As DialogDriver = New DialogDriver().Expect("MessageBoxForm", Sub(m) ClickButton(m, "OK"))
            f.mnuSched_ServiceLog_Level2.PerformClick()
            ans.Verify()
        End Using
        ' The path is written with the <DATA> token in place of the real data folder.
        Assert.Equal("<DATA>\ServiceLog.log", objIni.ReadINI(modGlobalSettings.pstrSettings, "Service", "LogFile", ""))
        ' The Level2 item writes "2" as the log level.
        Assert.Equal("2", objIni.ReadINI(modGlobalSettings.pstrSettings, "Service", "LogLevel", ""))
    End Sub
#End Region

End Class
