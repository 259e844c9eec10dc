''' <summary>
''' The progress shown in frmMain's status bar while a report or schedule runs. "{Time}" in the
''' text is replaced by the seconds since PB_Start; nothing is shown when frmMain is not open.
''' </summary>
Module modProgBar
    Private strProgText As String = ""
    Private dtmProgStart As Date

    Public Sub PB_Start(ByVal strText As String)
        Dim frm As frmMain = OpenMainForm()
        strProgText = strText
        dtmProgStart = Now
        If frm Is Nothing Then Exit Sub
        frm.pbStatusBar.Value = frm.pbStatusBar.Minimum
        frm.pbStatusBar.Visible = True
        frm.tmrProgressBar.Enabled = True
        PB_Tick()
    End Sub

    ''' <summary>
    ''' Moves the bar on by one step, starting again at the end, and refreshes the seconds.
    ''' </summary>
    Public Sub PB_Tick()
        Dim frm As frmMain = OpenMainForm()
        If frm Is Nothing Then Exit Sub
        With frm.pbStatusBar
            If .Value >= .Maximum Then .Value = .Minimum Else .Value += 1
        End With
        frm.lblStatusBar.Text = strProgText.Replace("{Time}", CInt(Now.Subtract(dtmProgStart).TotalSeconds).ToString)
        Application.DoEvents()
    End Sub

    Public Sub PB_Stop(ByVal strText As String)
        Dim frm As frmMain = OpenMainForm()
        If frm Is Nothing Then Exit Sub
        frm.tmrProgressBar.Enabled = False
        frm.pbStatusBar.Visible = False
        frm.lblStatusBar.Text = strText
    End Sub

    Private Function OpenMainForm() As frmMain
        Return TryCast(Application.OpenForms("frmMain"), frmMain)
    End Function
End Module
