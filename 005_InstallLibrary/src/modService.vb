Module modService
    Public Sub RemoveEvService()
        Try
            'Get the local path for the exe that will run in admin mode.
            Dim strRunLocation As String = IO.Path.GetDirectoryName(GetType(modInstaller).Assembly.Location) & "\ServiceController.exe"

            'Check to see if the file exists.
            If My.Computer.FileSystem.FileExists(strRunLocation) Then

                ' The service is stopped and removed only when its InstallState file is beside
                ' this assembly. STOPQ runs before UNINSTALLQ.
                If My.Computer.FileSystem.FileExists(IO.Path.GetDirectoryName(GetType(modInstaller).Assembly.Location) & "\BradaTo_Service.InstallState") = True Then
                    'Shell the commands and wait up to 30 s for each (the timeout is in milliseconds), so STOPQ ends before UNINSTALLQ starts.
                    Shell(strRunLocation & " STOPQ", AppWinStyle.NormalFocus, True, 30000)
                    Shell(strRunLocation & " UNINSTALLQ", AppWinStyle.NormalFocus, True, 30000)
                End If

            End If
        Catch ex As Exception
        End Try
    End Sub
End Module
