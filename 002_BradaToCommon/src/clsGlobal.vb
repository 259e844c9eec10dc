''' <summary>
''' Copies start-up values into shared global variables read by other classes; clsException, for
''' instance, checks the error-message, internet and settings values, so these setters need to run
''' before any error is reported for them to take effect.
''' </summary>
Public Class clsGlobal
    Public Sub SetAppTitle(ByVal s As String)
        pstrAppTitle = s
    End Sub
    Public Sub SetAppPath(ByVal s As String)
        pstrAppPath = s
    End Sub
    Public Sub SetDataPath(ByVal s As String)
        pstrDataPath = s
    End Sub
    Public Sub SetSettingsFile(ByVal s As String)
        pstrSettings = s
    End Sub
    Public Sub SetServiceLogFile(ByVal s As String)
        pstrServiceLogFile = s
    End Sub
    Public Sub SetServiceLogLevel(ByVal i As Integer)
        pintServiceLogLevel = i
    End Sub
    Public Sub ShowErrorMessages(ByVal b As Boolean)
        pboolShowErrorMessages = b
    End Sub
    Public Sub IsTermServ(ByVal b As Boolean)
        pboolTS = b
    End Sub
    Public Sub UseInet(ByVal b As Boolean)
        pboolUseInet = b
    End Sub
End Class
