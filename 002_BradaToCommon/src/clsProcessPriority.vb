' Sets the priority class of the running process from a text setting, using the same option names
' that the generated settings file lists under [Service].
Imports System.Diagnostics

Public Class clsProcessPriority
    Public Sub SetServicePriority(ByVal strPriority As String)
        Try
            Select Case strPriority
                Case "Realtime" : Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.RealTime
                Case "High" : Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.High
                Case "AboveNormal" : Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.AboveNormal
                Case "Normal" : Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.Normal
                Case "BelowNormal" : Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.BelowNormal
                ' "Low" maps to Idle, the lowest class.
                Case "Low" : Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.Idle
                ' An empty value, or any text that matches no case, falls back to Normal.
                Case Else : Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.Normal
            End Select
        Catch ex As Exception
            Dim clsErr = New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
End Class
