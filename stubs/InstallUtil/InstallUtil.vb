' Stand-in for the .NET Framework's InstallUtil.exe for service exes. Its build lays it out as
' stubs/Windows/Microsoft.NET/Framework/v2.0.50727/InstallUtil.exe, where ServiceController.exe
' looks when SystemRoot is stubs/Windows. "InstallUtil <exe>" registers the exe under the
' ServiceName of each service installer in its RunInstaller classes, in
' %SystemRoot%\ServiceControl\<ServiceName>.svc (read by the ServiceControl stand-in), and writes
' <exe without extension>.InstallState beside it; "InstallUtil /u <exe>" stops a running service
' (SIGTERM to the pid in the ServiceControl stand-in's <ServiceName>.lock) and removes both.
Module InstallUtil

    Function Main(ByVal args() As String) As Integer
        Try
            Dim boolUninstall As Boolean = args(0).ToLower() = "/u" Or args(0).ToLower() = "/uninstall"
            Dim strExe As String = IO.Path.GetFullPath(args(args.Length - 1).Replace("\"c, IO.Path.DirectorySeparatorChar))
            For Each strName As String In ServiceNames(strExe)
                Dim strSvc As String = IO.Path.Combine(Environment.GetEnvironmentVariable("SystemRoot"), "ServiceControl", strName & ".svc")
                If boolUninstall Then
                    StopService(IO.Path.ChangeExtension(strSvc, ".lock"))
                    IO.File.Delete(strSvc)
                    Console.WriteLine("Service " & strName & " was removed.")
                Else
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strSvc))
                    IO.File.WriteAllText(strSvc, strExe)
                    Console.WriteLine("Service " & strName & " was installed: " & strExe)
                End If
            Next
            If boolUninstall Then
                IO.File.Delete(IO.Path.ChangeExtension(strExe, ".InstallState"))
            Else
                IO.File.WriteAllText(IO.Path.ChangeExtension(strExe, ".InstallState"), strExe & vbLf)
            End If
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

    ' Stops the service's mono-service process (pid in its lock file, as the ServiceControl
    ' stand-in starts it) with SIGTERM and waits up to 30 seconds for it to end.
    Private Sub StopService(ByVal strLock As String)
        Dim intPid As Integer
        If Not IO.File.Exists(strLock) OrElse Not Integer.TryParse(IO.File.ReadAllText(strLock).Split(ControlChars.Lf)(0).Trim(), intPid) OrElse Not IO.File.Exists("/proc/" & intPid & "/cmdline") Then Exit Sub
        If Not IO.File.ReadAllText("/proc/" & intPid & "/cmdline").Contains("mono-service") Then Exit Sub
        Process.Start(New ProcessStartInfo("kill", "-TERM " & intPid) With {.UseShellExecute = False}).WaitForExit()
        Dim dtEnd As Date = Date.Now.AddSeconds(30)
        Do While IO.Directory.Exists("/proc/" & intPid) And Date.Now < dtEnd
            Threading.Thread.Sleep(200)
        Loop
    End Sub

    ' The ServiceName of every installer, nested ones too, in the RunInstaller(True) classes of the exe.
    Private Function ServiceNames(ByVal strExe As String) As List(Of String)
        Dim lst As New List(Of String)
        Dim types() As Type
        Try
            types = Reflection.Assembly.LoadFrom(strExe).GetTypes()
        Catch ex As Reflection.ReflectionTypeLoadException
            types = ex.Types
        End Try
        For Each t As Type In types
            If t IsNot Nothing AndAlso GetType(Configuration.Install.Installer).IsAssignableFrom(t) AndAlso
               t.GetCustomAttributes(GetType(ComponentModel.RunInstallerAttribute), False).Cast(Of ComponentModel.RunInstallerAttribute).Any(Function(a) a.RunInstaller) Then
                AddNames(CType(Activator.CreateInstance(t), Configuration.Install.Installer), lst)
            End If
        Next
        If lst.Count = 0 Then Throw New InvalidOperationException("No service installer found in " & strExe)
        Return lst
    End Function

    Private Sub AddNames(ByVal inst As Configuration.Install.Installer, ByVal lst As List(Of String))
        Dim p As Reflection.PropertyInfo = inst.GetType().GetProperty("ServiceName")
        If p IsNot Nothing Then lst.Add(CStr(p.GetValue(inst, Nothing)))
        For Each child As Configuration.Install.Installer In inst.Installers
            AddNames(child, lst)
        Next
    End Sub

End Module
