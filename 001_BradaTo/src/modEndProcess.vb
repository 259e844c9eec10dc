' Asks each running process with the given name to close its main window. It returns False only if
' that throws.
Imports System.Diagnostics
Module modEndProcess

    Public Function EndAllInstances(ByVal WindowCaption As String) As Boolean
        Dim P As Process
        Try
            For Each P In Process.GetProcessesByName(WindowCaption)
                P.CloseMainWindow()
            Next
            Return True
        Catch exc As System.Exception
            Return False
        End Try
    End Function

End Module
