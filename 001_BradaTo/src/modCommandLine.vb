Module modCommandLine

    ''' <summary>
    ''' Joins the arguments after the program's own name into one command string and hands it to
    ''' clsCommandLine to run.
    ''' </summary>
    Public Sub CheckCommandLine()
        Dim objCommand As New clsCommandLine
        Dim arrArgs() As String = System.Environment.GetCommandLineArgs
        objCommand.CommandString = String.Join(" ", arrArgs, 1, arrArgs.Length - 1)
        objCommand.RunCommands()
    End Sub

End Module
