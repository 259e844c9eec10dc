' Stand-in for the Windows service control manager as System.ServiceProcess.ServiceController
' shows it, with only the members BradaTo's parts use; ServiceController.exe and
' BradaTo_Update.exe reference it in place of the framework's System.ServiceProcess.
' A service is installed when %SystemRoot%\ServiceControl\<ServiceName>.svc holds the path of its
' exe (the InstallUtil stand-in writes it). Start runs that exe under Mono's mono-service with the
' lock file <ServiceName>.lock beside it, Stop sends the pid in the lock file SIGTERM (mono-service
' then calls OnStop), and Status is Running while that mono-service process lives.
Namespace Global.System.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        StartPending = 2
        StopPending = 3
        Running = 4
        ContinuePending = 5
        PausePending = 6
        Paused = 7
    End Enum

    Public Class ServiceController
        Implements IDisposable
        Public Property MachineName As String = "."
        Public Property ServiceName As String = ""

        Private Function StateFile(ByVal strExt As String) As String
            Return IO.Path.Combine(Environment.GetEnvironmentVariable("SystemRoot"), "ServiceControl", ServiceName & strExt)
        End Function

        ' The installed exe; like the real one, a service that is not installed throws.
        Private Function ExePath() As String
            If MachineName <> "." OrElse Environment.GetEnvironmentVariable("SystemRoot") = "" OrElse Not IO.File.Exists(StateFile(".svc")) Then
                Throw New InvalidOperationException("Service " & ServiceName & " was not found on computer '" & MachineName & "'.")
            End If
            Return IO.File.ReadAllText(StateFile(".svc")).Trim()
        End Function

        ' The pid of the service's mono-service process, 0 when none runs.
        Private Function RunningPid() As Integer
            ExePath()
            Dim intPid As Integer
            Try
                If Integer.TryParse(IO.File.ReadAllText(StateFile(".lock")).Split(ControlChars.Lf)(0).Trim(), intPid) AndAlso
                   IO.File.ReadAllText("/proc/" & intPid & "/cmdline").Contains("mono-service") Then Return intPid
            Catch ex As IO.IOException
            End Try
            Return 0
        End Function

        Public ReadOnly Property Status As ServiceControllerStatus
            Get
                Return If(RunningPid() > 0, ServiceControllerStatus.Running, ServiceControllerStatus.Stopped)
            End Get
        End Property

        Public Sub Start()
            Dim strExe As String = ExePath()
            If RunningPid() > 0 Then Throw New InvalidOperationException("An instance of the service " & ServiceName & " is already running.")
            IO.File.Delete(StateFile(".lock"))
            ' The mono-service script sends the service to the background with its output to /dev/null.
            Process.Start(New ProcessStartInfo("mono-service", "-l:""" & StateFile(".lock") & """ -d:""" & IO.Path.GetDirectoryName(strExe) & """ """ & strExe & """") With {.UseShellExecute = False}).WaitForExit()
        End Sub

        Public Sub [Stop]()
            Dim intPid As Integer = RunningPid()
            If intPid = 0 Then Throw New InvalidOperationException("The service " & ServiceName & " is not running.")
            Process.Start(New ProcessStartInfo("kill", "-TERM " & intPid) With {.UseShellExecute = False}).WaitForExit()
        End Sub

        Public Sub WaitForStatus(ByVal desiredStatus As ServiceControllerStatus, ByVal timeout As TimeSpan)
            Dim dtEnd As Date = Date.Now.Add(timeout)
            Do Until Status = desiredStatus
                If Date.Now > dtEnd Then Throw New TimeoutException("Time out has expired and the operation has not been completed.")
                Threading.Thread.Sleep(200)
            Loop
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
