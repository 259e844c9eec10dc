' Runs a Windows service whose work is driven by a timer. OnStart loads global settings, records
' the running version in the settings INI, arms the timer with a configured start delay, then logs
' the startup configuration. Each tick rotates logs, checks schedules and updates, and resets the
' timer to fire just after the next minute. OnStop disables the timer so that no further ticks
' run.
Imports System.ServiceProcess
Imports System.Timers
Public Class startup
    Public Sub New()
        'This call is necessary for the Component Designer.
        InitializeComponent()

    End Sub

    ' The main entry point for the process
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' A single startup instance is handed to the service control manager.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New startup}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    Private WithEvents tmrService As New Timer

    Protected Overrides Sub OnStart(ByVal args() As String)
        GetGlobalSettings()
        Dim objLog As New BradaTo_Common.clsLogFile

        Try
            Dim objini As New BradaTo_Common.clsINI
            ' The version is stored as Major.Minor.Revision, without the Build number.
            objini.WriteINI(pstrSettings, "Versions", "Current", My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & _
                            My.Application.Info.Version.Revision)
            ' StartDelay is read in seconds, with 300 as the default, so 300 becomes 300000 ms
            ' before the first tick.
            tmrService.Interval = CInt(objini.ReadINI(pstrSettings, "Service", "StartDelay", "300")) * 1000
            tmrService.Enabled = True
        Catch ex As Exception
            objLog.ServiceLog("ERROR: " & ex.Message, enumLogImportance.StartStopErrors, True)
            ' If reading or writing the INI fails, the timer still starts, with a fixed
            ' five-minute delay.
            tmrService.Interval = 5 * 60 * 1000
            tmrService.Enabled = True
        End Try

        objLog.ServiceLog("*********************************************", enumLogImportance.StartStopErrors, False)
        objLog.ServiceLog("Service Started", enumLogImportance.StartStopErrors, True)
        objLog.ServiceLog("Log level:  " & pintServiceLogLevel.ToString, enumLogImportance.StartStopErrors, False)
        objLog.ServiceLog("App path:   " & pstrAppPath, enumLogImportance.StartStopErrors, False)
        objLog.ServiceLog("Data path:  " & pstrDataPath, enumLogImportance.StartStopErrors, False)
        objLog.ServiceLog("Timeout (mS):  " & pintReportTimeout.ToString, enumLogImportance.StartStopErrors, False)
        objLog.ServiceLog("Max Errors:  " & pintMaxErrors, enumLogImportance.StartStopErrors, False)
        objLog.ServiceLog("Start Delay (mS):  " & tmrService.Interval.ToString, enumLogImportance.StartStopErrors, False)
        objLog.ServiceLog("*********************************************", enumLogImportance.StartStopErrors, False)

    End Sub

    Protected Overrides Sub OnStop()
        ' The timer is disabled first so that no tick runs while the stop messages are written.
        tmrService.Enabled = False
        Dim objLog As New BradaTo_Common.clsLogFile
        objLog.ServiceLog("*********************************************", enumLogImportance.StartStopErrors, False)
        objLog.ServiceLog("Service Stopped", enumLogImportance.StartStopErrors, True)
        objLog.ServiceLog("*********************************************", enumLogImportance.StartStopErrors, False)
    End Sub

    ''' <summary>
    ''' If a step throws before the interval is reset, the timer keeps its previous interval and
    ''' still fires again, because AutoReset defaults to True.
    ''' </summary>
    Private Sub tmrService_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrService.Elapsed
        Try
            System.GC.Collect() 'Garbage is sometimes not cleaned up if the app and GC are not triggered in a while
            Dim objLog As New BradaTo_Common.clsLogFile
            objLog.RotateLogFiles()
            CheckSchedules()
            CheckForUpdates()
            Dim intSecond As Integer = Now.Second
            If intSecond < 60 Then
                ' For example, at 12:00:45 the interval becomes 16000 ms, so the next tick lands
                ' at about 12:01:01.
                tmrService.Interval = (61 - intSecond) * 1000
            Else
                tmrService.Interval = 15 * 1000
            End If
            objLog = Nothing 'Clean up variables
            ' This runs after the interval is reset, so a failure here does not change when the
            ' next tick fires.
            RenameUpdateFiles()
        Catch objException As Exception
            'Do not log errors in this sub, or the disk may fill up!
        End Try
    End Sub

End Class
