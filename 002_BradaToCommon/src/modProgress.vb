''' <summary>
''' The progress display shared by BradaTo.exe and BradaTo_Update.exe: a small window with a
''' caption line and a bar that Prog_Inc moves on.
''' </summary>
Public Module modProgress
    ''' <summary>
    ''' Only one window exists at a time. Prog_Start closes any earlier window first, and the other
    ''' calls do nothing while no window is open.
    ''' </summary>
    Private frmProg As Form
    Private lblProg As Label
    Private pbProg As ProgressBar

    Public Sub Prog_Start(ByVal intMax As Integer, ByVal strCaption As String, ByVal strText As String)
        Prog_Stop()
        frmProg = New Form With {.Text = If(strCaption = "", pstrAppTitle, strCaption), .Width = 420, .Height = 110, .FormBorderStyle = FormBorderStyle.FixedToolWindow, .StartPosition = FormStartPosition.CenterScreen, .TopMost = True}
        lblProg = New Label With {.Text = strText, .Left = 10, .Top = 8, .Width = 390}
        ' Maximum is at least 1, so a count of 0 or less still gives a valid bar.
        pbProg = New ProgressBar With {.Left = 10, .Top = 35, .Width = 390, .Height = 20, .Minimum = 0, .Maximum = Math.Max(intMax, 1)}
        frmProg.Controls.Add(lblProg)
        frmProg.Controls.Add(pbProg)
        frmProg.Show()
        ' DoEvents lets the new window paint even though the caller keeps the UI thread busy.
        Application.DoEvents()
    End Sub

    Public Sub Prog_Cap(ByVal strText As String)
        If frmProg Is Nothing Then Exit Sub
        lblProg.Text = strText
        Application.DoEvents()
    End Sub

    Public Sub Prog_Inc(ByVal intStep As Integer, ByVal strText As String)
        If frmProg Is Nothing Then Exit Sub
        ' The value is capped at Maximum because ProgressBar throws past it. For example, Maximum
        ' 10, Value 8 and a step of 5 give 10.
        pbProg.Value = Math.Min(pbProg.Maximum, pbProg.Value + intStep)
        ' An empty text keeps the current caption.
        If strText <> "" Then lblProg.Text = strText
        Application.DoEvents()
    End Sub

    Public Sub Prog_Stop()
        If frmProg Is Nothing Then Exit Sub
        frmProg.Close()
        frmProg.Dispose()
        ' The field is reset to Nothing so that later calls see no open window.
        frmProg = Nothing
    End Sub
End Module
