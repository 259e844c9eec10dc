''' <summary>
''' Overwrites a named file in the common application data folder with a timestamped message,
''' ignoring any error.
''' </summary>
Module modDebug
    Public Sub DebugFile(ByVal strFileName As String, ByVal strText As String)
        Try
            My.Computer.FileSystem.WriteAllText(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & strFileName, Date.Now.ToString & " - " & strText, False)
        Catch ex As Exception
        End Try
    End Sub
End Module
