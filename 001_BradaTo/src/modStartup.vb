Module modStartup

    ''' <summary>
    ''' Element 0 of GetCommandLineArgs is the program itself, so a length of 1 means no file was
    ''' given.
    ''' </summary>
    Public Sub Main()
        'IF THERE IS NO COMMAND LINE
        If System.Environment.GetCommandLineArgs.Length = 1 Then
            MessageBox.Show("BradaTo is Installed." + vbCrLf + "Double-click a report file (*.rpt) to view.", pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            'OTHERWISE, PROCESS ARGUMENTS AND LAUNCH REQUESTED APPLICATION
            modGlobalSettings.GetGlobalSettings()
            modCommandLine.CheckCommandLine()
            ' Runs the message loop with no main form while the run has a form open; the loop
            ' ends once the last form is closed.
            If System.Windows.Forms.Application.OpenForms.Count > 0 Then
                AddHandler System.Windows.Forms.Application.Idle, AddressOf EndWhenNoForms
                System.Windows.Forms.Application.Run()
            End If
        End If

    End Sub

    Private Sub EndWhenNoForms(ByVal sender As Object, ByVal e As EventArgs)
        If System.Windows.Forms.Application.OpenForms.Count = 0 Then System.Windows.Forms.Application.ExitThread()
    End Sub
#Region "Form activation methods"
    '##################################################
    '#                  FORMS SECTION                 #
    '#                                                #
    '##################################################

    Public Sub UnloadAllForms()
        ' Disposes only the most recently opened form; an error, such as no form being open, is
        ' skipped.
        On Error Resume Next

        With System.Windows.Forms.Application.OpenForms
            .Item(.Count - 1).Dispose()
        End With

    End Sub

#End Region

End Module
