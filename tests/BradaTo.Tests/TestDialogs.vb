Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Answers modal dialogs from a timer, in the order they are expected, by the form's Name
''' (the type name for the runtime's own dialogs: MessageBoxForm for a message box, DialogForm for
''' an open or save dialog). Any other modal dialog is recorded in Unexpected and closed, so no test
''' hangs on it. On Dispose the forms that opened while it ran are closed.
''' </summary>
Public NotInheritable Class DialogDriver
    Implements IDisposable
    Private ReadOnly mTimer As New Timer With {.Interval = 150}
    Private ReadOnly mSteps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    ''' <summary>The dialogs now on show that were answered or closed, with the time they were first seen.</summary>
    Private ReadOnly mSeen As New Dictionary(Of Form, Date)
    ''' <summary>The forms open before the driver started; they are left open on Dispose.</summary>
    Private ReadOnly mBefore As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
    Public ReadOnly Unexpected As New List(Of String)

    ''' <summary>The driver now running, if any.</summary>
    Public Shared Current As DialogDriver

    Public Sub New()
        Current = Me
        AddHandler mTimer.Tick, AddressOf Tick
        mTimer.Start()
    End Sub

    ''' <summary>Expects the next modal dialog to be the named form and answers it with the action.</summary>
    Public Function Expect(ByVal strForm As String, ByVal act As Action(Of Form)) As DialogDriver
        mSteps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(strForm, act))
        Return Me
    End Function

    ''' <summary>How many expected dialogs have not come yet.</summary>
    Public ReadOnly Property Pending As Integer
        Get
            Return mSteps.Count
        End Get
    End Property

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible OrElse Not f.Modal Then Continue For
            Dim strName As String = If(f.Name <> "", f.Name, f.GetType.Name)
            If mSeen.ContainsKey(f) Then
                ' An answer that left its dialog open is reported, and the dialog closed.
                If Now.Subtract(mSeen(f)).TotalSeconds > 10 Then
                    Unexpected.Add(strName & " stayed open")
                    mSeen(f) = Now
                    f.Close()
                End If
                Continue For
            End If
            mSeen.Add(f, Now)
            ' A dialog shown again after it was hidden counts as a new one.
            AddHandler f.VisibleChanged, Sub(o, a) If Not CType(o, Form).Visible Then mSeen.Remove(CType(o, Form))
            If mSteps.Count > 0 AndAlso mSteps.Peek.Key = strName Then
                Dim act As Action(Of Form) = mSteps.Dequeue.Value
                ' Run after this tick, so a dialog the answer opens is answered in turn.
                f.BeginInvoke(act, f)
            Else
                Unexpected.Add(strName & ": " & f.Text & " " & DialogText(f))
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Checks that every expected dialog came and nothing else did.</summary>
    Public Sub Verify()
        Assert.Empty(Unexpected)
        Assert.Equal(0, Pending)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Current Is Me Then Current = Nothing
        mTimer.Stop()
        mTimer.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not mBefore.Contains(f) Then f.Close()
        Next
    End Sub
End Class

''' <summary>
''' The program's registry settings (SaveSetting "BradaTo") a test changes, or that the forms save
''' on closing, with their values before the test; Dispose puts them back (deletes those that were absent).
''' </summary>
Public NotInheritable Class SavedSettings
    Implements IDisposable
    Private ReadOnly mOld As New Dictionary(Of String, String)
    Private Const NoValue As String = "<none>"

    ''' <summary>Remembers a setting's value now, to be put back on Dispose.</summary>
    Public Sub Keep(ByVal strSection As String, ByVal strKey As String)
        Dim strID As String = strSection & "|" & strKey
        ' Mono gives "" rather than the default Nothing for a missing key, so a marker tells absence.
        If Not mOld.ContainsKey(strID) Then mOld.Add(strID, GetSetting("BradaTo", strSection, strKey, NoValue))
    End Sub

    ''' <summary>Sets a setting, remembering its old value first.</summary>
    Public Sub Save(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        Keep(strSection, strKey)
        SaveSetting("BradaTo", strSection, strKey, strValue)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each kv In mOld
            Dim parts() As String = kv.Key.Split("|"c)
            If kv.Value <> NoValue Then
                SaveSetting("BradaTo", parts(0), parts(1), kv.Value)
            ElseIf GetSetting("BradaTo", parts(0), parts(1), NoValue) <> NoValue Then
                DeleteSetting("BradaTo", parts(0), parts(1))
            End If
        Next
        mOld.Clear()
    End Sub
End Class

''' <summary>
''' The base of the tests that work the main window: Dispose closes it and the forms left open, and
''' puts back the registry settings saved through mSettings.
''' </summary>
Public MustInherit Class MainWindowTestBase
    Implements IDisposable
    Protected ReadOnly mSettings As New SavedSettings
    Private mMain As Form

    ''' <summary>
    ''' A fresh data folder, with what prepare puts in it, and the main window (the default instance,
    ''' which the program's own classes read) shown on it as STU shows it: the tree view or the grid.
    ''' </summary>
    Friend Function OpenMain(Optional ByVal prepare As Action(Of String) = Nothing, Optional ByVal boolTreeView As Boolean = True) As BradaTo.frmMain
        Dim strData As String = TestEnv.NewDataFolder()
        If prepare IsNot Nothing Then prepare(strData)
        mSettings.Save("Settings", "frmMain_SchedEnabled", "1")
        mSettings.Save("Settings", "frmMain_SchedTimerInterval", "60000")
        mSettings.Save("Options", "frmMain_TreeView", If(boolTreeView, "1", "0"))
        ' As at a program start: no export options left in the dialog by an earlier window (the
        ' Command Wizard hands it its own collections).
        BradaTo.My.MyProject.Forms.frmExportOptions = Nothing
        Dim frm As BradaTo.frmMain = BradaTo.My.MyProject.Forms.frmMain
        mMain = frm
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If mMain IsNot Nothing Then mMain.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        mSettings.Dispose()
    End Sub
End Class

''' <summary>Finding and working the controls of the program's forms and dialogs, and the test database.</summary>
Public Module TestDialogs
    ''' <summary>Every control on a control, at any depth.</summary>
    Public Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(AllControls(k)))
    End Function

    ''' <summary>
    ''' What a dialog says: the message of a message box (the runtime's MessageBoxForm draws it
    ''' itself, from its msgbox_text), else the text of its labels.
    ''' </summary>
    Public Function DialogText(ByVal f As Form) As String
        Dim fld As Reflection.FieldInfo = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fld IsNot Nothing Then Return CStr(fld.GetValue(f))
        Return String.Join(" ", AllControls(f).OfType(Of Label).Select(Function(l) l.Text))
    End Function

    ''' <summary>Clicks the button of a form by its text (without the &amp; of its access key).</summary>
    Public Sub ClickButton(ByVal f As Form, ByVal strText As String)
        AllControls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = strText).PerformClick()
    End Sub

    ''' <summary>
    ''' Clicks a button of another process's dialog on the X server (a Mono button is a window named
    ''' by its text) with xdotool, waiting at most 30 s for it to show.
    ''' </summary>
    Public Sub PressButton(ByVal strText As String)
        Dim dtEnd As Date = Now.AddSeconds(30)
        Do
            Dim strWin As String = XDoTool("search --onlyvisible --name ^" & strText & "$").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault
            If strWin IsNot Nothing Then
                XDoTool("mousemove --window " & strWin & " 5 5 click 1")
                Threading.Thread.Sleep(500)
                Return
            End If
            If Now > dtEnd Then Assert.Fail("no " & strText & " button came")
            Threading.Thread.Sleep(250)
        Loop
    End Sub

    Public Function XDoTool(ByVal strArgs As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", strArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim strOut As String = p.StandardOutput.ReadToEnd
            p.WaitForExit(10000)
            Return strOut
        End Using
    End Function

    ''' <summary>Types a file name into an open or save dialog and clicks its Open/Save button.</summary>
    Public Sub AnswerFileDialog(ByVal f As Form, ByVal strFile As String)
        Dim lblName As Label = AllControls(f).OfType(Of Label).First(Function(l) l.Text = "File name:")
        AllControls(f).OfType(Of ComboBox).OrderBy(Function(c) Math.Abs(c.Top - lblName.Top)).First.Text = strFile
        ClickButton(f, If(AllControls(f).OfType(Of Button).Any(Function(b) b.Text.Replace("&", "") = "Open"), "Open", "Save"))
    End Sub

    ''' <summary>Runs a statement on the test's Report.sdf with its values as parameters @p0, @p1, ...</summary>
    Public Sub Exec(ByVal strSQL As String, ByVal ParamArray values() As Object)
        Dim db As New BradaTo_Common.clsDatabase
        Using cn As SqlCeConnection = db.ReportSDF
            cn.Open()
            Dim cmd As New SqlCeCommand(strSQL, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>A small report definition with no parameters, Orders.rpt in the folder.</summary>
    Public Function OrdersReport(ByVal strFolder As String) As String
        Dim strRpt As String = IO.Path.Combine(strFolder, "Orders.rpt")
        IO.File.WriteAllText(strRpt, "Title=Orders" & vbLf & "Table=Orders" & vbLf & "Columns=Id|Customer" & vbLf & "Row=1|ACME" & vbLf & "Row=2|Globex" & vbLf)
        Return strRpt
    End Function

    ''' <summary>Stores a schedule that exports the report every 15 minutes, due at dtNextRun.</summary>
    Public Sub AddSchedule(ByVal strName As String, ByVal strReport As String, ByVal strExport As String, ByVal dtNextRun As Date)
        Exec("INSERT INTO tblSchedule (SchedName,SchedTypeID,SchedUnitID,SchedIncrement,NextRun,StartTime,StartDate,ReportFile,ExportFile,ExportFormatID,UserName,Email_Type) " &
             "VALUES (@p0,2,0,15,@p1,@p1,@p1,@p2,@p3,1,@p4,'SMTP')", strName, dtNextRun, strReport, strExport, New BradaTo_Common.clsMiscFunctions().CurrentUser)
    End Sub

    ''' <summary>The tblSchedule row of a schedule by its name.</summary>
    Public Function ScheduleRow(ByVal strName As String) As DataRow
        Dim db As New BradaTo_Common.clsDatabase
        Dim dt As New DataTable
        Dim da As New SqlCeDataAdapter("SELECT * FROM tblSchedule WHERE SchedName=@p0", db.ReportSDF)
        da.SelectCommand.Parameters.AddWithValue("@p0", strName)
        da.Fill(dt)
        Return dt.Rows(0)
    End Function
    ''' <summary>A TCP port of 127.0.0.1 free now, for a stand-in server.</summary>
    Public Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim intPort As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return intPort
    End Function

    ''' <summary>
    ''' A copy of the program folder in a new folder: the programs, libraries and their .config files
    ''' (not the serial seed BradaTo_SVC3.dll), and the blank database as Report.sdf, so a program run
    ''' from it keeps its data there.
    ''' </summary>
    Public Sub CopyProgramFolder(ByVal strDest As String)
        IO.Directory.CreateDirectory(strDest)
        For Each f As String In IO.Directory.GetFiles(TestEnv.AppPath)
            If {".exe", ".dll", ".config"}.Contains(IO.Path.GetExtension(f).ToLower) And IO.Path.GetFileName(f) <> "BradaTo_SVC3.dll" Then IO.File.Copy(f, IO.Path.Combine(strDest, IO.Path.GetFileName(f)))
        Next
        IO.File.Copy(IO.Path.Combine(TestEnv.AppPath, "Report(Blank).sdf"), IO.Path.Combine(strDest, "Report.sdf"))
    End Sub
    ''' <summary>
    ''' Starts the update server's stand-in, python3 -m http.server, for a folder on a free port of
    ''' 127.0.0.1 and waits (at most 20 s) until it takes connections. The caller kills it.
    ''' </summary>
    Public Function StartWebServer(ByVal strFolder As String, ByRef intPort As Integer) As Process
        intPort = FreePort()
        Dim srv As Process = Process.Start(New ProcessStartInfo("python3", "-m http.server --bind 127.0.0.1 " & intPort) With {.UseShellExecute = False, .WorkingDirectory = strFolder, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim dtEnd As Date = Now.AddSeconds(20)
        Do
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", intPort)
                End Using
                Return srv
            Catch ex As Net.Sockets.SocketException
                If srv.HasExited OrElse Now > dtEnd Then
                    If Not srv.HasExited Then srv.Kill()
                    Assert.Fail("the web server did not start")
                End If
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Function
End Module
