' Lets the user view, edit and delete rows of tblEmailSettings in a grid: rows are read into a
' DataTable through a SqlCeDataAdapter on load and written back in a single Update when the form
' closes. Form text and the context menu are localized, and every delete path asks for
' confirmation first. Passwords shown in clmAuthPassword are replaced with asterisks while the
' typed value is kept in clmTempPass. A timer runs that masking once, after Load has finished.
Option Strict On
Option Explicit On

Imports System.Data.SqlServerCe
Public Class frmEmailAccounts
    ''' <summary>
    ''' Shared by Load, the delete handlers and FormClosed; FormClosed saves through them and then
    ''' sets both to Nothing.
    ''' </summary>
    Private adAccounts As SqlCeDataAdapter
    Private dtAccounts As DataTable
    Private Sub frmEmailAccounts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim adCmdBuild As SqlCeCommandBuilder
        Try
            'Language
            Dim Lang As New BradaTo_Common.clsLanguage
            Dim Col As Collection
            Col = Lang.Load_Language(Me, "")
            Lang.LoadContextMenu(Me.mnuPop_Delete, Col)

            'Form icon.
            Me.Icon = My.Resources.BradaTo3_0

            'Load accounts.
            Dim clsDB As New BradaTo_Common.clsDatabase
            Dim cnReports As SqlCeConnection
            cnReports = clsDB.ReportSDF
            adAccounts = New SqlCeDataAdapter("SELECT WinUser,FromName,FromEmail,ServerName,ServerPort,ServerTimeOut,UseSSL,AuthUserName,AuthPassword,ID FROM tblEmailSettings ORDER BY WinUser", cnReports)
            dtAccounts = New DataTable
            adAccounts.Fill(dtAccounts)

            'For updates.
            adCmdBuild = New SqlCeCommandBuilder(adAccounts)

            'Bind.
            Me.grdAccounts.DataSource = dtAccounts

            'Close connection.
            cnReports.Close()

            Get_Form_Settings(Me)

            ' Masking waits for the first timer tick after Load returns, by which point the grid
            ' has been bound and filled.
            tmrMask.Enabled = True

        Catch ex As Exception
            Dim clsEr As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

    End Sub

    Private Sub tmrMask_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMask.Tick

        MaskPass()
        ' Disabling the timer makes the masking run only once.
        tmrMask.Enabled = False

    End Sub

    Private Sub frmEmailAccounts_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' This Update is the only point where edits and deletions reach the database. If it
        ' throws, the error is reported and the form still closes without saving.
        Try
            'Save Changes.
            adAccounts.Update(dtAccounts)
            dtAccounts = Nothing
            adAccounts = Nothing

        Catch ex As Exception
            Dim clsEr As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

        Save_Form_Settings(Me)

    End Sub

    ''' <summary>
    ''' The grid raises this once per row, so deleting three selected rows with the Delete key asks
    ''' three times. Answering No keeps that row.
    ''' </summary>
    Private Sub grdAccounts_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grdAccounts.UserDeletingRow

        'Confirm deletion.
        Dim Lang As New BradaTo_Common.clsLanguage
        Dim msg As String = Lang.MsgStringFrm(Me, "DelRec", "Do you really want to delete this record?")
        Dim ttl As String = Lang.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
        If MessageBox.Show(msg, ttl, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            'Don't delete.
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    Public Sub mnuDeleteSelected_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteSelected.Click
        Try
            'Language.
            Dim Lang As New BradaTo_Common.clsLanguage
            Dim msg As String = Lang.MsgStringFrm(Me, "DelRec", "Do you really want to delete this record?")
            Dim ttl As String = Lang.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
            If MessageBox.Show(msg, ttl, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                Dim intCount As Integer
                ' The loop count is fixed when the loop starts, and each pass deletes item 0.
                ' Deleting a row drops it from SelectedRows, so with three rows selected, each
                ' pass removes whichever row is now first.
                For intCount = 0 To Me.grdAccounts.SelectedRows.Count - 1
                    CType(Me.grdAccounts.SelectedRows(0).DataBoundItem, DataRowView).Delete()
                Next intCount

            End If

        Catch ex As Exception
            Dim clsEr As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

    End Sub
    Public Sub mnuDeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteAll.Click
        Try

            'Language.
            Dim Lang As New BradaTo_Common.clsLanguage
            Dim msg As String = Lang.MsgStringFrm(Me, "DelAll", "Do you really want to delete this record?")
            Dim ttl As String = Lang.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
            If MessageBox.Show(msg, ttl, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                ' Select() returns an array copy, so deleting rows during the loop does not change
                ' the collection being walked. The rows are only marked deleted until Update runs
                ' at close.
                For Each dtr As DataRow In dtAccounts.Select()
                    dtr.Delete()
                Next

            End If
        Catch ex As Exception
            Dim clsEr As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Sub grdAccounts_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAccounts.CellEndEdit

        Try
            If Me.grdAccounts.Columns(e.ColumnIndex).Name = "clmAuthPassword" Then
                With Me.grdAccounts.Rows(e.RowIndex).Cells
                    If .Item("clmAuthPassword").Value Is Nothing Then
                        .Item("clmTempPass").Value = ""
                        Exit Sub
                    Else
                        Dim strPass As String
                        strPass = .Item("clmAuthPassword").Value.ToString

                        ' A value starting or ending with an asterisk counts as already masked and
                        ' is left alone. Typing "abc" stores "abc" in clmTempPass and shows "***",
                        ' while typing "*ab" changes nothing.
                        If strPass.StartsWith("*") = False And strPass.EndsWith("*") = False Then
                            .Item("clmTempPass").Value = strPass
                            .Item("clmAuthPassword").Value = PassChar(.Item("clmTempPass").Value.ToString)
                        End If
                    End If

                End With
            End If

        Catch ex As Exception
            Dim clsEr As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

    End Sub

    Private Sub MaskPass()
        Try
            Dim intCount As Integer
            ' The loop stops one row short of the end, which is the grid's new-row line when
            ' adding is enabled. Any error, such as a clmTempPass value of Nothing, ends masking
            ' silently for the remaining rows.
            For intCount = 0 To Me.grdAccounts.Rows.Count - 2
                With Me.grdAccounts.Rows(intCount).Cells
                    If .Item("clmTempPass").Value.ToString <> "" Then
                        .Item("clmAuthPassword").Value = PassChar(.Item("clmTempPass").Value.ToString)
                    End If
                End With
            Next intCount
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Returns one asterisk per character, so "abc" gives "***" and an empty string gives an empty
    ''' string.
    ''' </summary>
    Private Function PassChar(ByVal strPass As String) As String
        Dim sb As New System.Text.StringBuilder
        Try
            Dim intCount As Integer
            For intCount = 0 To strPass.Length - 1
                sb.Append("*")
            Next
        Catch
        End Try
        Return sb.ToString
    End Function

End Class
