''' <summary>
''' Appends service messages to a log file and rotates that file by size, using the shared
''' pstrServiceLogFile path and the pintServiceLogLevel threshold. RotateLogFiles keeps up to five
''' older copies, named with .0 to .4 before .log, where .0 is the newest.
''' </summary>
Public Class clsLogFile

    Public Sub ServiceLog( _
                ByVal strMsg As String, _
                Optional ByVal intLogLevel As Integer = 1, _
                Optional ByVal boolTimeStamp As Boolean = True)
        Try
            If boolTimeStamp Then strMsg = Now() & " - " & strMsg
            ' A message is written only when a log path is set and its level does not exceed the
            ' configured level. For example, configured level 2 writes levels 1 and 2 and skips 3,
            ' while level 0 skips messages sent at the default level 1.
            If pstrServiceLogFile <> "" And pintServiceLogLevel >= intLogLevel Then
                My.Computer.FileSystem.WriteAllText(pstrServiceLogFile, strMsg & vbCrLf, True)
            End If
        Catch ex As Exception
            Dim excError As New clsException(ex, True, True, ToString())
        End Try
    End Sub

    Public Sub RotateLogFiles()
        Dim objINI As New clsINI
        ' MaxLogSize is compared against the file length in bytes and defaults to 500000.
        Dim lngMaxLogSize As Long = objINI.ReadINI(pstrSettings, "Service", "MaxLogSize", "500000")
        Dim lngLogFileSize As Long = 0
        Dim strFile1 As String
        Dim strFile2 As String
        Dim i As Integer
        If My.Computer.FileSystem.FileExists(pstrServiceLogFile) Then lngLogFileSize = My.Computer.FileSystem.GetFileInfo(pstrServiceLogFile).Length
        Try
            If lngLogFileSize > lngMaxLogSize Then
                ' Runs from oldest to newest: .4 is deleted first so .3 can move into its name,
                ' and so on down to .0, which leaves .0 free for the current log.
                For i = 4 To 0 Step -1
                    strFile1 = pstrServiceLogFile.Replace(".log", "." & i & ".log")
                    strFile2 = pstrServiceLogFile.Replace(".log", "." & i + 1 & ".log")
                    If i = 4 Then
                        If My.Computer.FileSystem.FileExists(strFile1) Then
                            My.Computer.FileSystem.DeleteFile(strFile1)
                        End If
                    Else
                        If My.Computer.FileSystem.FileExists(strFile1) Then
                            My.Computer.FileSystem.MoveFile(strFile1, strFile2)
                        End If
                    End If
                Next
                strFile2 = pstrServiceLogFile.Replace(".log", ".0.log")
                If My.Computer.FileSystem.FileExists(pstrServiceLogFile) Then
                    My.Computer.FileSystem.MoveFile(pstrServiceLogFile, strFile2)
                End If
            End If
        Catch ex As Exception
            ServiceLog(ex.Message)
            Dim objError As New clsException(ex, True, True, ToString())
        End Try
    End Sub

End Class
