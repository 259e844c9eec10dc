Imports BradaTo_Common

''' <summary>
''' Lets the user pick the next run time of a schedule. pdtDate carries the time in and out;
''' pboolCancel stays True unless OK is clicked.
''' </summary>
Friend Class frmNextRunTime
    Public pdtDate As Date
    Public pboolCancel As Boolean = True

    Private Sub frmNextRunTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLanguage As New clsLanguage
        objLanguage.Load_Language(Me, "")
        pboolCancel = True
        dtpNextRun.Value = pdtDate
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        pdtDate = dtpNextRun.Value
        pboolCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        pboolCancel = True
        Me.Close()
    End Sub
End Class
