Imports BradaTo_Common

''' <summary>
''' Asks for the program password before the window is restored from the tray. Sets
''' pboolLoginPassword when the typed password matches tblPassword.UserPass.
''' </summary>
Friend Class frmPassword

    Private Sub frmPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLanguage As New clsLanguage
        objLanguage.Load_Language(Me, "")
        ' The flag is cleared on each load, so a login from an earlier showing of the form does
        ' not count this time.
        pboolLoginPassword = False
        txtPassword.Text = ""
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            Dim objDB As New clsDatabase
            Dim daPass As New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblPassword WHERE UserPass=@UserPass", objDB.ReportSDF)
            ' The typed text is passed as a query parameter, so quotes or other SQL characters in
            ' it are matched as plain text and do not change the query.
            daPass.SelectCommand.Parameters.AddWithValue("@UserPass", txtPassword.Text)
            Dim dtPass As New DataTable
            daPass.Fill(dtPass)
            ' Any matching row counts as the correct password. No match, or an empty tblPassword,
            ' leaves the flag False and keeps the form open for another try.
            pboolLoginPassword = dtPass.Rows.Count > 0
            If pboolLoginPassword Then
                Me.Close()
            Else
                Dim objLanguage As New clsLanguage
                MessageBox.Show(objLanguage.MsgStringFrm(Me, "WrongPassword", "The password is not correct."), pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtPassword.SelectAll()
                txtPassword.Focus()
            End If
        Catch ex As Exception
            ' A database error skips the assignment above, so the flag keeps its earlier value and
            ' the form stays open.
            Dim clsError As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel clears the flag explicitly, whatever an earlier click set.
        pboolLoginPassword = False
        Me.Close()
    End Sub
End Class
