Imports System.IO
Imports Xunit

''' <summary>
''' ServiceController.exe, BradaTo_Update.exe and the installer library, each run as its own
''' process on a copy of the program folder, with SystemRoot at a copy of the InstallUtil stand-in.
''' </summary>
Public Class ControllerUpdaterInstallerTests

    ' A program folder (binaries and the blank database as Report.sdf, so data stays there) and a
    ' SystemRoot; both are deleted by Done.
    Private ReadOnly App As String = Path.Combine(Path.GetTempPath(), "bradato_programs_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Sits beside the program folder under the same unique name, so separate test instances never
    ''' share it.
    ''' </summary>
    Private ReadOnly SysRoot As String = App & "_sysroot"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folders.
    ''' InstallUtil.exe is copied to the very path Done uses to uninstall.
    ''' </summary>
    Public Sub New()
        CopyProgramFolder(App)
        Dim strUtil As String = Path.Combine(SysRoot, "Microsoft.NET", "Framework", "v2.0.50727")
        Directory.CreateDirectory(strUtil)
        File.Copy(Path.Combine(RepoRoot, "stubs", "Windows", "Microsoft.NET", "Framework", "v2.0.50727", "InstallUtil.exe"), Path.Combine(strUtil, "InstallUtil.exe"))
    End Sub

    ' Runs a program of the folder under Mono as the README starts it.
    Private Sub Run(ByVal strExe As String, ByVal strArgs As String)
        ' The executable is quoted so paths with spaces survive. SystemRoot points the child at
        ' this test's InstallUtil copy. MONO_IOMAP=all lets Mono resolve backslash and mixed-case
        ' paths, and MONO_PATH lets it load assemblies from the program folder.
        Dim psi As New ProcessStartInfo("mono", """" & strExe & """ " & strArgs) With {.UseShellExecute = False, .WorkingDirectory = App}
        psi.EnvironmentVariables("SystemRoot") = SysRoot
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("MONO_PATH") = App
        Using p As Process = Process.Start(psi)
            ' Fails after 120 s. The exit code is ignored; results are judged afterwards by files
            ' and processes.
            Assert.True(p.WaitForExit(120000), strExe & " " & strArgs & " did not end")
        End Using
    End Sub

    ''' <summary>
    ''' Looks for a mono-service command line naming this folder's BradaTo_Service.exe, so services
    ''' of other test folders do not count. A process may end between listing and reading, so
    ''' IOException is skipped.
    ''' </summary>
    Private Function ServiceRunning() As Boolean
        For Each d As String In Directory.GetDirectories("/proc")
            Try
                Dim s As String = File.ReadAllText(d & "/cmdline")
                If s.Contains("mono-service") AndAlso s.Contains(App & "/BradaTo_Service.exe") Then Return True
            Catch ex As IOException
            End Try
        Next
        Return False
    End Function

    ''' <summary>
    ''' Installation is judged only by the InstallState file in the program folder.
    ''' </summary>
    Private Function Installed() As Boolean
        Return File.Exists(Path.Combine(App, "BradaTo_Service.InstallState"))
    End Function

    Private Function Log() As String
        ' A missing log reads as empty, so a wait on its text keeps polling instead of throwing.
        Return If(File.Exists(Path.Combine(App, "ServiceLog.log")), File.ReadAllText(Path.Combine(App, "ServiceLog.log")), "")
    End Function

    Private Sub WaitUntil(ByVal f As Func(Of Boolean), ByVal strWhat As String)
        ' Polls every 250 ms and fails with strWhat once 60 s pass without f returning True.
        Dim dtEnd As Date = Date.Now.AddSeconds(60)
        Do Until f()
            Assert.True(Date.Now < dtEnd, strWhat)
            Threading.Thread.Sleep(250)
        Loop
    End Sub

    ' Ends a service left running by a failed test, then removes the folders.
    Private Sub Done()
        ' The running service executes from the program folder, so it is uninstalled before the
        ' folders are deleted.
        If ServiceRunning() Then Run(Path.Combine(SysRoot, "Microsoft.NET", "Framework", "v2.0.50727", "InstallUtil.exe"), "/u """ & Path.Combine(App, "BradaTo_Service.exe") & """")
        Directory.Delete(App, True)
        Directory.Delete(SysRoot, True)
    End Sub

    ''' <summary>
    ''' STARTQ does nothing while the service is uninstalled. INSTALLQ installs without starting,
    ''' STARTQ and STOPQ start and stop, and UNINSTALLQ removes it. INSTSTARTQ installs and starts
    ''' in one step.
    ''' </summary>
    <Fact>
    Public Sub ServiceControllerCommandLine()
        Try
            Run("ServiceController.exe", "STARTQ")
            Assert.False(ServiceRunning(), "started a service that is not installed")
            Run("ServiceController.exe", "INSTALLQ")
            Assert.True(Installed())
            Assert.False(ServiceRunning())
            Run("ServiceController.exe", "STARTQ")
            Assert.True(ServiceRunning())
            ' The process shows up before its log line is written, so the log is polled.
            WaitUntil(Function() Log().Contains("Service Started"), "the service did not log its start")
            Run("ServiceController.exe", "STOPQ")
            Assert.False(ServiceRunning())
            Assert.Contains("Service Stopped", Log())
            Run("ServiceController.exe", "UNINSTALLQ")
            Assert.False(Installed())
            Run("ServiceController.exe", "INSTSTARTQ")
            Assert.True(Installed())
            Assert.True(ServiceRunning())
            ' Uninstalling a running service stops it first, as InstallUtil does.
            Run("ServiceController.exe", "UNINSTALLQ")
            Assert.False(Installed())
            Assert.False(ServiceRunning())
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub UpdateSwapsFilesAndRefusesWrongSize()
        Dim strSrv As String = App & "_srv"
        ' StartWebServer serves strSrv and fills intPort with its port, so the set is reachable as
        ' Update/BradaTo/3 under UpdateRoot.
        Dim strSet As String = Path.Combine(strSrv, "Update", "BradaTo", "3")
        Directory.CreateDirectory(strSet)
        File.WriteAllText(Path.Combine(strSet, "a.txt"), "new a")
        File.WriteAllText(Path.Combine(strSet, "b.txt"), "new b, longer")
        Dim intPort As Integer
        Dim srv As Process = StartWebServer(strSrv, intPort)
        Try
            File.WriteAllText(Path.Combine(App, "Settings.ini"), "[Update]" & vbCrLf & "UpdateRoot=http://127.0.0.1:" & intPort & "/" & vbCrLf & "AutoUpdate=0" & vbCrLf & "[Versions]" & vbCrLf & "Current=3.0.0" & vbCrLf)
            ' Lists two files for version 3.0.0, and SIZE2 is replaced before each run. "new a" is
            ' 5 bytes and "new b, longer" is 13, so 99 is wrong and 13 is right.
            Dim strDat As String = "[3.0.0]" & vbCrLf & "UpdateSet=S1" & vbCrLf & "[S1]" & vbCrLf & "NumOfFiles=2" & vbCrLf &
                "Source-1=<UpdateRoot>Update/BradaTo/3/a.txt" & vbCrLf & "Dest-1=\a.txt" & vbCrLf & "Size-1=5" & vbCrLf & "DelWrite-1=No" & vbCrLf &
                "Source-2=<UpdateRoot>Update/BradaTo/3/b.txt" & vbCrLf & "Dest-2=\b.txt" & vbCrLf & "Size-2=SIZE2" & vbCrLf & "DelWrite-2=No" & vbCrLf

            ' A wrong size: nothing is swapped.
            File.WriteAllText(Path.Combine(App, "a.txt"), "old a")
            File.WriteAllText(Path.Combine(App, "b.txt"), "old b")
            File.WriteAllText(Path.Combine(strSet, "Update.dat"), strDat.Replace("SIZE2", "99"))
            Run("BradaTo_Update.exe", "AUTO")
            ' a.txt stays old even though its size matches, so every size is checked before any
            ' file is swapped.
            Assert.Equal("old a", File.ReadAllText(Path.Combine(App, "a.txt")))
            Assert.Equal("old b", File.ReadAllText(Path.Combine(App, "b.txt")))

            ' The right sizes, with the service running: files swapped, service stopped and started again.
            Run("ServiceController.exe", "INSTSTARTQ")
            WaitUntil(Function() Log().Contains("Service Started"), "the service did not start")
            File.WriteAllText(Path.Combine(strSet, "Update.dat"), strDat.Replace("SIZE2", "13"))
            Run("BradaTo_Update.exe", "AUTO")
            Assert.Equal("new a", File.ReadAllText(Path.Combine(App, "a.txt")))
            Assert.Equal("new b, longer", File.ReadAllText(Path.Combine(App, "b.txt")))
            Assert.Contains("LastUpdateCheck=", File.ReadAllText(Path.Combine(App, "Settings.ini")))
            ' The earlier start already logged Service Started, so the pattern needs a Stopped
            ' with another Started after it. [\s\S]* crosses line breaks.
            WaitUntil(Function() Text.RegularExpressions.Regex.IsMatch(Log(), "Service Stopped[\s\S]*Service Started"), "the service was not stopped and started again")
            Assert.True(ServiceRunning())
        Finally
            ' The server and folders are cleaned up even when an assertion failed.
            srv.Kill()
            Done()
            Directory.Delete(strSrv, True)
        End Try
    End Sub

    <Fact>
    Public Sub InstallerInstallAndUninstall()
        ' Mono's installutil runs the installer library, and the program folder as working
        ' directory resolves its relative name.
        Const strHost As String = "/usr/lib/mono/4.5/installutil.exe"
        Try
            Run(strHost, "InstallLibrary.dll")
            Dim strSeed As String = File.ReadAllText(Path.Combine(App, "BradaTo_SVC3.dll"))
            Assert.Matches("\[Serial\]\s+1=\d{4}\s+2=\d{4}\s+3=\d{4}\s+4=\d{4}\s+\[Win\]", strSeed)

            Run("ServiceController.exe", "INSTSTARTQ")
            Assert.True(ServiceRunning())
            Run(strHost, "/u InstallLibrary.dll")
            ' Uninstalling the library must both stop and remove the service. Both are polled,
            ' since they may finish after installutil exits.
            WaitUntil(Function() Not Installed() And Not ServiceRunning(), "uninstall did not stop and remove the service")
            Assert.Contains("Service Stopped", Log())
        Finally
            Done()
        End Try
    End Sub

End Class
