Imports System.IO
Imports System.Windows.Forms
Imports BradaTo
Imports Xunit

''' <summary>
''' The main window's jobs through its own menu and toolbar handlers, on its default instance: its
''' start after Exit All (job 6); Quick Launch favourites, recent rows and saved parameters (job 7);
''' copying, deleting and timing schedules (job 8); compacting and opening the data folder (job 15);
''' the About box's trial days (job 18); Help > Check for Updates (job 19).
''' </summary>
Public Class MainWindowJobsTests
    Inherits MainWindowTestBase

#Region "Helpers"
    ''' <summary>The main window with its Quick Launch list filled, as F5 (or activating the window, which needs a window manager) fills it.</summary>
    Private Function OpenQuickLaunch(Optional ByVal prepare As Action(Of String) = Nothing, Optional ByVal boolTreeView As Boolean = True) As frmMain
        ' OpenMain from the base class hands prepare the data folder path, where these tests build
        ' report files and rows before the window reads them. The Quick Launch tree and grid stay
        ' empty until a refresh, and nothing here activates the window, so this click is what
        ' fills them for SelectNode and the grid checks.
        Dim f As frmMain = OpenMain(prepare, boolTreeView)
        f.mnuView_RefreshRecent.PerformClick()
        Return f
    End Function

    ''' <summary>The rows a query reads, its values as parameters @p0, @p1, ...: "a=b;c=d".</summary>
    Private Shared Function Rows(ByVal strSQL As String, ByVal ParamArray values() As Object) As String
        ' A fresh adapter on the report data file reads its rows directly rather than through the
        ' window, so assertions see what the handlers stored.
        Dim da As New System.Data.SqlServerCe.SqlCeDataAdapter(strSQL, New BradaTo_Common.clsDatabase().ReportSDF)
        ' Each value's index names its parameter: Rows(sql, 5, "x") binds @p0 to 5 and @p1 to "x",
        ' so the SQL must use exactly those names.
        For i As Integer = 0 To values.Length - 1
            da.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Dim dt As New DataTable
        da.Fill(dt)
        ' Each row becomes its columns joined by "=", and rows are joined by ";". For example,
        ' (Sales, 1) and (Stock, 2) give "Sales=1;Stock=2". A query with no rows gives "", which
        ' several tests assert for an emptied table.
        Return String.Join(";", dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("=", r.ItemArray.Select(Function(o) o.ToString))))
    End Function

    ''' <summary>Selects a node of the Quick Launch tree by its key, as a click on it does.</summary>
    Private Shared Sub SelectNode(ByVal f As frmMain, ByVal strKey As String)
        ' Find searches every level of the tree because of its True argument. Single fails the
        ' test if the key matches no node or several. Assigning SelectedNode raises the tree's
        ' selection event, just as a click does, so the menu handlers act on this node.
        f.trReportList.SelectedNode = f.trReportList.Nodes.Find(strKey, True).Single
    End Sub

    ''' <summary>
    ''' Shows the scheduler view and selects the named schedule in its list, so the schedule toolbar
    ''' and menus act on it.
    ''' </summary>
    Private Shared Sub SelectSchedule(ByVal f As frmMain, ByVal strName As String)
        f.mnuView_RS.PerformClick()
        ' A ListBox only raises SelectedIndexChanged on a real change. Clearing the selection
        ' first means the next line always fires it, so the form loads the schedule even when it
        ' was already selected.
        f.lstSchedReports.SelectedIndex = -1
        ' IndexOf gives -1 for a name not in the list, which leaves nothing selected here rather
        ' than failing.
        f.lstSchedReports.SelectedIndex = f.lstSchedReports.Items.IndexOf(strName)
    End Sub

    ''' <summary>A schedule with a row in each of its side tables, its printer and its mail.</summary>
    Private Shared Function FullSchedule(ByVal strName As String, ByVal strReport As String) As Integer
        ' The fixed next run of 2030-01-01 06:00 lets tests compare the stored value exactly.
        AddSchedule(strName, strReport, "<PATH>\" & strName & ".csv", New Date(2030, 1, 1, 6, 0, 0))
        Dim intID As Integer = CInt(ScheduleRow(strName)("ID"))
        ' Every value is built from the schedule's name so each schedule's rows can be told apart.
        ' For "Daily", the printer is "Office Daily", the parameter value is "Daily Ltd", the
        ' export option is "Daily;" and the server is "srvDaily".
        Exec("UPDATE tblSchedule SET Printer=@p1, Email_File=1, Email_To=@p2 WHERE ID=@p0", intID, "Office " & strName, strName & "@example.test")
        Exec("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (@p0,'Customer',@p1)", intID, strName & " Ltd")
        Exec("INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue) VALUES (@p0,22,@p1)", intID, strName & ";")
        ' This logon row belongs to the schedule through SchedID. The delete test adds one with
        ' SchedID 0 that no schedule owns.
        Exec("INSERT INTO tblServerInfo (ServerName,DatabaseName,UserID,UserPass,SchedID) VALUES (@p1,'db','u','p',@p0)", intID, "srv" & strName)
        Return intID
    End Function

    ''' <summary>Everything stored for a schedule besides its own row: parameters, export options, logons.</summary>
    Private Shared Function SideRows(ByVal intID As Integer) As String
        ' The three side tables are read in a fixed order and joined by "|", each part empty when
        ' the schedule has no rows there. A schedule with nothing left reads "||", and
        ' FullSchedule("Daily") reads "Customer=Daily Ltd|22=Daily;|srvDaily=db=u=p".
        Return Rows("SELECT ParamNum,ParamVal FROM tblReportParameters WHERE SchedID=@p0", intID) & "|" &
               Rows("SELECT PropType,PropValue FROM tblScheduleExportOptions WHERE SchedID=@p0", intID) & "|" &
               Rows("SELECT ServerName,DatabaseName,UserID,UserPass FROM tblServerInfo WHERE SchedID=@p0", intID)
    End Function

    ''' <summary>Clicks the menu item or button, answers the one message box it shows with the button given, and returns the message.</summary>
    Private Shared Function Message(ByVal item As ToolStripItem, ByVal strButton As String) As String
        Dim texts As New List(Of String)
        ' The expectation must be in place before the click. The message box is modal, so
        ' PerformClick only returns once the box has been answered.
        Using drv As New DialogDriver
            drv.Expect("MessageBoxForm", Answer(texts, strButton))
            item.PerformClick()
            drv.Verify()
        End Using
        ' Single fails the test unless exactly one message box was seen.
        Return texts.Single
    End Function

    ''' <summary>The text of a message box, then its button clicked.</summary>
    Private Shared Function Answer(ByVal texts As List(Of String), ByVal strButton As String) As Action(Of Form)
        ' The text is read before the button is clicked, because the click closes the box.
        Return Sub(m)
                   texts.Add(DialogText(m))
                   ClickButton(m, strButton)
               End Sub
    End Function
#End Region

#Region "Job 6: STU"
    ''' <summary>File > Exit All and every update leave CloseAll=1 behind; the next start sets it back and stays open.</summary>
    <Fact>
    Public Sub StartAfterExitAll_SetsCloseAllBack_AndKeepsTheMainWindow()
        Dim objIni As New BradaTo_Common.clsINI
        ' Before the window loads, prepare writes CloseAll=1 into the data folder's Settings.ini,
        ' the state that Exit All leaves behind.
        Dim f As frmMain = OpenMain(Sub(d) objIni.WriteINI(d & "\Settings.ini", "Options", "CloseAll", "1"))
        ' Reading the file named by pstrSettings checks the file the program itself uses. The ""
        ' default makes a missing key fail, as a value other than "0" does.
        Assert.Equal("0", objIni.ReadINI(modGlobalSettings.pstrSettings, "Options", "CloseAll", ""))
        ' tmrReset's checks, sooner than its 5 s
        f.tmrReset.Interval = 50
        ' Ten pauses of 30 ms with DoEvents give the 50 ms timer several chances to run its
        ' checks. The window must still be open after them.
        For i As Integer = 1 To 10
            Threading.Thread.Sleep(30)
            Application.DoEvents()
        Next
        Assert.False(f.IsDisposed)
    End Sub
#End Region

#Region "Job 7: Quick Launch"
    ''' <summary>
    ''' A report found in a folder the tree scans is made a favourite. It is stored with no runs, so
    ''' it is listed under Favorites only.
    ''' </summary>
    <Fact>
    Public Sub Favourite_AddedFromAScannedFolder_IsStoredAndListedUnderFavourites()
        Dim strDir As String = Nothing
        Dim f As frmMain = OpenQuickLaunch(Sub(strData)
                                               strDir = Path.Combine(strData, "Reports")
                                               Directory.CreateDirectory(strDir)
                                               OrdersReport(strDir)
                                               ' Saving the folder setting before the window loads
                                               ' points the tree's scan at the new Reports folder
                                               ' that holds Orders.rpt.
                                               mSettings.Save("Settings", "frmMain_TreeViewFolders", strDir)
                                           End Sub)
        Dim strReport As String = strDir & "\Orders.rpt"
        ' Tree keys are a prefix plus the full path: "DCR" for scanned folders, "FCR" for
        ' favourites and "RCR" for recent rows. Here the key is "DCR" followed by the folder path
        ' and "\Orders.rpt".
        SelectNode(f, "DCR" & strReport)

        f.mnuRecGrid_AddFavorite.PerformClick()

        ' A favourite that never ran: listed under Favorites, not under Recent Reports
        Assert.Equal("Orders=" & strReport & "=0=True=" & New BradaTo_Common.clsMiscFunctions().CurrentUser,
                     Rows("SELECT ReportName,FullPath,TimesRun,Favorite,LastUser FROM tblRecentReports"))
        ' The favourite's node sits under the "FAV" node, keyed by "FCR" and the full path, and
        ' shows the report name without its extension.
        Assert.Equal("Orders", f.trReportList.Nodes("FAV").Nodes("FCR" & strReport).Text)
        ' With TimesRun at 0, nothing appears under Recent Reports.
        Assert.Empty(f.trReportList.Nodes("REC").Nodes)
    End Sub

    <Fact>
    Public Sub RecentRow_AddedFromAFile_IsListed_AndDeletedWithItsSavedParameters()
        ' With boolTreeView False the window shows its recent rows in grdRecent, which this test
        ' reads and selects in.
        Dim f As frmMain = OpenQuickLaunch(boolTreeView:=False)
        Dim strReport As String = OrdersReport(modGlobalSettings.pstrDataPath)
        Using drv As New DialogDriver
            ' The file dialog that Add Report opens is answered with the report's path.
            drv.Expect("DialogForm", Sub(d) AnswerFileDialog(d, strReport))
            f.mnuRecGrid_AddReport.PerformClick()
            drv.Verify()
        End Using
        ' FileHold is True for a row added through the file dialog, unlike the favourite added
        ' from the tree.
        Assert.Equal("Orders=" & strReport & "=True", Rows("SELECT ReportName,FullPath,FileHold FROM tblRecentReports"))
        Dim row As DataGridViewRow = f.grdRecent.Rows.Cast(Of DataGridViewRow).Single
        ' The grid's second cell holds the full path.
        Assert.Equal(strReport, row.Cells(1).Value.ToString)

        ' Saved parameters are keyed by file name alone, not by full path. One row belongs to this
        ' report and one to another report that must survive the delete.
        Exec("INSERT INTO tblLastParameters (ReportPath,ParamName,ParamValue) VALUES ('Orders.rpt','Customer','ACME'),('Other.rpt','Customer','Globex')")
        row.Selected = True
        ' Deleting the selected row removes the recent row and only the saved parameters whose
        ' ReportPath matches its file name.
        f.mnuRecGrid_Delete.PerformClick()

        Assert.Equal("", Rows("SELECT * FROM tblRecentReports"))
        Assert.Equal(0, f.grdRecent.Rows.Count)
        Assert.Equal("Other.rpt", Rows("SELECT ReportPath FROM tblLastParameters"))
    End Sub

    <Fact>
    Public Sub SavedParameters_ClearedForTheSelectedReport_ThenForAll()
        ' The recent rows carry the current user in LastUser, as the program's own rows do in the
        ' favourite test.
        Dim strUser As String = New BradaTo_Common.clsMiscFunctions().CurrentUser
        Dim f As frmMain = OpenQuickLaunch(Sub(strData)
                                               For Each strName In {"Sales", "Stock"}
                                                   ' TimesRun of 1 puts both reports under Recent
                                                   ' Reports, where SelectNode finds them by their
                                                   ' "RCR" keys.
                                                   Exec("INSERT INTO tblRecentReports (ReportName,FullPath,TimesRun,LastUser) VALUES (@p0,@p1,1,@p2)", strName, strData & "\" & strName & ".rpt", strUser)
                                                   Exec("INSERT INTO tblStoredParameters (ReportPath,ParamName,ParamValue) VALUES (@p0,'Region','West')", strName & ".rpt")
                                                   Exec("INSERT INTO tblLastParameters (ReportPath,ParamName,ParamValue) VALUES (@p0,'Region','West')", strName & ".rpt")
                                               Next
                                           End Sub)
        SelectNode(f, "RCR" & modGlobalSettings.pstrDataPath & "\Sales.rpt")

        ' Clear This shows no message box, since no driver is set up here. It removes the stored
        ' and last parameters of Sales.rpt only, leaving Stock.rpt's rows in both tables.
        f.mnuRecGrid_Parameters_ClearThis.PerformClick()
        Assert.Equal("Stock.rpt", Rows("SELECT ReportPath FROM tblStoredParameters"))
        Assert.Equal("Stock.rpt", Rows("SELECT ReportPath FROM tblLastParameters"))

        ' Clear All confirms with a single message answered OK.
        Assert.Equal("Parameters deleted", Message(f.mnuRecGrid_Parameters_ClearAll, "OK"))
        ' "|" means both parameter tables are now empty.
        Assert.Equal("|", Rows("SELECT ReportPath FROM tblStoredParameters") & "|" & Rows("SELECT ReportPath FROM tblLastParameters"))
        ' The recent rows themselves stay
        Assert.Equal(2, TestEnv.Query("SELECT ID FROM tblRecentReports").Rows.Count)
    End Sub
#End Region

#Region "Job 8: Scheduler"
    <Fact>
    Public Sub Schedule_Copied_IsSavedAsANewScheduleWithCopiesOfItsRows()
        Dim intID As Integer
        ' The schedule's ID is captured inside prepare, before the window reads the schedules.
        Dim f As frmMain = OpenMain(Sub(strData) intID = FullSchedule("Daily", OrdersReport(strData)))
        SelectSchedule(f, "Daily")

        ' Copy only fills the editor with "Daily Copy". The new schedule exists in the database
        ' only after Save.
        f.tsbSched_Copy.PerformClick()
        Assert.Equal("Daily Copy", f.txtSched_SchedName.Text)
        f.tsbSched_Save.PerformClick()

        Dim drOld As DataRow = ScheduleRow("Daily")
        Dim drNew As DataRow = ScheduleRow("Daily Copy")
        Assert.NotEqual(intID, CInt(drNew("ID")))
        ' These columns are compared as text, so a null matches an empty value.
        For Each strCol In {"ReportFile", "ExportFile", "Printer", "Email_File", "Email_To"}
            Assert.Equal(drOld(strCol).ToString, drNew(strCol).ToString)
        Next
        ' The exact values are checked first because the next comparison alone would also pass if
        ' both schedules had no side rows.
        Assert.Equal("Customer=Daily Ltd|22=Daily;|srvDaily=db=u=p", SideRows(CInt(drNew("ID"))))
        Assert.Equal(SideRows(intID), SideRows(CInt(drNew("ID"))))
        ' The names are sorted because the list's order is not what this test checks.
        Assert.Equal({"Daily", "Daily Copy"}, f.lstSchedReports.Items.Cast(Of String).OrderBy(Function(s) s).ToArray)
    End Sub

    <Fact>
    Public Sub Schedule_Deleted_ThenAll_WithTheirRows_KeepingTheSharedLogons()
        Dim intA, intB As Integer
        Dim f As frmMain = OpenMain(Sub(strData)
                                        intA = FullSchedule("Alpha", OrdersReport(strData))
                                        intB = FullSchedule("Beta", OrdersReport(strData))
                                        ' This logon has SchedID 0, so it is not tied to either
                                        ' schedule.
                                        Exec("INSERT INTO tblServerInfo (ServerName,DatabaseName,UserID,UserPass,SchedID) VALUES ('shared','db','u','p',0)")
                                    End Sub)
        SelectSchedule(f, "Alpha")
        Assert.Equal("Are you sure you want to delete this schedule?", Message(f.tsbSched_Delete, "Yes"))
        Assert.Equal("Beta", Rows("SELECT SchedName FROM tblSchedule"))
        ' "||" shows that none of Alpha's parameter, export option or logon rows are left.
        Assert.Equal("||", SideRows(intA))
        Assert.Equal("Customer=Beta Ltd|22=Beta;|srvBeta=db=u=p", SideRows(intB))
        Assert.Equal({"Beta"}, f.lstSchedReports.Items.Cast(Of String).ToArray)

        ' Delete All asks its question in a box answered OK, unlike the single delete, which is
        ' answered Yes.
        Assert.Equal("Are you sure you want to delete all scheduled reports?", Message(f.mnuSched_DeleteAll, "OK"))
        Assert.Equal("", Rows("SELECT * FROM tblSchedule"))
        Assert.Equal("", Rows("SELECT * FROM tblReportParameters") & Rows("SELECT * FROM tblScheduleExportOptions"))
        ' Only the logon with SchedID 0 survives the deletion of every schedule.
        Assert.Equal("shared", Rows("SELECT ServerName FROM tblServerInfo"))
        Assert.Empty(f.lstSchedReports.Items)
    End Sub

    <Fact>
    Public Sub NextRunTime_ChangedInItsDialog_IsStoredForTheSchedule()
        Dim f As frmMain = OpenMain(Sub(strData)
                                        AddSchedule("Daily", OrdersReport(strData), "", New Date(2030, 1, 1, 6, 0, 0))
                                        AddSchedule("Other", OrdersReport(strData), "", New Date(2030, 1, 1, 6, 0, 0))
                                    End Sub)
        SelectSchedule(f, "Daily")
        Dim dtNew As New Date(2031, 5, 6, 7, 8, 0)
        Dim dtShown As Date
        Using drv As New DialogDriver
            ' The handler records the time the dialog shows before replacing it, then confirms
            ' with OK.
            drv.Expect("frmNextRunTime", Sub(d)
                                             Dim frm As frmNextRunTime = CType(d, frmNextRunTime)
                                             dtShown = frm.dtpNextRun.Value
                                             frm.dtpNextRun.Value = dtNew
                                             frm.cmdOK.PerformClick()
                                         End Sub)
            f.mnuSched_ChangeNextRun.PerformClick()
            drv.Verify()
        End Using
        ' The dialog opens on the selected schedule's stored next run.
        Assert.Equal(New Date(2030, 1, 1, 6, 0, 0), dtShown)
        Assert.Equal(dtNew, CDate(ScheduleRow("Daily")("NextRun")))
        ' The form's field shows the new time as Date.ToString formats it in the current culture.
        Assert.Equal(dtNew.ToString, f.txtSched_NextRun.Text)
        ' The other schedule, with the same starting time, keeps it, so only the selected schedule
        ' was written.
        Assert.Equal(New Date(2030, 1, 1, 6, 0, 0), CDate(ScheduleRow("Other")("NextRun")))
    End Sub

    <Fact>
    Public Sub AllRunTimes_Recalculated_FromEachSchedulesSettings()
        ' A time in the past, so any stored value after the update must come from the
        ' recalculation.
        Dim dtStale As New Date(2020, 1, 1, 6, 0, 0)
        Dim f As frmMain = OpenMain(Sub(strData)
                                        AddSchedule("Hourly", OrdersReport(strData), "", dtStale)
                                        AddSchedule("Monthly", OrdersReport(strData), "", dtStale)
                                        Exec("UPDATE tblSchedule SET SchedUnitID=1, SchedIncrement=1, MinPastHr=20 WHERE SchedName='Hourly'")
                                        Exec("UPDATE tblSchedule SET SchedUnitID=5, SchedIncrement=1, MinPastHr=10 WHERE SchedName='Monthly'")
                                    End Sub)
        Dim texts As New List(Of String)
        ' The time is taken before the click so it bounds the earliest result the recalculation
        ' can give.
        Dim dtBefore As Date = Now
        Using drv As New DialogDriver
            ' Two boxes in order: the confirmation, answered Yes, then the completion message,
            ' answered OK.
            drv.Expect("MessageBoxForm", Answer(texts, "Yes"))
            drv.Expect("MessageBoxForm", Answer(texts, "OK"))
            f.mnuSched_UpdateNextRunTimes.PerformClick()
            drv.Verify()
        End Using
        Assert.Equal("Update complete.", texts(1))

        ' Every hour at 20 past: the first one from now
        Dim dtHourly As Date = CDate(ScheduleRow("Hourly")("NextRun"))
        Assert.Equal({20, 0}, {dtHourly.Minute, dtHourly.Second})
        ' For example, with dtBefore at 09:45 the next run is 10:20, and at 10:25 it is 11:20,
        ' always within an hour after dtBefore.
        Assert.InRange(dtHourly, dtBefore, dtBefore.AddHours(1))
        ' The 10th of each month at the start time, 06:00: the first one from now
        Dim dtMonthly As New Date(dtBefore.Year, dtBefore.Month, 10, 6, 0, 0)
        ' The comparison uses <=, so a time equal to dtBefore also moves to the next month.
        If dtMonthly <= dtBefore Then dtMonthly = dtMonthly.AddMonths(1)
        Assert.Equal(dtMonthly, CDate(ScheduleRow("Monthly")("NextRun")))
    End Sub
#End Region

#Region "Job 15: Data menu"
    <Fact>
    Public Sub Database_Compacted_ShrinksTheDataFile_AndKeepsItsRows()
        Dim f As frmMain = OpenMain(Sub(strData)
                                        ' 200 rows of 4000 characters fill the file with about 800
                                        ' 000 characters of text. All but one row are then
                                        ' deleted, so the file keeps space that only compacting
                                        ' gives back.
                                        For i As Integer = 1 To 200
                                            Exec("INSERT INTO tblReportLog (ReportName,ResultText) VALUES (@p0,@p1)", "r" & i, New String("x"c, 4000))
                                        Next
                                        Exec("DELETE FROM tblReportLog WHERE ReportName<>'r1'")
                                    End Sub)
        Dim strFile As String = Path.Combine(modGlobalSettings.pstrDataPath, "Report.sdf")
        Dim lngBefore As Long = New FileInfo(strFile).Length
        Assert.Equal("The data file has been compacted.", Message(f.mnuFile_DataCompact, "OK"))
        ' At least 400 000 bytes must go, half the number of characters written.
        Assert.True(New FileInfo(strFile).Length < lngBefore - 400000, "the data file did not shrink")
        ' The one kept row is still there after compacting.
        Assert.Equal("r1", Rows("SELECT ReportName FROM tblReportLog"))
    End Sub

    <Fact>
    Public Sub DataFolder_Opened_IsHandedToTheDesktopsOpener()
        Dim f As frmMain = OpenMain()
        Dim strData As String = modGlobalSettings.pstrDataPath
        Dim strOpened As String = Path.Combine(strData, "opened.log")
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The ":" separator puts stubs/bin ahead of the rest of PATH, so the opener found there is
        ' the one the program starts.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(TestEnv.RepoRoot, "stubs", "bin") & ":" & strPath)
        ' The log path goes through the environment, which the started opener inherits.
        Environment.SetEnvironmentVariable("BRADATO_OPEN_LOG", strOpened)
        ' A refusal is shown, as the program shows its errors, rather than passing unseen
        Call New BradaTo_Common.clsGlobal().ShowErrorMessages(True)
        Dim texts As New List(Of String)
        Try
            Using drv As New DialogDriver
                drv.Expect("MessageBoxForm", Answer(texts, "OK"))
                f.mnuFile_DataOpenFolder.PerformClick()
                ' The opener runs as a separate process, so the loop waits up to 10 s for either
                ' its log file or an error message box.
                Dim dtEnd As Date = Now.AddSeconds(10)
                Do Until File.Exists(strOpened) OrElse texts.Count > 0 OrElse Now > dtEnd
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Loop
                ' No other dialog may have appeared in the meantime.
                Assert.Empty(drv.Unexpected)
            End Using
            If File.Exists(strOpened) Then
                ' The folder went to the opener (the stand-in of stubs/bin records it)
                Assert.Equal("xdg-open" & vbTab & strData, File.ReadAllText(strOpened).TrimEnd())
                Assert.Empty(texts)
            Else
                ' Mono 6.8 runs no opener for a folder: Process.Start refuses it, with the message
                ' it gives for the data folder, and the program reports that
                Dim strRefusal As String = Nothing
                Try
                    ' The test reproduces the refusal itself so it can compare the exact message
                    ' the program showed.
                    Process.Start(strData)
                Catch ex As System.ComponentModel.Win32Exception
                    strRefusal = ex.Message
                End Try
                Assert.NotNull(strRefusal)
                Assert.Equal({strRefusal}, texts)
            End If
        Finally
            ' These settings are restored in Finally so later tests run with errors hidden and the
            ' original PATH, even when an assertion fails.
            Call New BradaTo_Common.clsGlobal().ShowErrorMessages(False)
            Environment.SetEnvironmentVariable("PATH", strPath)
            Environment.SetEnvironmentVariable("BRADATO_OPEN_LOG", Nothing)
        End Try
    End Sub
#End Region

#Region "Job 18: About"
    <Fact>
    Public Sub About_ShowsTheTrialDaysLeft_OfATrialBegunTwelveDaysAgo()
        Dim f As frmMain = OpenMain()
        ' The trial's start, in the data folder's file and the program folder's, as the program writes it
        Dim strSeed As String = Path.Combine(TestEnv.AppPath, "BradaTo_SVC3.dll")
        ' The file's earlier content, if any, is kept so it can be restored afterwards.
        Dim strOld As String = If(File.Exists(strSeed), File.ReadAllText(strSeed), Nothing)
        Try
            Dim objIni As New BradaTo_Common.clsINI
            For Each strFile In {Path.Combine(modGlobalSettings.pstrDataPath, "EVR.ev3"), strSeed}
                ' Both files get the same value: the ticks of midnight twelve days back. With a
                ' 30-day trial this leaves 30 - 12 = 18 days, the figure asserted below.
                objIni.WriteINI(strFile, "Win", "Code", Today.AddDays(-12).Ticks.ToString)
            Next
            Dim strTrial As String = Nothing
            Using drv As New DialogDriver
                drv.Expect("frmAbout", Sub(d)
                                           strTrial = CType(d, frmAbout).lblTrial.Text
                                           ClickButton(d, "OK")
                                       End Sub)
                f.mnuHelp_About.PerformClick()
                drv.Verify()
            End Using
            Assert.Equal("You have 18 days left on your 30 day trial.", strTrial)
        Finally
            ' The file is put back as it was, or removed if it did not exist before.
            If strOld Is Nothing Then File.Delete(strSeed) Else File.WriteAllText(strSeed, strOld)
        End Try
    End Sub
#End Region

#Region "Job 19: Check for updates"
    ''' <summary>The updaters started from a folder that are still running, by their process ids.</summary>
    Private Shared Function Updaters(ByVal strApp As String) As Integer()
        Dim ids As New List(Of Integer)
        ' Reading /proc ties this helper to a Linux host.
        For Each d As String In Directory.GetDirectories("/proc")
            Dim intID As Integer
            ' Only the numeric entries of /proc are processes.
            If Not Integer.TryParse(Path.GetFileName(d), intID) Then Continue For
            Try
                ' Backslashes become slashes so a Windows-style path on the command line still
                ' matches. A process that exits during the scan, or whose cmdline cannot be read,
                ' is skipped.
                If File.ReadAllText(d & "/cmdline").Replace("\", "/").Contains(strApp & "/BradaTo_Update.exe") Then ids.Add(intID)
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        Next
        Return ids.ToArray
    End Function

    ''' <summary>Clicks Help > Check for Updates, answers the updater's dialogs with the buttons given, and waits for it to end.</summary>
    Private Shared Sub CheckForUpdates(ByVal f As frmMain, ByVal strApp As String, ByVal ParamArray buttons() As String)
        ' The updater runs as its own process, so the wait confirms it started, up to 30 s, before
        ' any button is pressed.
        f.mnuHelp_CheckUpdate.PerformClick()
        Dim dtEnd As Date = Now.AddSeconds(30)
        Do While Updaters(strApp).Length = 0
            If Now > dtEnd Then Assert.Fail("BradaTo_Update.exe did not start")
            Threading.Thread.Sleep(100)
        Loop
        ' The buttons are pressed in the order given, one for each dialog the updater shows.
        For Each strButton In buttons
            PressButton(strButton)
        Next
        dtEnd = Now.AddSeconds(30)
        ' Waiting for the updater to end keeps one check from overlapping the next and settles the
        ' files before they are asserted.
        Do While Updaters(strApp).Length > 0
            If Now > dtEnd Then Assert.Fail("BradaTo_Update.exe did not end")
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>Update.dat listing an update set, which replaces a.txt, for the version given.</summary>
    Private Shared Function UpdateList(ByVal strVersion As String) As String
        ' The version's section names an update set with one file. Its Size-1 of 5 matches the
        ' length of "new a", the content served for a.txt.
        Return "[" & strVersion & "]" & vbCrLf & "UpdateSet=S1" & vbCrLf & "[S1]" & vbCrLf & "NumOfFiles=1" & vbCrLf &
               "Source-1=<UpdateRoot>Update/BradaTo/3/a.txt" & vbCrLf & "Dest-1=\a.txt" & vbCrLf & "Size-1=5" & vbCrLf & "DelWrite-1=No" & vbCrLf
    End Function

    <Fact>
    Public Sub CheckForUpdates_StartsTheUpdater_WhichTakesAListedUpdate_OrSaysThereIsNone()
        ' The window is built directly, not through OpenMain, and is disposed in Finally.
        TestEnv.NewDataFolder()
        Dim f As New frmMain
        ' A copy of the program folder, whose updater keeps its settings and data there
        Dim strApp As String = Path.Combine(Path.GetTempPath(), "bradato_upd_" & Guid.NewGuid.ToString("N"))
        Dim strSrv As String = strApp & "_srv"
        ' This folder mirrors the "Update/BradaTo/3" part of Source-1, so the <UpdateRoot> prefix
        ' resolves to the file served from strSrv.
        Dim strSet As String = Path.Combine(strSrv, "Update", "BradaTo", "3")
        Dim strIni As String = Path.Combine(strApp, "Settings.ini")
        Dim srv As Process = Nothing
        ' The updater finds its libraries beside it through MONO_PATH, as in the README's start
        Dim strMonoPath As String = Environment.GetEnvironmentVariable("MONO_PATH")
        Try
            CopyProgramFolder(strApp)
            Directory.CreateDirectory(strSet)
            File.WriteAllText(Path.Combine(strSet, "a.txt"), "new a")
            Dim intPort As Integer
            ' The web server serves strSrv and returns the port it listens on through intPort.
            srv = StartWebServer(strSrv, intPort)
            ' Pointing pstrAppPath at the copy makes the menu start the updater from there.
            modGlobalSettings.pstrAppPath = strApp
            Environment.SetEnvironmentVariable("MONO_PATH", strApp)
            ' UpdateRoot points at the local server, and Current=3.0.0 selects the section that
            ' UpdateList writes for that version.
            Dim strSettings As String = "[Update]" & vbCrLf & "UpdateRoot=http://127.0.0.1:" & intPort & "/" & vbCrLf & "AutoUpdate=0" & vbCrLf & "[Versions]" & vbCrLf & "Current=3.0.0" & vbCrLf

            ' An update listed for 3.0.0: the updater asks, takes it, says it is done and offers to start the program
            File.WriteAllText(strIni, strSettings)
            File.WriteAllText(Path.Combine(strApp, "a.txt"), "old a")
            File.WriteAllText(Path.Combine(strSet, "Update.dat"), UpdateList("3.0.0"))
            CheckForUpdates(f, strApp, "Yes", "OK", "No")
            Assert.Equal("new a", File.ReadAllText(Path.Combine(strApp, "a.txt")))
            ' The updater writes the time of its check into the copy's Settings.ini.
            Assert.Contains("LastUpdateCheck=", File.ReadAllText(strIni))

            ' The same with a message first: the updater still asks, and No takes nothing
            File.WriteAllText(Path.Combine(strApp, "a.txt"), "old a")
            ' The message line is inserted right after the UpdateSet line, inside the 3.0.0
            ' section.
            File.WriteAllText(Path.Combine(strSet, "Update.dat"), UpdateList("3.0.0").Replace("UpdateSet=S1", "UpdateSet=S1" & vbCrLf & "MsgEnglish=News"))
            CheckForUpdates(f, strApp, "OK", "No")
            Assert.Equal("old a", File.ReadAllText(Path.Combine(strApp, "a.txt")))

            ' None for 3.0.0: its one message, with only an OK button; the check is recorded and nothing taken
            File.WriteAllText(strIni, strSettings)
            File.WriteAllText(Path.Combine(strApp, "a.txt"), "old a")
            ' The list only has a 2.0.0 section, so the current 3.0.0 finds no update.
            File.WriteAllText(Path.Combine(strSet, "Update.dat"), UpdateList("2.0.0"))
            CheckForUpdates(f, strApp, "OK")
            Assert.Equal("old a", File.ReadAllText(Path.Combine(strApp, "a.txt")))
            Assert.Contains("LastUpdateCheck=", File.ReadAllText(strIni))
            Assert.False(File.Exists(Path.Combine(strApp, "Update.dat")))
        Finally
            ' Any updater still running, for example after a timeout, is killed before its folder
            ' is deleted.
            For Each intID In Updaters(strApp)
                Try
                    Process.GetProcessById(intID).Kill()
                Catch ex As Exception
                End Try
            Next
            f.Dispose()
            If srv IsNot Nothing Then srv.Kill()
            ' The application path and MONO_PATH are put back so later tests start from the real
            ' program folder.
            modGlobalSettings.pstrAppPath = TestEnv.AppPath
            Environment.SetEnvironmentVariable("MONO_PATH", strMonoPath)
            For Each strDir In {strApp, strSrv}
                If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
            Next
        End Try
    End Sub
#End Region

End Class
