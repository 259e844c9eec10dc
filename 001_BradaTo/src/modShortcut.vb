''' <summary>
''' Creates a Windows shell shortcut (.lnk) through the shell's WScript.Shell object.
''' </summary>
Module modShortcut

    Public Sub CreateShortcut(ByVal strTarget As String, ByVal strLinkPath As String, ByVal strArguments As String, ByVal strDescription As String, ByVal strWorkingDirectory As String, ByVal enmWindowState As FormWindowState)
        Try
            Dim objShell As Object = CreateObject("WScript.Shell")
            Dim objLink As Object = objShell.CreateShortcut(strLinkPath)
            objLink.TargetPath = strTarget
            objLink.Arguments = strArguments
            objLink.Description = strDescription
            ' An empty working folder starts the program in its own folder.
            If strWorkingDirectory = "" Then strWorkingDirectory = IO.Path.GetDirectoryName(strTarget.Replace("\", IO.Path.DirectorySeparatorChar))
            objLink.WorkingDirectory = strWorkingDirectory
            ' The shell's window styles: 1 normal, 3 maximized, 7 minimized.
            Select Case enmWindowState
                Case FormWindowState.Maximized : objLink.WindowStyle = 3
                Case FormWindowState.Minimized : objLink.WindowStyle = 7
                Case Else : objLink.WindowStyle = 1
            End Select
            objLink.Save()
        Catch ex As Exception
            Dim clsE As New BradaTo_Common.clsException(ex, True, True, "BradaTo.modShortcut")
        End Try
    End Sub

End Module
