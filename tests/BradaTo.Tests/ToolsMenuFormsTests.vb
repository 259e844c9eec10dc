Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BradaTo
Imports Xunit

''' <summary>
''' The Tools menu's forms: mail contacts, lists, accounts and the address picker (job 9); server
''' logons (10); variables (11); the report log (12); users and groups and the bar-code scanner
''' set-up (17). Each is worked through its own controls and handlers; modal dialogs are answered
''' by a DialogDriver.
''' </summary>
Public Class ToolsMenuFormsTests
    Implements IDisposable

#Region "Helpers"
    ''' <summary>Closes what a failed test left open. (The forms save their window places as in use.)</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test in this class. Every form still in
        ' Application.OpenForms is disposed, whether the test passed or failed. The list is copied
        ' with ToList first, because disposing a form takes it out of the collection while the
        ' loop is running.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
    End Sub

    ''' <summary>Shows a form as the menu does.</summary>
    Private Shared Function Open(Of T As Form)(ByVal frm As T) As T
        ' Show raises the form's Load handler. DoEvents then runs the messages it queued, so the
        ' grids and lists are filled before the test reads them.
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Types a value into a grid cell as a user does: the cell made current, edited, and the edit ended.</summary>
    Private Shared Sub TypeIn(ByVal grd As DataGridView, ByVal intRow As Integer, ByVal strColumn As String, ByVal objValue As Object)
        ' The cell is made current first, because BeginEdit and EndEdit act only on the current
        ' cell.
        grd.CurrentCell = grd.Rows(intRow).Cells(strColumn)
        grd.BeginEdit(True)
        If grd.EditingControl IsNot Nothing Then
            ' With BeginEdit(True) the cell's text is selected, so setting Text replaces the whole
            ' value rather than adding to it.
            grd.EditingControl.Text = objValue.ToString
        Else
            ' A check box cell has no editing control: a click toggles its value in the cell.
            CType(grd.CurrentCell, IDataGridViewEditingCell).EditingCellFormattedValue = objValue
        End If
        ' The cell is marked dirty so that EndEdit commits the new value to the cell and its bound
        ' DataRow. Setting the text alone does not mark the edit as a change.
        grd.NotifyCurrentCellDirty(True)
        grd.EndEdit()
    End Sub

    ''' <summary>
    ''' Starts a line in the grid, as typing into its last line does, and types the values into it.
    ''' Mono's grid cannot take a new line typed from code, so the line is added to the table the
    ''' grid shows and the values are typed into its cells. The tests give every grid a row to
    ''' start with: on an empty table Mono's grid makes stray blank lines.
    ''' </summary>
    Private Shared Function NewRow(ByVal grd As DataGridView, ByVal ParamArray pairs() As String) As Integer
        ' The cast means this works only for grids bound straight to a DataTable; any other
        ' DataSource throws InvalidCastException.
        Dim dt As DataTable = CType(grd.DataSource, DataTable)
        Dim dr As DataRow = dt.NewRow
        dt.Rows.Add(dr)
        ' The grid line is found by the DataRow it shows, not by position, so a sorted view or the
        ' new-row line cannot make it pick the wrong line.
        Dim intRow As Integer = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) r.DataBoundItem IsNot Nothing AndAlso CType(r.DataBoundItem, DataRowView).Row Is dr).Index
        ' pairs alternates column name and value. For example ("clmName","X","clmEmail","Y") makes
        ' two TypeIn calls, at i=0 and i=2. An odd count reads past the end of the array and
        ' throws.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            TypeIn(grd, intRow, pairs(i), pairs(i + 1))
        Next
        Return intRow
    End Function

    ''' <summary>The index of the grid row whose cell in the column shows the text.</summary>
    Private Shared Function RowOf(ByVal grd As DataGridView, ByVal strColumn As String, ByVal strText As String) As Integer
        ' The new-row line is skipped. String.Equals(Object,Object) matches only a formatted value
        ' equal to the text, and First throws if no row matches. For a grid showing two names in
        ' order, the second name gives index 1.
        Return grd.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Index <> grd.NewRowIndex AndAlso String.Equals(r.Cells(strColumn).FormattedValue, strText)).Index
    End Function

    ''' <summary>Clicks a grid row, leaving it the only one selected.</summary>
    Private Shared Sub SelectRow(ByVal grd As DataGridView, ByVal intRow As Integer)
        ' The current cell is the row's first visible cell, because DataGridView throws when a
        ' hidden cell is made current. ClearSelection stops an earlier selection from also being
        ' acted on by the delete menus.
        grd.CurrentCell = grd.Rows(intRow).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        grd.ClearSelection()
        grd.Rows(intRow).Selected = True
    End Sub

    ''' <summary>What the grid shows in the columns, a line per row ("a|b;c|d"), the new-row line left out.</summary>
    Private Shared Function Shown(ByVal grd As DataGridView, ByVal ParamArray columns() As String) As String
        ' Hidden rows, such as those a filter removes, are left out along with the new-row line.
        ' FormattedValue is used, so a masked password appears as the stars the user sees, not the
        ' stored text.
        Return String.Join(";", grd.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Index <> grd.NewRowIndex AndAlso r.Visible).Select(Function(r) String.Join("|", columns.Select(Function(c) r.Cells(c).FormattedValue.ToString))))
    End Function

    ''' <summary>The rows of a query on the test's Report.sdf, as "a|b;c|d".</summary>
    Private Shared Function Rows(ByVal strSQL As String) As String
        ' Each value goes through ToString, so DBNull gives an empty field and a Boolean column
        ' gives "True" or "False", as the variables assertion expects.
        Return String.Join(";", TestEnv.Query(strSQL).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(o) o.ToString))))
    End Function

    ''' <summary>Raises a control's event as the user's key or mouse does (its protected OnXxx method).</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal strMethod As String, ByVal e As EventArgs)
        ' The OnXxx method is found by name and by the runtime type of e among non-public instance
        ' methods. If there is no match, GetMethod returns Nothing and Invoke throws.
        c.GetType.GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Confirms a question by clicking the button whose text, without its &amp;, is "Yes".
    ''' </summary>
    Private Shared Sub Yes(ByVal f As Form)
        ClickButton(f, "Yes")
    End Sub

    ''' <summary>Answers VB's InputBox (under Mono a Form with no Name, so the driver calls it "Form") with a text.</summary>
    Private Shared Function Answer(ByVal strText As String) As Action(Of Form)
        ' The first TextBox found in the dialog's control tree gets the text, and then OK is
        ' clicked.
        Return Sub(f)
                   AllControls(f).OfType(Of TextBox).First.Text = strText
                   ClickButton(f, "OK")
               End Sub
    End Function
#End Region

#Region "Job 9: mail"
    <Fact>
    Public Sub Contacts_AddedEditedAndDeletedInTheGrid_AreSavedOnClosingAndShownAgain()
        ' The seeded contacts are shown in the order they were inserted, before any edit.
        TestEnv.NewDataFolder()
        Exec("INSERT INTO tblMyContacts (Name,Email) VALUES (@p0,@p1)", "Carol", "carol@old.test")
        Exec("INSERT INTO tblMyContacts (Name,Email) VALUES (@p0,@p1)", "Dave", "dave@example.test")
        Dim frm As frmContacts = Open(New frmContacts)
        Assert.Equal("Carol|carol@old.test;Dave|dave@example.test", Shown(frm.grdContacts, "clmName", "clmEmail"))

        ' The three actions cover the three kinds of change in one save: a new line, a changed
        ' cell and a deleted row.
        NewRow(frm.grdContacts, "clmName", "Alice Smith", "clmEmail", "alice@example.test")
        TypeIn(frm.grdContacts, RowOf(frm.grdContacts, "clmName", "Carol"), "clmEmail", "carol@new.test")
        SelectRow(frm.grdContacts, RowOf(frm.grdContacts, "clmName", "Dave"))
        ' The driver must exist before the click, because PerformClick does not return while the
        ' confirmation box is modal; the driver's timer answers it with Yes. Verify runs inside
        ' the Using block, before Dispose closes whatever is left open.
        Using drv As New DialogDriver
            drv.Expect("MessageBoxForm", AddressOf Yes)
            frm.mnuDeleteSelected.PerformClick()
            drv.Verify()
        End Using
        ' Closing the form is what writes the grid to tblMyContacts. The database query is made
        ' only after this point.
        frm.Close()
        Assert.Equal("Alice Smith|alice@example.test;Carol|carol@new.test", Rows("SELECT Name,Email FROM tblMyContacts ORDER BY Name"))

        ' A new form reads the saved rows back, which shows the save went to the database and not
        ' just to the first form's table.
        frm = Open(New frmContacts)
        Assert.Equal("Alice Smith|alice@example.test;Carol|carol@new.test", Shown(frm.grdContacts, "clmName", "clmEmail"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub MailLists_MadeFilledAndEdited_AreStoredAndShownAgain()
        Dim strData As String = TestEnv.NewDataFolder()
        Dim frm As frmEmailList = Open(New frmEmailList)
        Using drv As New DialogDriver
            ' New list "Sales": one address added, one left typed in the box when saving.
            drv.Expect("Form", Answer("Sales"))
            frm.cmdNew.PerformClick()
            frm.txtAddEmail.Text = "ann@example.test"
            frm.cmdAddEmail.PerformClick()
            frm.txtAddEmail.Text = "bob@example.test"
            frm.cmdSave.PerformClick()
            ' Each Expect is queued before the click that opens its dialog. The queue is first in,
            ' first out, so the answers must be queued in the order the dialogs appear.
            drv.Expect("Form", Answer("Managers"))
            frm.cmdNew.PerformClick()
            frm.txtAddEmail.Text = "cat@example.test"
            frm.cmdAddEmail.PerformClick()
            frm.txtAddEmail.Text = "dan@example.test"
            frm.cmdAddEmail.PerformClick()
            frm.cmdSave.PerformClick()
            ' Contact rows join their list on the same ID. Ordering by m.ID gives the lists in the
            ' order they were created.
            Assert.Equal("Sales|ann@example.test;Sales|bob@example.test;Managers|cat@example.test;Managers|dan@example.test",
                         Rows("SELECT m.ListName,c.ContEmail FROM tblEmailListMain m JOIN tblEmailListContacts c ON c.ID=m.ID ORDER BY m.ID,c.ContEmail"))

            ' Edit "Managers": an address taken out with the Delete key.
            frm.lstEmailList.SelectedIndex = frm.lstEmailList.Items.IndexOf("Managers")
            frm.cmdEdit.PerformClick()
            frm.lstEmails.SelectedIndex = frm.lstEmails.Items.IndexOf("cat@example.test")
            ' The Delete key is raised through the list's OnKeyUp, which reaches the form's key
            ' handler just as a key press would.
            Raise(frm.lstEmails, "OnKeyUp", New KeyEventArgs(Keys.Delete))
            frm.cmdSave.PerformClick()

            drv.Verify()
        End Using
        frm.Close()
        Assert.Equal("Sales|ann@example.test;Sales|bob@example.test;Managers|dan@example.test", Rows("SELECT m.ListName,c.ContEmail FROM tblEmailListMain m JOIN tblEmailListContacts c ON c.ID=m.ID ORDER BY m.ID,c.ContEmail"))

        frm = Open(New frmEmailList)
        ' After reopening, the lists are shown in creation order.
        Assert.Equal({"Sales", "Managers"}, frm.lstEmailList.Items.Cast(Of String))

        ' A list read from a file, picked after "Managers" and switched to the database, holds only its new address.
        File.WriteAllText(Path.Combine(strData, "list.txt"), "")
        Using drv As New DialogDriver
            drv.Expect("Form", Answer("Filed"))
            frm.cmdNew.PerformClick()
            frm.optFile.Checked = True
            frm.txtFileName.Text = Path.Combine(strData, "list.txt")
            frm.cmdSave.PerformClick()
            ' "Managers" is picked before "Filed" so its addresses are loaded into the form first.
            ' The assertion after the Using block shows that switching "Filed" to the database
            ' stores only its own new address and none of those.
            frm.lstEmailList.SelectedIndex = frm.lstEmailList.Items.IndexOf("Managers")
            frm.lstEmailList.SelectedIndex = frm.lstEmailList.Items.IndexOf("Filed")
            frm.cmdEdit.PerformClick()
            frm.optDatabase.Checked = True
            frm.txtAddEmail.Text = "eve@example.test"
            frm.cmdSave.PerformClick()
            drv.Verify()
        End Using
        Assert.Equal("eve@example.test", Rows("SELECT c.ContEmail FROM tblEmailListMain m JOIN tblEmailListContacts c ON c.ID=m.ID WHERE m.ListName='Filed'"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub MailAccounts_AddedWithAMaskedPasswordEditedAndDeleted_AreStored()
        TestEnv.NewDataFolder()
        Exec("INSERT INTO tblEmailSettings (WinUser,FromName,FromEmail,ServerName,ServerPort,AuthUserName,AuthPassword) VALUES ('ops','Ops','ops@example.test','mail.old',25,'ops','oldpw')")
        Dim frm As frmEmailAccounts = Open(New frmEmailAccounts)
        Dim intOps As Integer = RowOf(frm.grdAccounts, "clmWinUser", "ops")
        ' The stored password shows masked once the form's timer has run.
        Dim dtEnd As Date = Now.AddSeconds(10)
        ' The polling loop gives the form's timer up to 10 seconds. DoEvents lets its Tick run,
        ' and the loop stops once the cell shows anything.
        Do Until frm.grdAccounts.Rows(intOps).Cells("clmAuthPassword").FormattedValue.ToString <> "" OrElse Now > dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' The mask has one star per character: the stored password has 5 characters and shows
        ' "*****".
        Assert.Equal("*****", frm.grdAccounts.Rows(intOps).Cells("clmAuthPassword").FormattedValue)

        Dim intNew As Integer = NewRow(frm.grdAccounts, "clmWinUser", "planner", "clmFromName", "Planner", "clmFromEmail", "planner@example.test",
                                       "clmServerName", "127.0.0.1", "clmServerPort", "2525", "clmAuthUserName", "pl", "clmAuthPassword", "s3cret")
        ' The six-character password typed into the new line shows as six stars.
        Assert.Equal("******", frm.grdAccounts.Rows(intNew).Cells("clmAuthPassword").FormattedValue)
        TypeIn(frm.grdAccounts, intOps, "clmServerName", "mail.new")
        frm.Close()
        ' Only the grid masks the passwords. The rows read back from tblEmailSettings hold them as
        ' typed, and the port typed as text is stored as 25 or 2525.
        Assert.Equal("ops|mail.new|25|ops|oldpw;planner|127.0.0.1|2525|pl|s3cret",
                     Rows("SELECT WinUser,ServerName,ServerPort,AuthUserName,AuthPassword FROM tblEmailSettings ORDER BY WinUser"))

        frm = Open(New frmEmailAccounts)
        SelectRow(frm.grdAccounts, RowOf(frm.grdAccounts, "clmWinUser", "ops"))
        Using drv As New DialogDriver
            drv.Expect("MessageBoxForm", AddressOf Yes)
            frm.mnuDeleteSelected.PerformClick()
            drv.Verify()
        End Using
        frm.Close()
        ' Only the account that was not deleted is left after the confirmation.
        Assert.Equal("planner|Planner|planner@example.test", Rows("SELECT WinUser,FromName,FromEmail FROM tblEmailSettings"))
    End Sub

    <Fact>
    Public Sub AddressPicker_PutsChosenContactsIntoTheMessage_SearchesAndDeletesAContact()
        TestEnv.NewDataFolder()
        For Each pair In {({"Alice Smith", "alice@example.test"}), ({"Bob Jones", "bob@example.test"}), ({"Carol", "carol@example.test"})}
            Exec("INSERT INTO tblMyContacts (Name,Email) VALUES (@p0,@p1)", pair(0), pair(1))
        Next
        ' This contact is stored as deactivated. It is left out of the picker's list (strListed)
        ' but is still in the table at the end.
        Exec("INSERT INTO tblMyContacts (Name,Email,Deactivate) VALUES ('Old','old@example.test',1)")
        ' The message form is the default instance from My.Forms rather than a new one, as the
        ' program opens it.
        Dim msg As frmEmailMessage = Open(BradaTo.My.MyProject.Forms.frmEmailMessage)
        msg.txtTo.Text = "boss@example.test"

        Dim strListed As String = "", strFound As String = ""
        ' The queue holds the picker first and one message box after it. The picker's action runs
        ' through BeginInvoke on the picker's own message loop, so a box that opens while it runs
        ' is answered by the timer in turn.
        Using drv As New DialogDriver
            drv.Expect("frmEmailAddress", Sub(f)
                                              Dim frm As frmEmailAddress = CType(f, frmEmailAddress)
                                              strListed = Shown(frm.grdContacts, "clmName", "clmEmail")
                                              ' The search is upper case, yet it finds the
                                              ' mixed-case name, so matching ignores case.
                                              frm.txtSearchText.Text = "JON"
                                              strFound = Shown(frm.grdContacts, "clmName")
                                              SelectRow(frm.grdContacts, RowOf(frm.grdContacts, "clmName", "Bob Jones"))
                                              frm.cmdCc.PerformClick()
                                              ' Clearing the search brings back the whole list
                                              ' before the next contact is chosen.
                                              frm.txtSearchText.Text = ""
                                              SelectRow(frm.grdContacts, RowOf(frm.grdContacts, "clmName", "Alice Smith"))
                                              frm.cmdTo.PerformClick()
                                              SelectRow(frm.grdContacts, RowOf(frm.grdContacts, "clmName", "Carol"))
                                              frm.mnuGrdContacts_Delete.PerformClick()
                                              frm.cmdOK.PerformClick()
                                          End Sub)
            drv.Expect("MessageBoxForm", AddressOf Yes)
            msg.cmdTo.PerformClick()
            drv.Verify()
        End Using
        Assert.Equal("Alice Smith|alice@example.test;Bob Jones|bob@example.test;Carol|carol@example.test", strListed)
        Assert.Equal("Bob Jones", strFound)
        ' The chosen address is added after the text already in the To box, with "; " between
        ' them. The Cc box was empty, so it gets just the one address.
        Assert.Equal("boss@example.test; alice@example.test", msg.txtTo.Text)
        Assert.Equal("bob@example.test", msg.txtCc.Text)
        ' The contact deleted inside the picker is gone from the table, while the deactivated one
        ' stays.
        Assert.Equal("Alice Smith;Bob Jones;Old", Rows("SELECT Name FROM tblMyContacts ORDER BY Name"))
        msg.Close()
    End Sub
#End Region

#Region "Job 10: server logons"
    <Fact>
    Public Sub ServerLogons_AddedEditedAndDeletedInTheGrid_AreStoredUnderTheirSchedule()
        TestEnv.NewDataFolder()
        Exec("INSERT INTO tblServerInfo (ServerName,DatabaseName,UserID,UserPass,SchedID) VALUES ('shared','dbA','userA','pwA',0)")
        Exec("INSERT INTO tblServerInfo (ServerName,DatabaseName,UserID,UserPass,SchedID) VALUES ('sched','dbS','userS','pwS',7)")

        ' A schedule's logons, as its Advanced button opens them: only its own, passwords masked.
        Dim frm As frmServerInfo = Open(New frmServerInfo With {.intSchedID = 7})
        Dim grd As DataGridView = frm.grdServerInfo
        Assert.Equal("sched|dbS|userS|***", Shown(grd, "clmServerName", "clmDatabaseName", "clmUserID", "clmUserPass"))
        Dim intNew As Integer = NewRow(grd, "clmServerName", "127.0.0.1", "clmDatabaseName", "SalesDB", "clmUserID", "report_user", "clmUserPass", "Secret1")
        ' Shown has one line per grid row, so splitting on ";" and taking intNew finds the new
        ' line. This holds while no hidden row comes before it. The seven-character password shows
        ' as seven stars.
        Assert.Equal("127.0.0.1|*******", Shown(grd, "clmServerName", "clmUserPass").Split(";"c)(intNew))
        TypeIn(grd, RowOf(grd, "clmServerName", "sched"), "clmUserPass", "newpw")
        frm.Close()
        ' The new logon is stored with SchedID 7, taken from intSchedID. The other schedule's row
        ' keeps SchedID 0, and its password is unchanged.
        Assert.Equal("127.0.0.1|SalesDB|report_user|Secret1|7;sched|dbS|userS|newpw|7;shared|dbA|userA|pwA|0",
                     Rows("SELECT ServerName,DatabaseName,UserID,UserPass,SchedID FROM tblServerInfo ORDER BY ServerName"))

        ' Every logon, as Tools > Server Info opens them; one deleted.
        frm = Open(New frmServerInfo With {.intSchedID = 0})
        grd = frm.grdServerInfo
        ' With intSchedID 0 the grid lists the logons of every schedule, each with its own
        ' SchedID.
        Assert.Equal("127.0.0.1|*******|7;sched|*****|7;shared|***|0", Shown(grd, "clmServerName", "clmUserPass", "clmSchedID"))
        SelectRow(grd, RowOf(grd, "clmServerName", "shared"))
        Using drv As New DialogDriver
            drv.Expect("MessageBoxForm", AddressOf Yes)
            frm.mnuDelete_Selected.PerformClick()
            drv.Verify()
        End Using
        frm.Close()
        Assert.Equal("127.0.0.1;sched", Rows("SELECT ServerName FROM tblServerInfo ORDER BY ServerName"))

        ' Delete All takes rows added since the grid opened too.
        frm = Open(New frmServerInfo With {.intSchedID = 0})
        ' These two lines exist only in the grid's table when Delete All is clicked. The empty
        ' result below shows that they are removed together with the stored rows.
        NewRow(frm.grdServerInfo, "clmServerName", "new1")
        NewRow(frm.grdServerInfo, "clmServerName", "new2")
        Using drv As New DialogDriver
            drv.Expect("MessageBoxForm", AddressOf Yes)
            frm.mnuDelete_All.PerformClick()
            drv.Verify()
        End Using
        frm.Close()
        Assert.Equal("", Rows("SELECT ServerName FROM tblServerInfo"))
    End Sub
#End Region

#Region "Job 11: variables"
    <Fact>
    Public Sub Variable_AddedInTheVariablesForm_IsReplacedInACommandLineParameter()
        Dim strData As String = TestEnv.NewDataFolder()
        File.Copy(TestEnv.Sample("Sample_Parameters.rpt"), Path.Combine(strData, "Sample_Parameters.rpt"))
        Dim frm As frmVariables = Open(New frmVariables)
        ' The variable has type DateTime, output format yyyyMMdd and a step of one Day, so an
        ' offset of -1 moves it back one day.
        NewRow(frm.grdVar, "clmVarName", "Stamp", "clmType", "DateTime", "clmStringFormat", "yyyyMMdd", "clmRange", "3", "clmIncFactor", "Day", "clmComment", "Run stamp")
        ' The form's own try-out box saves the grid and shows the expansion.
        frm.txtTestVar.Text = "<Stamp-1>"
        ' "<Stamp-1>" in the try-out box should expand to yesterday in yyyyMMdd. Today is read at
        ' this point, so a run that crosses midnight would compare against the wrong day.
        Dim strYesterday As String = Today.AddDays(-1).ToString("yyyyMMdd")
        Assert.Equal("= " & strYesterday, frm.lblTestVar.Text)
        frm.Close()
        ' Deactivate was not set in the grid, so it is stored as False.
        Assert.Equal("Stamp|DateTime|yyyyMMdd|3|Day|False", Rows("SELECT VarName,Type,StringFormat,Range,IncFactor,Deactivate FROM tblVariables WHERE VarName='Stamp'"))

        Dim cmd As New clsCommandLine
        ' In a command-line parameter the variable is written in parentheses, (Stamp-1), rather
        ' than in the angle brackets the try-out box takes.
        cmd.CommandString = "CMD R=" & strData & "/Sample_Parameters.rpt,M=E,E=1,F=" & strData & "/v.csv,SM=0,P[Customer]=(Stamp-1),P[MinAmount]=1,P[Period]=[2024-01-01][2024-12-31]"
        ' Nothing is queued, so Verify fails if the command run shows any modal dialog at all.
        Using drv As New DialogDriver
            cmd.RunCommands()
            drv.Verify()
        End Using
        ' The exported CSV holds the parameter's value as the expanded date, not as the variable's
        ' name.
        Assert.Contains("""Parameter"",""Customer"",""" & strYesterday & """", File.ReadAllText(Path.Combine(strData, "v.csv")))
    End Sub
#End Region

#Region "Job 12: report log"
    <Fact>
    Public Sub ReportLog_ListsNewestFirst_FiltersAndDeletesSelectedAndFilteredRows()
        TestEnv.NewDataFolder()
        For Each r In {({"2026-01-01 08:00:00", "Sales.rpt", "Success", "ann"}), ({"2026-01-02 08:00:00", "Nightly (Stock)", "Error", "bob"}),
                       ({"2026-01-03 08:00:00", "Sales.rpt", "Error", "bob"}), ({"2026-01-04 08:00:00", "Sales.rpt", "Success", "bob"})}
            ' The four runs are inserted oldest first. The grid is expected to show them in the
            ' reverse order.
            Exec("INSERT INTO tblReportLog (RunTime,ReportName,ResultText,WinUser) VALUES (@p0,@p1,@p2,@p3)", CDate(r(0)), r(1), r(2), r(3))
        Next
        Dim frm As frmReportLog = Open(New frmReportLog)
        Dim grd As DataGridView = frm.grdReportLog
        ' Newest first by RunTime: the fourth insert, the third, the second, then the first.
        Assert.Equal("Sales.rpt|bob;Sales.rpt|bob;Nightly (Stock)|bob;Sales.rpt|ann", Shown(grd, "clmReportName", "clmWinUser"))
        ' The filter frame's title ends with the number of rows shown.
        Assert.EndsWith("(4)", frm.fraFilter.Text)
        ' The first item of the user box is skipped. The rest list each user once, although one of
        ' them has three runs.
        Assert.Equal({"ann", "bob"}, frm.cboUsers.Items.Cast(Of String).Skip(1))

        frm.cboReports.SelectedIndex = frm.cboReports.Items.IndexOf("Sales.rpt")
        ' Filtering to one report leaves its three runs, still newest first.
        Assert.Equal("Success;Error;Success", Shown(grd, "clmResultText"))
        frm.cboResults.SelectedIndex = frm.cboResults.Items.IndexOf("Error")
        Assert.Equal("Sales.rpt|Error|bob", Shown(grd, "clmReportName", "clmResultText", "clmWinUser"))
        ' With both report and result filters set, one row is left, and the count in the title
        ' follows it.
        Assert.EndsWith("(1)", frm.fraFilter.Text)
        Using drv As New DialogDriver
            drv.Expect("MessageBoxForm", AddressOf Yes)
            ' Delete Filtered removes only the one Error row shown. Resetting both boxes to index
            ' 0 then shows the three rows left, and row 0, the newest run, is deleted through
            ' Delete Selected.
            frm.mnuDeleteFiltered.PerformClick()
            frm.cboReports.SelectedIndex = 0
            frm.cboResults.SelectedIndex = 0
            SelectRow(grd, 0)
            drv.Expect("MessageBoxForm", AddressOf Yes)
            frm.mnuDeleteSelected.PerformClick()
            drv.Verify()
        End Using
        Assert.Equal("Nightly (Stock)|Error;Sales.rpt|Success", Shown(grd, "clmReportName", "clmResultText"))
        frm.Close()
        ' Ordering by ID gives insertion order: the first run and the schedule's run are the two
        ' that remain.
        Assert.Equal("Sales.rpt|ann;Nightly (Stock)|bob", Rows("SELECT ReportName,WinUser FROM tblReportLog ORDER BY ID"))

        ' Opened for one schedule's runs, as the scheduler's View Log menu opens it.
        frm = Open(New frmReportLog With {.pstrReportFile = "Nightly (Stock)"})
        ' With pstrReportFile set, only the runs logged under that name are listed.
        Assert.Equal("Nightly (Stock)", Shown(frm.grdReportLog, "clmReportName"))
        ' Deleting what it shows leaves the other reports' runs.
        Using drv As New DialogDriver
            drv.Expect("MessageBoxForm", AddressOf Yes)
            frm.mnuDeleteFiltered.PerformClick()
            drv.Verify()
        End Using
        frm.Close()
        Assert.Equal("Sales.rpt|ann", Rows("SELECT ReportName,WinUser FROM tblReportLog ORDER BY ID"))
    End Sub
#End Region

#Region "Job 17: users and groups, bar-code scanner"
    <Fact>
    Public Sub UsersAndGroups_EditedInTheForm_SetTheRightsOfTheTerminalServerUser()
        TestEnv.NewDataFolder()
        ' The user name is read the same way the program reads it, so the row inserted here is
        ' found as the current user.
        Dim strMe As String = New BradaTo_Common.clsMiscFunctions().CurrentUser
        ' As SetProgramRestrictions registers the users of a terminal server: the first is an admin.
        Exec("INSERT INTO tblUsers (UserName,GroupID,LastLogin) VALUES (@p0,1,@p1)", strMe, Now)
        Exec("INSERT INTO tblGroupDir (GroupID,Path,SortOrder) VALUES (2,'/reports/all',1)")
        Dim frm As frmUsers = Open(New frmUsers)
        ' The current user is moved from group 1 to group 2, whose rights are checked at the end.
        TypeIn(frm.grdUsers, RowOf(frm.grdUsers, "clmUserName", strMe), "clmGroupID", "2")
        NewRow(frm.grdUsers, "clmUserName", "carl", "clmGroupID", "1")
        ' A user name typed in lower case is stored and shown in upper case, so the new row is
        ' then found by "CARL".
        Assert.Equal("CARL", frm.grdUsers.Rows(RowOf(frm.grdUsers, "clmUserName", "CARL")).Cells("clmUserName").Value)
        ' This is a check box cell, so TypeIn takes its no-editing-control branch. Clearing it
        ' turns off the Users group's contacts right.
        TypeIn(frm.grdGroups, RowOf(frm.grdGroups, "clmG_GroupName", "Users"), "clmG_Con", False)
        ' Typing into the Users group made it current, so the new folder line is stored under
        ' group 2 with SortOrder 2, one past the existing folder's 1.
        NewRow(frm.grdGroupDir, "clmDir_Path", "/reports/users")
        frm.Close()
        Assert.Equal(strMe & "|2;CARL|1", Rows("SELECT UserName,GroupID FROM tblUsers ORDER BY ID"))
        Assert.Equal("2|/reports/all|1;2|/reports/users|2", Rows("SELECT GroupID,Path,SortOrder FROM tblGroupDir ORDER BY ID"))

        ' On a terminal server the rights of the user's group now hold.
        Dim glb As New BradaTo_Common.clsGlobal
        Try
            ' The terminal-server flag lives in shared globals. Finally turns it back off, so the
            ' next test does not run as if on a terminal server.
            glb.IsTermServ(True)
            Dim rights As New BradaTo_Common.clsUserRights
            Assert.False(rights.IsAdmin)
            Assert.False(rights.ShowContacts)
            Assert.True(rights.ShowEmailList)
        Finally
            glb.IsTermServ(False)
        End Try
    End Sub

    <Fact>
    Public Sub ScannerSetUp_AddsAReportWithItsFirstParameter_AndWritesScannerIni()
        Dim strData As String = TestEnv.NewDataFolder()
        Dim strIni As String = Path.Combine(strData, "Scanner.ini")
        ' The existing section sets the form's starting state: parameter Code, break on CR, and
        ' sound off.
        File.WriteAllText(strIni, "[Old_Report]" & vbCrLf & "ParamName=Code" & vbCrLf & "BreakOn=CR" & vbCrLf & "Sound=0" & vbCrLf)
        Dim frm As frmBarcodeConfig = Open(New frmBarcodeConfig)
        Assert.Equal({"Old_Report"}, frm.lstSections.Items.Cast(Of String))
        Assert.Equal("Code", frm.txtParamName.Text)
        Assert.True(frm.optCR.Checked)

        Using drv As New DialogDriver
            ' The open-file dialog is answered with the sample report's path.
            drv.Expect("DialogForm", Sub(f) AnswerFileDialog(f, TestEnv.Sample("Sample_Parameters.rpt")))
            frm.cmdAddReport.PerformClick()
            ' The new section is named after the report file without its extension. Its first
            ' parameter fills the parameter box.
            Assert.Equal("Sample_Parameters", frm.lstSections.Text)
            Assert.Equal("Customer", frm.txtParamName.Text)
            ' A length of 8 is stored as BreakOn=8, in place of CR, and reopening shows the length
            ' option chosen. Unchecking the sound box stores Sound=0.
            frm.txtLength.Text = "8"
            frm.chkPlaySound.Checked = False
            ' The old report taken out; closing asks to save.
            frm.lstSections.SelectedIndex = 0
            frm.cmdDelete.PerformClick()
            ' The Yes answer is queued only after the delete click. If cmdDelete opened a modal
            ' dialog, the driver would close it and Verify would report it.
            drv.Expect("MessageBoxForm", AddressOf Yes)
            frm.cmdClose.PerformClick()
            drv.Verify()
        End Using
        Dim ini As New BradaTo_Common.clsINI
        Assert.Equal({"Sample_Parameters"}, ini.INISectionList(strIni).Cast(Of String))
        ' Only the new report's section is left in Scanner.ini, holding the parameter, the length
        ' and the sound setting.
        Assert.Equal({"Customer", "8", "0"}, {"ParamName", "BreakOn", "Sound"}.Select(Function(k) ini.ReadINI(strIni, "Sample_Parameters", k, "")))

        ' A fresh form reads Scanner.ini back and shows the same settings.
        frm = Open(New frmBarcodeConfig)
        Assert.Equal("Customer", frm.txtParamName.Text)
        Assert.True(frm.optLength.Checked)
        Assert.Equal("8", frm.txtLength.Text)
        Assert.False(frm.chkPlaySound.Checked)
        frm.Close()
    End Sub
#End Region
End Class
