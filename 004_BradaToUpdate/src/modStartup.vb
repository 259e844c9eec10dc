Imports System.ServiceProcess

''' <summary>
''' The start of BradaTo_Update.exe (no argument: interactive; AUTO: unattended, as the program
''' and the service start it) and the control of BradaTo_Service around the file swap.
''' </summary>
Module modStartup
    Private Const pstrServiceName As String = "BradaTo_Service"

    Public Sub Main(ByVal args() As String)
        GetGlobalSettings()
        Get_Update_List(args.Length > 0 AndAlso args(0).ToUpper() = "AUTO")
    End Sub

    Private Function Service() As ServiceController
        Return New ServiceController With {.MachineName = ".", .ServiceName = pstrServiceName}
    End Function

    Public Function IsServiceRunning() As Boolean
        Try
            Return Service().Status = ServiceControllerStatus.Running
        Catch ex As Exception
            ' Not installed
            Return False
        End Try
    End Function

    Public Sub StopService()
        Try
            With Service()
                .Stop()
                .WaitForStatus(ServiceControllerStatus.Stopped, New TimeSpan(0, 0, 30))
            End With
        Catch ex As Exception
        End Try
    End Sub

    Public Sub StartService()
        Try
            With Service()
                .Start()
                .WaitForStatus(ServiceControllerStatus.Running, New TimeSpan(0, 0, 30))
            End With
        Catch ex As Exception
        End Try
    End Sub
End Module
