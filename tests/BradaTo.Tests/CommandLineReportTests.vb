Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports BradaTo
Imports Xunit

''' <summary>
''' Running reports from BradaTo.exe's command line: a .rpt file opened with prompt, logon and
''' viewer; CMD runs in each mode; stored schedules (M=S); .clo files and the Command Wizard; the
''' export options dialog on a manual export. Dialogs are answered by a DialogDriver.
''' </summary>
Public Class CommandLineReportTests
    Implements IDisposable

#Region "Helpers"
    ''' <summary>The program's registry settings a test changed, put back on Dispose.</summary>
    Private ReadOnly mSettings As New SavedSettings

    ''' <summary>
    ''' Puts back what the tests change that outlives them in this process and for other tests:
    ''' registry settings, the stand-ins' output folders, and the logons modReportConnect keeps.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mSettings.Dispose()
        ' NewFolder points both variables at the test's own folder. Setting them to Nothing
        ' removes them from the process environment, so no later test inherits this test's printer
        ' or mail folder.
        Environment.SetEnvironmentVariable("BRADATO_PRINTER_DIR", Nothing)
        Environment.SetEnvironmentVariable("BRADATO_MAPI_DIR", Nothing)
        ' These are module-level fields. A logon one test left in them would still be there for
        ' the next test that runs in this process.
        modReportConnect.pstrServerName = ""
        modReportConnect.pstrDatabaseName = ""
        modReportConnect.pstrUserName = ""
        modReportConnect.pstrUserPass = ""
        ' The per-table logon arrays are private, so reflection is used to reach them. If a field
        ' is renamed, GetField returns Nothing and Dispose fails on GetValue. Clearing 26 elements
        ' from index 0 also requires each array to hold at least 26, or Array.Clear throws.
        For Each strField In {"strArrTableName", "strArrServerName", "strArrDatabaseName", "strArrUserName", "strArrUserPass"}
            Array.Clear(CType(GetType(modReportConnect).GetField(strField, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Array), 0, 26)
        Next
    End Sub

    ''' <summary>Runs a command string as modCommandLine hands it over from the program's arguments.</summary>
    Private Shared Sub Run(ByVal strCommand As String)
        Dim cmd As New clsCommandLine
        cmd.CommandString = strCommand
        ' When a driver is already current, the test opened it with its own expectations.
        ' RunCommands then runs under that driver, and the test calls Verify itself.
        If DialogDriver.Current IsNot Nothing Then
            cmd.RunCommands()
        Else
            ' A run that expects no dialog fails, rather than hangs, on one.
            Using drv As New DialogDriver
                cmd.RunCommands()
                drv.Verify()
            End Using
        End If
    End Sub

    ''' <summary>A fresh data folder with the sample reports copied into it and settings for an unattended run.</summary>
    Private Function NewFolder() As String
        Dim strData As String = TestEnv.NewDataFolder()
        ' Only these two reports are copied. A test that needs another .rpt writes it into the
        ' folder itself, as the Notes.rpt case does.
        For Each strName In {"Sample_Parameters.rpt", "Sample_Logon.rpt"}
            File.Copy(TestEnv.Sample(strName), Path.Combine(strData, strName))
        Next
        Environment.SetEnvironmentVariable("BRADATO_PRINTER_DIR", Path.Combine(strData, "printer"))
        Environment.SetEnvironmentVariable("BRADATO_MAPI_DIR", Path.Combine(strData, "mapi"))
        ' The parameter screen is off for most tests. The first test turns it on to get
        ' frmParamPrompt. The logon test's first run, which expects no dialog at all, depends on
        ' it being off.
        mSettings.Save("Settings", "BradaToParameterScreen", "0")
        mSettings.Save("Settings", "frmMain_SaveParameters", "1")
        mSettings.Save("Settings", "frmMain_UseLastParameters", "1")
        mSettings.Save("Settings", "frmMain_PromptParameters", "1")
        mSettings.Save("Settings", "frmReportViewer_RefreshInterval", "0")
        mSettings.Save("Settings", "frmReportViewer_EnableRefreshButton", "True")
        mSettings.Save("Settings", "frmReportViewer_EnableToolbar", "True")
        mSettings.Save("Options", "frmMain_DiscardSavedData", "1")
        mSettings.Save("Options", "TrySavedLogin", "1")
        ' The saved server fields are empty and Save is 0. So when the logon test's second run
        ' finds no tblServerInfo row, it has to ask through frmLogon, as that test expects.
        For Each strKey In {"Server", "Database", "UN", "PW"}
            mSettings.Save("Server", strKey, "")
        Next
        mSettings.Save("Server", "ShowHelp", "1")
        mSettings.Save("Server", "Save", "0")
        mSettings.Save("Server", "Advanced", "0")
        ' A comma delimiter and sections option 0 are the base the CSV asserts start from. The
        ' export test overrides the quote and the sections on its command line, and the manual
        ' export test overrides them in the dialog.
        mSettings.Save("Settings", "frmExportOptions_CharFieldDelimiter", ",")
        mSettings.Save("Settings", "frmExportOptions_CsvReportSectionsOption", "0")
        Return strData
    End Function

    ''' <summary>Stores the values a report starts from, as an earlier run would have left them.</summary>
    Private Shared Sub LastParameters(ByVal strReport As String, ByVal ParamArray pairs() As String)
        ' Pairs come as name, value, so the loop steps by two and reads pairs(i + 1). For example,
        ' six strings give i = 0, 2, 4 and three rows, while an odd count throws on the last name.
        ' ReportPath holds the bare file name, which is also what the asserts query.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            Exec("INSERT INTO tblLastParameters (ReportPath,ParamName,ParamValue) VALUES (@p0,@p1,@p2)", strReport, pairs(i), pairs(i + 1))
        Next
    End Sub

    Private Shared Function LogCodes() As String
        ' Joins ReportName=ResultCode for every log row in ID order. The expected text therefore
        ' fixes both the result of each run and the order of the runs, as in
        ' "Missing.rpt=1,Sample_Logon.rpt=7".
        Return String.Join(",", TestEnv.Query("SELECT ReportName,ResultCode FROM tblReportLog ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) r("ReportName").ToString & "=" & r("ResultCode").ToString))
    End Function

    ''' <summary>Lets the message loop run until the condition holds; fails after the time limit.</summary>
    Private Shared Sub Pump(ByVal cond As Func(Of Boolean), ByVal strWhat As String, Optional ByVal intSeconds As Integer = 20)
        ' The condition is tried before the deadline is checked, so it always gets at least one
        ' try. DoEvents lets WinForms timers and queued messages run on this thread, which the
        ' viewer's refresh and the dialogs need while the test waits.
        Dim dtEnd As Date = Now.AddSeconds(intSeconds)
        Do Until cond()
            If Now > dtEnd Then Assert.Fail("Timed out waiting for " & strWhat)
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Shared Function Viewer() As frmReportViewer
        ' Returns Nothing when no viewer is open. With several viewers open, it returns the first
        ' one in Application.OpenForms, which is why tests wait for a viewer to close before
        ' opening the next.
        Return Application.OpenForms.OfType(Of frmReportViewer).FirstOrDefault
    End Function

    ''' <summary>What the viewer shows: the text of the report engine viewer's page.</summary>
    Private Shared Function ViewerText(ByVal frm As frmReportViewer) As String
        ' Relies on the viewer control holding a TextBox. First throws InvalidOperationException
        ' when it doesn't.
        Return frm.CRViewer91.Controls.OfType(Of TextBox).First.Text
    End Function

    ''' <summary>Clicks a button as a user would: its tab page is brought forward first.</summary>
    Private Shared Sub Press(ByVal btn As Button)
        ' Walks up the parents to the nearest TabPage. A button that sits on no tab page is
        ' clicked as it is. PerformClick does nothing on a control that can't be selected, and a
        ' button on an unselected page is not visible.
        Dim c As Control = btn.Parent
        Do Until c Is Nothing OrElse TypeOf c Is TabPage
            c = c.Parent
        Loop
        ' Assumes the TabPage's parent is a TabControl. The CType throws if it isn't.
        If c IsNot Nothing Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
        btn.PerformClick()
    End Sub

    Private Shared Sub AnswerParamPrompt(ByVal f As Form, ByVal strCustomer As String)
        ' Answers only the first entry in the list. The asserts on "Customer:" therefore hold only
        ' while Customer is the first parameter listed.
        Dim frm As frmParamPrompt = CType(f, frmParamPrompt)
        frm.lstParameters.SelectedIndex = 0
        frm.cboText.Text = strCustomer
        frm.cmdOK.PerformClick()
    End Sub
#End Region

#Region "A .rpt file opened from the command line"
    <Fact>
    Public Sub ReportFilePromptsThenShowsTheViewerWhichRefreshesAndRepromptsAndRecordsTheRun()
        Dim strData As String = NewFolder()
        Dim strReport As String = Path.Combine(strData, "Sample_Parameters.rpt")
        ' Only this test turns the parameter screen on. Each run of the report then opens
        ' frmParamPrompt, which the driver answers.
        mSettings.Save("Settings", "BradaToParameterScreen", "1")
        ' Period is a range stored as [start][end]. The viewer shows it as "start to end", which
        ' the next asserts check.
        LastParameters("Sample_Parameters.rpt", "Customer", "Globex", "MinAmount", "500", "Period", "[2024-01-01][2024-12-31]")

        Using drv As New DialogDriver
            drv.Expect("frmParamPrompt", Sub(f) AnswerParamPrompt(f, "ACME"))
            Run(strReport)
            Dim frm As frmReportViewer = Viewer()
            Assert.NotNull(frm)
            Assert.Contains("Customer: ACME", ViewerText(frm))
            Assert.Contains("Period: 2024-01-01 to 2024-12-31", ViewerText(frm))
            Assert.Equal(1, CInt(TestEnv.Query("SELECT TimesRun FROM tblRecentReports").Rows(0)(0)))
            Assert.Equal("Sample_Parameters.rpt=0", LogCodes())

            ' Refresh: "Reuse the current report parameters?" No, then the prompt again.
            drv.Expect("MessageBoxForm", Sub(f) ClickButton(f, "No"))
            drv.Expect("frmParamPrompt", Sub(f) AnswerParamPrompt(f, "Initech"))
            ' The refresh button is found by its name, tsbRefresh, on the viewer's ToolStrip. Its
            ' message box and prompt go through the driver, so the test pumps until both
            ' expectations are used up and the new customer shows.
            frm.CRViewer91.Controls.OfType(Of ToolStrip).First.Items("tsbRefresh").PerformClick()
            Pump(Function() drv.Pending = 0 AndAlso ViewerText(frm).Contains("Customer: Initech"), "the refreshed report")

            frm.Close()
            ' The viewer must be fully closed before the stored-parameter asserts below and before
            ' the next Run. Otherwise Viewer() could return this form.
            Pump(Function() Viewer() Is Nothing, "the viewer to close")
            drv.Verify()
        End Using
        ' Closing the viewer keeps its values as the report's last and stored parameters.
        Assert.Equal(1, TestEnv.Query("SELECT * FROM tblLastParameters WHERE ReportPath=N'Sample_Parameters.rpt' AND ParamName=N'Customer' AND ParamValue=N'Initech'").Rows.Count)
        Assert.Equal(1, TestEnv.Query("SELECT * FROM tblStoredParameters WHERE ParamName=N'Customer' AND ParamValue=N'Initech'").Rows.Count)

        ' A range value the parameter can't take keeps the prompt open; the corrected one runs.
        Dim boolStayedOpen As Boolean
        Using drv As New DialogDriver
            ' Both OK clicks happen inside one callback. The first click, with "someday", must
            ' leave the form visible. The corrected start value then lets the second click close
            ' the form and the run go on.
            drv.Expect("frmParamPrompt", Sub(f)
                                             Dim frm As frmParamPrompt = CType(f, frmParamPrompt)
                                             Dim row As DataGridViewRow = frm.grdParams.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("clmParamName").Value) = "Period")
                                             row.Cells("clmValRangeStart").Value = "someday"
                                             frm.cmdOK.PerformClick()
                                             boolStayedOpen = frm.Visible
                                             row.Cells("clmValRangeStart").Value = "2024-01-01"
                                             frm.cmdOK.PerformClick()
                                         End Sub)
            Run(strReport)
            Assert.True(boolStayedOpen)
            Assert.Contains("Period: 2024-01-01 to 2024-12-31", ViewerText(Viewer()))
            Viewer().Close()
            drv.Verify()
        End Using

        ' An optional parameter left empty doesn't keep the prompt open.
        File.WriteAllText(Path.Combine(strData, "Notes.rpt"), "Title=Notes" & vbLf & "Parameter=Customer|String|Discrete|Customer|ACME" & vbLf & "Parameter=Note|String|Discrete|Note||Optional" & vbLf)
        ' Notes.rpt gives Note an empty value marked Optional. Answering only Customer must be
        ' enough to reach the viewer.
        Using drv As New DialogDriver
            drv.Expect("frmParamPrompt", Sub(f) AnswerParamPrompt(f, "ACME"))
            Run(Path.Combine(strData, "Notes.rpt"))
            Assert.Contains("Customer: ACME", ViewerText(Viewer()))
            drv.Verify()
        End Using
    End Sub

    <Fact>
    Public Sub ReportFileWithAScannerSectionTakesTheValueFromTheScannerDialog()
        Dim strData As String = NewFolder()
        File.WriteAllText(Path.Combine(strData, "Scanner.ini"), "[Sample_Parameters]" & vbCrLf & "ParamName=Customer" & vbCrLf & "BreakOn=CR" & vbCrLf)
        LastParameters("Sample_Parameters.rpt", "Customer", "Globex", "MinAmount", "500", "Period", "[2024-01-01][2024-12-31]")

        Using drv As New DialogDriver
            ' Scanner.ini's section is named after the report without ".rpt", and it names the
            ' Customer parameter with BreakOn=CR. The typed text therefore ends in vbCr.
            drv.Expect("frmParameterScanner", Sub(f)
                                                  Dim frm As frmParameterScanner = CType(f, frmParameterScanner)
                                                  frm.txtScanner.Text = "4711" & vbCr
                                                  frm.cmdOK.PerformClick()
                                              End Sub)
            Run(Path.Combine(strData, "Sample_Parameters.rpt"))
            Assert.Contains("Customer: 4711", ViewerText(Viewer()))
            drv.Verify()
        End Using
    End Sub

    <Fact>
    Public Sub ReportFileLogsOnFromServerInfoOrElseAsksWithTheLogonDialog()
        Dim strData As String = NewFolder()
        Dim strReport As String = Path.Combine(strData, "Sample_Logon.rpt")
        LastParameters("Sample_Logon.rpt", "Region", "North")

        ' A shared logon in tblServerInfo connects the table with no dialog.
        Exec("INSERT INTO tblServerInfo (ServerName,DatabaseName,UserID,UserPass,SchedID) VALUES (@p0,@p1,@p2,@p3,0)", "127.0.0.1", "SalesDB", "report_user", "Secret1")
        ' The driver has no expectations here, so any dialog that appears fails Verify.
        Using drv As New DialogDriver
            Run(strReport)
            Assert.Contains("2001", ViewerText(Viewer()))
            drv.Verify()
        End Using
        ' The first run's viewer must be gone first. Otherwise Viewer() in the second run could
        ' return it instead of the new one.
        Pump(Function() Viewer() Is Nothing, "the viewer to close")

        ' Without it the logon dialog asks.
        Exec("DELETE FROM tblServerInfo")
        Dim strTable As String = ""
        Using drv As New DialogDriver
            drv.Expect("frmLogon", Sub(f)
                                       Dim frm As frmLogon = CType(f, frmLogon)
                                       ' The label is captured inside the callback and asserted
                                       ' after the Using. That way a wrong table name doesn't
                                       ' leave the dialog unanswered.
                                       strTable = frm.lblTableName.Text
                                       frm.cboServer.Text = "127.0.0.1"
                                       frm.cboDatabase.Text = "SalesDB"
                                       frm.txtUserName.Text = "report_user"
                                       frm.txtPassword.Text = "Secret1"
                                       frm.cmdOK.PerformClick()
                                   End Sub)
            Run(strReport)
            Dim frm2 As frmReportViewer = Viewer()
            Assert.NotNull(frm2)
            Assert.Contains("Region: North", ViewerText(frm2))
            Assert.Contains("2002     South", ViewerText(frm2))
            drv.Verify()
        End Using
        Assert.Equal("Table: Orders", strTable)
    End Sub
#End Region

#Region "CMD runs"
    <Fact>
    Public Sub PreviewStaysOpenUntilClosedAndRefreshesByItself()
        Dim strData As String = NewFolder()
        Using drv As New DialogDriver
            ' M=P keeps the viewer open, as the next asserts check, and REF=1 starts the automatic
            ' refresh waited for below.
            Run("CMD R=" & strData & "/Sample_Parameters.rpt,M=P,REF=1,P[Customer]=ACME,P[MinAmount]=100,P[Period]=[2024-02-01][2024-02-29]")
            Dim frm As frmReportViewer = Viewer()
            Assert.NotNull(frm)
            Assert.True(frm.Visible)
            Assert.Contains("Period: 2024-02-01 to 2024-02-29", ViewerText(frm))

            ' Automatic refresh, on a short first tick; it keeps the values as the last ones.
            Pump(Function() frm.tmrAutoRefresh.Enabled, "the refresh countdown")
            frm.tmrAutoRefresh.Interval = 100
            ' The refresh is detected by its side effect, an ACME row in tblLastParameters. The
            ' asserts after it check that it reused the same form.
            Pump(Function() TestEnv.Query("SELECT * FROM tblLastParameters WHERE ParamName=N'Customer' AND ParamValue=N'ACME'").Rows.Count = 1, "the automatic refresh")
            Assert.Contains("Customer: ACME", ViewerText(frm))
            Assert.Same(frm, Viewer())

            frm.Close()
            Pump(Function() Viewer() Is Nothing, "the viewer to close")
            drv.Verify()
        End Using
    End Sub

    <Fact>
    Public Sub QuickPrintGoesToTheNamedPrinterWithCopiesAndLogon()
        Dim strData As String = NewFolder()
        Run("CMD R=" & strData & "/Sample_Logon.rpt,M=Q,PRT=Office Laser,C=3,SV=127.0.0.1,DB=SalesDB,UN=report_user,PW=Secret1,P[Region]=South")
        ' Single fails when the printer folder holds no file or more than one. So exactly one
        ' print job must be written, and its text carries the printer name and the copy count.
        Dim strPrint As String = File.ReadAllText(Directory.GetFiles(Path.Combine(strData, "printer")).Single)
        Assert.Contains("Printer: Office Laser", strPrint)
        Assert.Contains("Copies: 3", strPrint)
        Assert.Contains("Region: South", strPrint)
        Assert.Equal("Sample_Logon.rpt=0", LogCodes())
    End Sub

    <Fact>
    Public Sub ExportWritesEveryListedFormat()
        Dim strData As String = NewFolder()
        ' With the CSV options for the quote and for no report header
        Dim strParams As String = ",P[Customer]=ACME,P[MinAmount]=100,P[Period]=[2024-01-01][2024-12-31],CSD=',CRS=2"
        ' E takes a numeric index, 0 to 12 here, and the export adds each format's own extension
        ' to out<i>. The run after the loop names a format by its text and must match index 9's
        ' output.
        For i As Integer = 0 To 12
            Run("CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=" & i & ",F=" & strData & "/out" & i & strParams)
        Next
        Run("CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=Tab-separated text,F=" & strData & "/byname" & strParams)
        Dim Read = Function(strName As String) File.ReadAllText(Path.Combine(strData, strName))
        Assert.StartsWith("Sales by Customer", Read("out0.pdf"))
        ' CSD=' makes the single quote the text delimiter, and CRS=2 keeps the Parameter lines out
        ' of the CSV. The next two asserts check both.
        Assert.StartsWith("'OrderId','Customer','Amount','OrderDate'", Read("out1.csv"))
        Assert.DoesNotContain("Parameter", Read("out1.csv"))
        Assert.StartsWith("# Stand-in", Read("out2.rpt"))
        Assert.Contains("<html>", Read("out3.htm"))
        ' The HTML export also writes a page into a folder named after the report.
        Assert.Contains("<pre>", Read(Path.Combine("Sample_Parameters", "out3.htm")))
        Assert.StartsWith("Sales by Customer", Read("out4.xls"))
        Assert.StartsWith("Sales by Customer", Read("out5.xls"))
        Assert.StartsWith("Sales by Customer", Read("out6.doc"))
        Assert.StartsWith("{\rtf1", Read("out7.rtf"))
        Assert.StartsWith("{\rtf1", Read("out8.rtf"))
        Assert.Contains("1001" & vbTab & "ACME", Read("out9.ttx"))
        Assert.StartsWith("Sales by Customer", Read("out10.txt"))
        Assert.StartsWith("Sales by Customer", Read("out11.txt"))
        Assert.Contains("<Parameter Name=""Customer"" Report="""">ACME</Parameter>", Read("out12.xml"))
        Assert.Equal(Read("out9.ttx"), Read("byname.ttx"))
        ' Fails on any log code that starts with 1 after "=". That covers code 1, the one a
        ' missing report gets.
        Assert.DoesNotContain("=1", LogCodes())
    End Sub

    <Fact>
    Public Sub ParametersTakeTheNamedAndNumberedFormsRangesVariablesAndAnOwnSeparator()
        Dim strData As String = NewFolder()
        ' CMD[;] makes ";" the separator, so "Smith, Jones" stays one value. P1 sets the first
        ' parameter by number, "(Year)" becomes the current year, and the spaces around "Period"
        ' inside the brackets don't stop the match.
        Run("CMD[;] R=" & strData & "/Sample_Parameters.rpt;M=E;E=1;F=" & strData & "/p.csv;P1=Smith, Jones;P[MinAmount]=(Year);P[ Period ]=[2024-03-01][2024-03-31]")
        Dim strCsv As String = File.ReadAllText(Path.Combine(strData, "p.csv"))
        Assert.Contains("""Parameter"",""Customer"",""Smith, Jones""", strCsv)
        Assert.Contains("""Parameter"",""MinAmount"",""" & Now.Year & """", strCsv)
        Assert.Contains("""Parameter"",""Period"",""2024-03-01 to 2024-03-31""", strCsv)

        ' With the default separator a comma in a value ends it, and the arguments after it still count.
        Run("CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=1,P[Customer]=Smith, Jones,F=" & strData & "/c.csv,P[MinAmount]=1,P[Period]=[2024-01-01][2024-12-31]")
        Assert.Contains("""Parameter"",""Customer"",""Smith""", File.ReadAllText(Path.Combine(strData, "c.csv")))
    End Sub

    <Fact>
    Public Sub ExportMailsTheFileWithCommaAndNewLineEscapesThenDeletesIt()
        Dim strData As String = NewFolder()
        ' In SUB and MSG, "/c" gives a comma and "/n" a new line, and <ExportFile> is replaced by
        ' the export path. DEL=1 removes the export once it has been mailed.
        Run("CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=1,F=" & strData & "/mail.csv,DEL=1,S=1,TO=boss@example.com,SUB=Sales/c Q1,MSG=Hello/nSee <ExportFile>/c thanks,P[Customer]=ACME,P[MinAmount]=1,P[Period]=[2024-01-01][2024-12-31]")
        Dim strMail As String = File.ReadAllText(Directory.GetFiles(Path.Combine(strData, "mapi")).Single).Replace(vbCrLf, vbLf)
        Assert.Contains("To: boss@example.com", strMail)
        Assert.Contains("Subject: Sales, Q1", strMail)
        Assert.Contains("Attachment: " & strData & "/mail.csv", strMail)
        Assert.Contains(vbLf & "Hello" & vbLf & "See " & strData & "/mail.csv, thanks", strMail)
        Assert.False(File.Exists(Path.Combine(strData, "mail.csv")))
    End Sub

    <Fact>
    Public Sub ExportEncryptsTheFileWithTheKeyFromTheSettings()
        Dim strData As String = NewFolder()
        Dim enc As New BradaTo_Common.clsEncrypt
        ' [Security] EncKey is kept encrypted with the program's default key, as the options form stores it.
        File.WriteAllText(Path.Combine(strData, "Settings.ini"), "[Security]" & vbCrLf & "EncKey=" & enc.Encrypt_String("k4", "KEY_HERE") & vbCrLf)
        Run("CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=1,F=" & strData & "/secret.csv,ENC=1,P[Customer]=ACME,P[MinAmount]=1,P[Period]=[2024-01-01][2024-12-31]")
        Assert.False(File.Exists(Path.Combine(strData, "secret.csv")))
        ' The encrypted copy is the export path with "ev" appended, and the plain export is gone.
        ' Decrypting with k4 must succeed and give back the CSV.
        Assert.True(enc.Decrypt_File(strData & "/secret.csvev", strData & "/plain.csv", "k4"))
        Assert.Contains("""Parameter"",""Customer"",""ACME""", File.ReadAllText(Path.Combine(strData, "plain.csv")))
    End Sub

    <Fact>
    Public Sub ExportCopiesToEveryTargetAndNumbersOrOverwritesAnExistingFile()
        Dim strData As String = NewFolder()
        ' F lists targets separated by "|". The export goes to a.csv and is copied into a "copies"
        ' folder that the first run has to create.
        Dim strRun As String = "CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=1,P[MinAmount]=1,P[Period]=[2024-01-01][2024-12-31],F=" & strData & "/a.csv|" & strData & "/copies/b.csv"
        Run(strRun & ",P[Customer]=First")
        Assert.Contains("First", File.ReadAllText(Path.Combine(strData, "copies", "b.csv")))
        Run(strRun & ",P[Customer]=Second")
        ' Without O=1, the second run leaves a.csv as it was and writes the next free name,
        ' a(1).csv.
        Assert.Contains("First", File.ReadAllText(Path.Combine(strData, "a.csv")))
        Assert.Contains("Second", File.ReadAllText(Path.Combine(strData, "a(1).csv")))
        ' O=1 writes over the existing files at both targets.
        Run(strRun & ",O=1,P[Customer]=Third")
        Assert.Contains("Third", File.ReadAllText(Path.Combine(strData, "a.csv")))
        Assert.Contains("Third", File.ReadAllText(Path.Combine(strData, "copies", "b.csv")))
    End Sub

    <Fact>
    Public Sub ConfigFileFillsWhatTheCommandLineLeavesAndItsOptionsWin()
        Dim strData As String = NewFolder()
        Dim strClo As String = Path.Combine(strData, "run.clo")
        File.WriteAllText(strClo, "[Mode]" & vbCrLf & "Mode=E" & vbCrLf &
                          "[Files]" & vbCrLf & "Report=" & strData & "/Sample_Parameters.rpt" & vbCrLf & "ExportFormatID=1" & vbCrLf & "ExportFile=" & strData & "/fromfile.csv" & vbCrLf &
                          "[CSV]" & vbCrLf & "FieldDelimiter=;" & vbCrLf &
                          "[Parameters]" & vbCrLf & "Customer=Globex" & vbCrLf & "MinAmount=500" & vbCrLf & "Period=[2024-01-01][2024-12-31]" & vbCrLf)
        ' Text keys on the command line win (the export file); the file's format options win over CFD=.
        Run("CMD FILE=" & strClo & ",F=" & strData & "/fromcmd.csv,CFD=|,E=3")
        ' The command line's F= wins, so fromfile.csv is never written. The ";" in the output
        ' shows that the file's FieldDelimiter beats CFD=|, and the CSV form shows that
        ' ExportFormatID=1 beats E=3.
        Assert.False(File.Exists(Path.Combine(strData, "fromfile.csv")))
        Assert.Contains("""Parameter"";""Customer"";""Globex""", File.ReadAllText(Path.Combine(strData, "fromcmd.csv")))
    End Sub

    <Fact>
    Public Sub StoredScheduleRunsWithItsParametersAndOptionsAndRecordsTheResult()
        Dim strData As String = NewFolder()
        ' ExportFile has no extension. The run adds ".csv" from format 1, and OverwriteFile 1 lets
        ' it replace an existing file.
        Exec("INSERT INTO tblSchedule (SchedName,SchedTypeID,ReportFile,ExportFile,ExportFormatID,OverwriteFile) VALUES (@p0,2,@p1,@p2,1,1)", "Nightly", strData & "/Sample_Parameters.rpt", strData & "/nightly")
        Dim intID As Integer = CInt(TestEnv.Query("SELECT ID FROM tblSchedule").Rows(0)(0))
        Exec("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (@p0,@p1,@p2)", intID, "Customer", "Globex")
        ' ParamNum takes a name or a number counted from 1. "2" here is MinAmount, and "<Year>"
        ' becomes the current year, as the second assert shows.
        Exec("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (@p0,@p1,@p2)", intID, "2", "<Year>")
        Exec("INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (@p0,@p1,@p2)", intID, "Period", "[2024-01-01][2024-03-31]")
        ' This option row with "|" is what makes "|" the field delimiter in the schedule's output.
        Exec("INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue) VALUES (@p0,22,@p1)", intID, "|")

        Run("CMD M=S,SN=Nightly")
        Dim strCsv As String = File.ReadAllText(Path.Combine(strData, "nightly.csv"))
        Assert.Contains("""Parameter""|""Customer""|""Globex""", strCsv)
        Assert.Contains("""Parameter""|""MinAmount""|""" & Now.Year & """", strCsv)
        Dim row As DataRow = TestEnv.Query("SELECT LastRun,LastResult FROM tblSchedule").Rows(0)
        Assert.Equal("Success", row("LastResult").ToString)
        Assert.InRange(CDate(row("LastRun")), Now.AddMinutes(-1), Now.AddMinutes(1))
        ' A schedule run is logged under its schedule name, followed by the report file in
        ' parentheses.
        Assert.Equal("Nightly (Sample_Parameters.rpt)=0", LogCodes())
    End Sub

    <Fact>
    Public Sub MissingReportAndFailedLogonAreLoggedWithTheirResultCodes()
        Dim strData As String = NewFolder()
        Run("CMD R=" & strData & "/Missing.rpt,M=E,E=12,F=" & strData & "/missing.xml,SM=0")
        Run("CMD R=" & strData & "/Sample_Logon.rpt,M=E,E=12,F=" & strData & "/logon.xml,SM=0,SV=127.0.0.1,DB=SalesDB,UN=report_user,PW=wrong,P[Region]=North")
        ' A missing report logs code 1, and a wrong password logs code 7. Neither run writes its
        ' XML.
        Assert.Equal("Missing.rpt=1,Sample_Logon.rpt=7", LogCodes())
        Assert.Empty(Directory.GetFiles(strData, "*.xml"))
    End Sub
#End Region

#Region "The Command Wizard and the export options dialog"
    <Fact>
    Public Sub CommandWizardLoadsAndSavesTheFileBuildsTheSameRunAndWritesAShortcut()
        Dim strData As String = NewFolder()
        Dim strClo As String = Path.Combine(strData, "wizard.clo")
        File.WriteAllText(strClo, "[Mode]" & vbCrLf & "Mode=E" & vbCrLf &
                          "[Files]" & vbCrLf & "Report=" & strData & "/Sample_Parameters.rpt" & vbCrLf & "ExportFormatID=1" & vbCrLf & "ExportFile=" & strData & "/wizard.csv" & vbCrLf & "Overwrite=1" & vbCrLf &
                          "[Parameters]" & vbCrLf & "Customer=Globex" & vbCrLf & "MinAmount=500" & vbCrLf & "Period=[2024-01-01][2024-12-31]" & vbCrLf)
        Using drv As New DialogDriver
            ' A .clo path given on its own, without CMD, opens the Command Wizard loaded from the
            ' file instead of running it.
            Run(strClo)
            Dim frm As frmCommandWizard = Application.OpenForms.OfType(Of frmCommandWizard).Single
            Assert.Equal(strData & "/Sample_Parameters.rpt", frm.txtReportFile.Text)
            Assert.Equal(1, frm.cboExportFormat.SelectedIndex)
            ' RowCount includes the grid's row for new entries, so subtracting 1 leaves the three
            ' parameters from the file.
            Assert.Equal(3, frm.grdParameters.RowCount - 1)

            ' Export options: the CSV field delimiter, saved into the file and built into the command line.
            drv.Expect("frmExportOptions", Sub(f)
                                               CType(f, frmExportOptions).txtFieldDelimiter.Text = ";"
                                               CType(f, frmExportOptions).cmdOK.PerformClick()
                                           End Sub)
            Press(frm.cmdExportOptions)
            ' The test waits until the expectation is used up and no export options form is
            ' visible. The dialog may be hidden rather than disposed, since it is shared.
            Pump(Function() drv.Pending = 0 AndAlso Not Application.OpenForms.OfType(Of frmExportOptions).Any(Function(f) f.Visible), "the export options")
            ' Opened again, the dialog shows the code it handed back.
            Dim strShown As String = ""
            drv.Expect("frmExportOptions", Sub(f)
                                               strShown = CType(f, frmExportOptions).txtFieldDelimiter.Text
                                               CType(f, frmExportOptions).cmdOK.PerformClick()
                                           End Sub)
            Press(frm.cmdExportOptions)
            Pump(Function() drv.Pending = 0 AndAlso Not Application.OpenForms.OfType(Of frmExportOptions).Any(Function(f) f.Visible), "the export options again")
            Assert.Equal(";", strShown)

            Press(frm.cmdSave)
            Dim strSaved As String = File.ReadAllText(strClo)
            ' The wizard writes the file with the platform's newline, so the assert builds it with
            ' Environment.NewLine.
            Assert.Contains("[CSV]" & Environment.NewLine & "FieldDelimiter=;", strSaved)
            Assert.Contains("Customer=Globex", strSaved)

            Press(frm.cmdRefresh)
            ' The built line holds the program path followed by " CMD ...". It is run later
            ' starting from "CMD", after the text before it is cut off.
            Dim strLine As String = frm.txtCommandLine.Text
            Assert.Contains(" CMD M=E,", strLine)
            Assert.Contains(",CFD=;", strLine)

            ' The DialogForm answered here is the file dialog that asks where to save the
            ' shortcut.
            drv.Expect("DialogForm", Sub(f) AnswerFileDialog(f, strData & "/wizard.lnk"))
            Press(frm.cmdShortcut)
            Pump(Function() File.Exists(Path.Combine(strData, "wizard.lnk")), "the shortcut")
            Dim strLink As String = File.ReadAllText(Path.Combine(strData, "wizard.lnk"))
            Assert.Contains("Arguments=CMD File=" & strClo, strLink)
            frm.Close()
            drv.Verify()

            ' The built command line and the saved file give the same export.
            Run(strLine.Substring(strLine.IndexOf(" CMD ") + 1))
            Dim strFromLine As String = File.ReadAllText(Path.Combine(strData, "wizard.csv"))
            Assert.Contains("""Parameter"";""Customer"";""Globex""", strFromLine)
            File.Delete(Path.Combine(strData, "wizard.csv"))
            ' Takes the Arguments line from the shortcut and drops its 10-character key,
            ' "Arguments=". Running what is left must give the same CSV as the built command line.
            Run(strLink.Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries).First(Function(s) s.StartsWith("Arguments=")).Substring(10))
            Assert.Equal(strFromLine, File.ReadAllText(Path.Combine(strData, "wizard.csv")))
        End Using
    End Sub

    <Fact>
    Public Sub ManualExportAsksForTheFileAndItsOptionsWithoutTheMainWindowAndRemembersThem()
        Dim strData As String = NewFolder()
        LastParameters("Sample_Parameters.rpt", "Customer", "Globex", "MinAmount", "500", "Period", "[2024-01-01][2024-12-31]")
        ' The dialog is shared: the Command Wizard (or a schedule) may have used it before in this session.
        BradaTo.My.MyProject.Forms.frmExportOptions.pintSchedID = -1
        ' Each export gets its own driver, which expects the file dialog and then
        ' frmExportOptions. The same clsReport steps are used each time, with only the file and
        ' the options answer changing.
        Dim Export = Sub(strFile As String, act As Action(Of Form))
                         Using drv As New DialogDriver
                             drv.Expect("DialogForm", Sub(f) AnswerFileDialog(f, strFile))
                             drv.Expect("frmExportOptions", act)
                             Dim rpt As New clsReport
                             With rpt
                                 .ReportFileName = Path.Combine(strData, "Sample_Parameters.rpt")
                                 .Mode = 2
                                 .ExportFormat = "Character Separated Values"
                                 .ExportFormatIndex = 1
                                 .PromptForExportOptions = True
                                 .RunReport()
                                 ' A result of 0 is the same success code the report log records.
                                 Assert.Equal(0, .Result)
                             End With
                             drv.Verify()
                         End Using
                     End Sub
        Export(strData & "/man1.csv", Sub(f)
                                          CType(f, frmExportOptions).txtFieldDelimiter.Text = ";"
                                          ' The ";" delimiter and sections option 2 make the file
                                          ' begin with the quoted column names, as the assert
                                          ' after this checks.
                                          CType(f, frmExportOptions).cboCsvReportSectionsOption.SelectedIndex = 2
                                          CType(f, frmExportOptions).cmdOK.PerformClick()
                                      End Sub)
        Assert.StartsWith("""OrderId"";""Customer"";", File.ReadAllText(Path.Combine(strData, "man1.csv")))
        ' The next manual export starts from the options chosen before.
        Export(strData & "/man2.csv", Sub(f) CType(f, frmExportOptions).cmdOK.PerformClick())
        Assert.StartsWith("""OrderId"";""Customer"";", File.ReadAllText(Path.Combine(strData, "man2.csv")))
        ' Both exports ran from clsReport alone, so frmMain must never have been opened.
        Assert.False(Application.OpenForms.OfType(Of frmMain).Any)
    End Sub
#End Region

End Class
