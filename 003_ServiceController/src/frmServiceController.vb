''' <summary>
''' Controls one Windows service, named by the constant below, on the local machine, either from
''' buttons or from a single command-line word. Every action reads the live status through a
''' ServiceController, acts on it, and then calls CheckStatus again, which returns the status and
''' also enables only the buttons that fit it. CheckStatus returns 99, a value outside
''' ServiceControllerStatus, when the status cannot be read, and install and uninstall compare
''' against 99 to tell a missing service from an installed one. Install and uninstall run
''' InstallUtil on the service executable in pstrAppPath, so GetGlobalSettings must run before any
''' action.
''' </summary>
Public Class frmServiceController

    ''************************************************************
    '' Service variable
    ''************************************************************
    Private Const pstrServiceName As String = "BradaTo_Service"

#Region "Form Events"

    ''************************************************************
    '' Open the form 
    ''************************************************************
    Private Sub frmServiceController_Load(ByVal sender As System.Object, _
             ByVal e As System.EventArgs) Handles MyBase.Load

        ' Get the global settings of the program
        GetGlobalSettings()

        Try
            ' Any argument turns the form into a hidden one-shot tool: the matching action runs
            ' and then the form is closed. Only the first argument is read, ToUpper makes the
            ' match case-insensitive, and an unknown word matches no case, so the form just
            ' closes.
            If My.Application.CommandLineArgs.Count > 0 Then
                Dim strCommand As String
                Me.Visible = False
                strCommand = My.Application.CommandLineArgs.Item(0).ToUpper()
                Select Case strCommand
                    Case "INSTALL" ' Install without user control
                        InstallService()
                    Case "INSTALLQ" ' Install quiet without user control
                        InstallService(True)
                    Case "UNINSTALL" ' Uninstall without user control
                        UninstallService()
                    Case "UNINSTALLQ" ' Uninstall quiet without user control
                        UninstallService(True)
                    Case "START" ' Start without user control
                        StartService()
                    Case "STARTQ" ' Start quiet without user control
                        StartService(True)
                    Case "STOP" ' Stop without user control
                        StopService()
                    Case "STOPQ" ' Stop quiet without user control
                        StopService(True)
                    Case "INSTSTART" ' Install and start without user control
                        ' Install is always quiet in these two commands, so with INSTSTART only
                        ' the start step can show messages. If the service already exists, the
                        ' install step does nothing and the start still runs.
                        InstallService(True)
                        StartService()
                    Case "INSTSTARTQ" ' Install and start quiet without user control
                        InstallService(True)
                        StartService(True)
                End Select
                Me.Close()
            End If
            ''************************************************************
            '' language part
            ''************************************************************
            Dim cls As New BradaTo_Common.clsLanguage
            ' Runs on both the interactive and the command-line path, because the Close call above
            ' does not leave this method.
            cls.Load_Language(Me, "")
        Catch ex As Exception
            ' Catches errors from the command dispatch and the language load. The new object is
            ' never used after construction, so any handling lies in its constructor.
            Dim cls As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''************************************************************
    '' When Form gets focus
    ''************************************************************
    Private Sub frmServiceController_Activated(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles Me.Activated

        ' Runs each time the form gets focus, so the buttons catch up with changes made to the
        ' service outside this form.
        CheckStatus()
    End Sub

#End Region

    ''************************************************************
    '' Check the status of the service 
    ''************************************************************
    Private Function CheckStatus() As Integer
        Try
            Using objSvcnt As New System.ServiceProcess.ServiceController
            ' Install is enabled before the status is read. If reading Status throws because the
            ' service does not exist, the catch path leaves Install as the only usable button.
            cmdInstall.Enabled = True
            With objSvcnt
                ' The machine name "." stands for the local computer.
                .MachineName = "."
                .ServiceName = pstrServiceName
                fraService.Text = "BradaTo Service: " & .Status.ToString
                ' Maps the status to buttons. Running leaves only Stop enabled, and Stopped leaves
                ' Uninstall and Start. Pending or paused states disable all four, and Install
                ' stays off for any readable status because the service already exists.
                Select Case .Status
                    Case ServiceProcess.ServiceControllerStatus.Running
                        cmdInstall.Enabled = False
                        cmdUninstall.Enabled = False
                        cmdStart.Enabled = False
                        cmdStop.Enabled = True
                    Case ServiceProcess.ServiceControllerStatus.Stopped
                        cmdInstall.Enabled = False
                        cmdUninstall.Enabled = True
                        cmdStart.Enabled = True
                        cmdStop.Enabled = False
                    Case Else
                        cmdInstall.Enabled = False
                        cmdUninstall.Enabled = False
                        cmdStart.Enabled = False
                        cmdStop.Enabled = False
                End Select
                ' The enum is returned as its Integer value, for example Stopped is 1 and Running
                ' is 4. Callers compare this value against those members and against 99.
                CheckStatus = .Status
            End With
            End Using
        Catch ex As Exception
            ' Reading Status on a service name that is not registered throws, so this path reports
            ' the service as absent. The 99 sentinel tells the callers that the service is not
            ' installed.
            fraService.Text = "BradaTo Service: Not installed"
            cmdUninstall.Enabled = False
            cmdStart.Enabled = False
            cmdStop.Enabled = False
            CheckStatus = 99
        End Try

    End Function

    ''************************************************************
    '' Install the service 
    ''************************************************************
    Private Sub InstallService(Optional ByVal boolQuiet As Boolean = False)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            ''************************************************************
            '' language part
            ''************************************************************
            Dim cls As New BradaTo_Common.clsLanguage

            ' Installs only when the service is absent. Any real status means it already exists.
            If CheckStatus() = 99 Then
                ' The final True makes Shell wait for InstallUtil to exit, and with no timeout
                ' given it waits as long as that takes. This wait is why the status check on the
                ' next line sees the result of the install.
                Shell(InstallUtilPath() & " """ & pstrAppPath & "\BradaTo_Service.exe" & """", AppWinStyle.Hide, True)
                ' And does not short-circuit, so CheckStatus runs even in quiet mode and refreshes
                ' the buttons. The success message appears only if the new service reads Stopped,
                ' and any other result shows nothing.
                If CheckStatus() = ServiceProcess.ServiceControllerStatus.Stopped And Not boolQuiet Then
                    MessageBox.Show(cls.MsgStringFrm(Me, "SvcInstalled", "The service has been installed."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If Not boolQuiet Then
                    MessageBox.Show(cls.MsgStringFrm(Me, "SvcInstalledAl", "The service is already installed."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            If Not boolQuiet Then
                ' In quiet mode, errors are dropped with no report.
                Dim cls As New BradaTo_Common.clsException(ex, True, True, ToString)
            End If
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''************************************************************
    '' Uninstall the service 
    ''************************************************************
    Private Sub UninstallService(Optional ByVal boolQuiet As Boolean = False)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ''************************************************************
            '' language part
            ''************************************************************
            Dim cls As New BradaTo_Common.clsLanguage

            ' Any real status value is below 99, so this branch runs only when the service exists.
            If CheckStatus() < 99 Then
                ' The /u switch makes InstallUtil uninstall. The call waits for the process to
                ' exit, just as the install does.
                Shell(InstallUtilPath() & " /u """ & pstrAppPath & "\BradaTo_Service.exe" & """", AppWinStyle.Hide, True)
                ' Success is judged by the status read turning into the 99 sentinel after removal.
                If CheckStatus() = 99 And Not boolQuiet Then
                    MessageBox.Show(cls.MsgStringFrm(Me, "SvcUninstalled", "The service has been removed."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If Not boolQuiet Then
                    MessageBox.Show(cls.MsgStringFrm(Me, "SvcNotInstalled", "The service is not installed."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            If Not boolQuiet Then
                Dim cls As New BradaTo_Common.clsException(ex, True, True, ToString)
            End If
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''****************************************************************************************
    '' Start the service 
    ''****************************************************************************************
    Private Sub StartService(Optional ByVal boolQuiet As Boolean = False)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' The inner Try reports errors, and the outer Finally refreshes the buttons whether or
            ' not an error occurred.
            Try

                ''************************************************************
                '' language part
                ''************************************************************
                Dim cls As New BradaTo_Common.clsLanguage

                Using objSvcnt As New System.ServiceProcess.ServiceController
                With objSvcnt
                    ' The machine name "." stands for the local computer.
                    .MachineName = "."
                    .ServiceName = pstrServiceName
                    ' Only Stopped triggers a start. Any other status, including pending or
                    ' paused, takes the "already running" branch. A missing service throws here
                    ' and goes to the catch.
                    If .Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                        .Start()
                        ' Waits up to 10 seconds for Running. If that state is not reached,
                        ' WaitForStatus throws a timeout, so the success message is skipped and
                        ' the error goes to the catch.
                        .WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, New TimeSpan(0, 0, 10))
                        If Not boolQuiet Then
                            MessageBox.Show(cls.MsgStringFrm(Me, "SvcStarted", "The service has been started."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        If Not boolQuiet Then
                            MessageBox.Show(cls.MsgStringFrm(Me, "SvcRunning", "The service is already running."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End With
                End Using
            Catch ex As Exception
                If Not boolQuiet Then
                    Dim cls As New BradaTo_Common.clsException(ex, True, True, ToString)
                End If
            End Try
        Finally
            ' Runs after both success and failure, so the buttons always match the state left
            ' behind.
            CheckStatus()
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''************************************************************
    '' Stop the service 
    ''************************************************************
    Private Sub StopService(Optional ByVal boolQuiet As Boolean = False)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Try
                ''************************************************************
                '' language part
                ''************************************************************
                Dim cls As New BradaTo_Common.clsLanguage

                Using objSvcnt As New System.ServiceProcess.ServiceController
                With objSvcnt
                    ' The machine name "." stands for the local computer.
                    .MachineName = "."
                    .ServiceName = pstrServiceName
                    ' Only Running triggers a stop. Stopped, pending and paused states all show
                    ' "already stopped".
                    If .Status = ServiceProcess.ServiceControllerStatus.Running Then
                        .Stop()
                        ' Same 10-second limit as starting. A service that takes longer to stop
                        ' raises a timeout into the catch below.
                        .WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, New TimeSpan(0, 0, 10))
                        If Not boolQuiet Then
                            MessageBox.Show(cls.MsgStringFrm(Me, "SvcStopped", "The service has been stopped."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        If Not boolQuiet Then
                            MessageBox.Show(cls.MsgStringFrm(Me, "SvcStoppedAl", "The service is already stopped."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End With
                End Using
            Catch ex As Exception
                If Not boolQuiet Then
                    Dim cls As New BradaTo_Common.clsException(ex, True, True, ToString)
                End If
            End Try
        Finally
            ' Refreshes the buttons after every stop attempt, even a failed one.
            CheckStatus()
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''************************************************************
    '' Install service event
    ''************************************************************
    Private Sub cmdInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstall.Click
        ' The button handlers call the actions without the quiet flag, so results and errors are
        ' shown to the user.
        InstallService()
    End Sub

    ''************************************************************
    '' Uninstall service event
    ''************************************************************
    Private Sub cmdUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUninstall.Click
        UninstallService()
    End Sub

    ''************************************************************
    '' Start service event
    ''************************************************************
    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        StartService()
    End Sub

    ''************************************************************
    '' Stop service event
    ''************************************************************
    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        StopService()
    End Sub

    ''************************************************************
    '' Close form event
    ''************************************************************
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''************************************************************
    '' InstallUtilPathFolder
    ''************************************************************
    Private Function InstallUtilPath() As String
        Dim strFolder As String = ""
        Try
            Dim strBasePath, strUtilName As String
            ' Builds the framework folder path from the SystemRoot variable. Each candidate
            ' version folder is appended to this path, followed by the tool's file name.
            strBasePath = Environment.GetEnvironmentVariable("SystemRoot") & "\Microsoft.NET\Framework\v"
            strUtilName = "\InstallUtil.exe"
            ' Checks the version folders from newest to oldest and takes the first that contains
            ' the tool.
            If My.Computer.FileSystem.FileExists(strBasePath & "3.5.21022" & strUtilName) Then
                strFolder = strBasePath & "3.5.21022" & strUtilName
            ElseIf My.Computer.FileSystem.FileExists(strBasePath & "3.0.4506" & strUtilName) Then
                strFolder = strBasePath & "3.0.4506" & strUtilName
            ElseIf My.Computer.FileSystem.FileExists(strBasePath & "2.0.50727" & strUtilName) Then
                strFolder = strBasePath & "2.0.50727" & strUtilName
            ElseIf My.Computer.FileSystem.FileExists(strBasePath & "1.1.4322" & strUtilName) Then
                strFolder = strBasePath & "1.1.4322" & strUtilName
            ElseIf My.Computer.FileSystem.FileExists(strBasePath & "1.0.3705" & strUtilName) Then
                strFolder = strBasePath & "1.0.3705" & strUtilName
            End If
            ' Returns an empty string when none of the listed folders holds the tool or when a
            ' lookup throws. Callers pass the result straight into Shell without checking it.
            Return strFolder
        Catch ex As Exception
            Return strFolder
        End Try
    End Function

End Class
