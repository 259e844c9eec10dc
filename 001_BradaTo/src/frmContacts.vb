Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.SqlServerCe
Imports BradaTo_Common
Friend Class frmContacts
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The adapter stays at form level so that the FormClosed handler can write grid edits and
	''' deletions back through it. Until then, changes live only in dtContacts.
	''' </summary>
	Dim adContacts As SqlCeDataAdapter
    Dim dtContacts As DataTable

    Private Sub frmContacts_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim LoadLang As New clsLanguage
            Dim myCollection As Collection = LoadLang.Load_Language(Me, "")
            LoadLang.LoadContextMenu(Me.mnuPop_Delete, myCollection)
            Me.Icon = My.Resources.BradaTo3_0
            Dim oDB As New clsDatabase
            'Load Database - as SDF
            Dim cnn As SqlCeConnection
            ' The connection is closed again after the fill. Fill and Update open a closed
            ' connection themselves, so the later Update at close can still run.
            cnn = oDB.ReportSDF
            'Load the data
            adContacts = New SqlCeDataAdapter("SELECT Name,Email,ID FROM tblMyContacts ORDER BY Name", cnn)
            dtContacts = New DataTable
            adContacts.Fill(dtContacts)
            ' Building the command builder on the adapter supplies the insert, update and delete
            ' commands that adContacts.Update uses when the form closes. The variable itself is
            ' not used again.
            Dim cb As New SqlCeCommandBuilder(adContacts)
            'Bind to DataGridView
            Me.grdContacts.DataSource = dtContacts
            cnn.Close()
            ' Saved settings are applied once the grid has data. Save_Form_Settings at close
            ' stores them again.
            Get_Form_Settings(Me)
        Catch ex As Exception
            Dim myEx As New clsException(ex, True, True, Me.ToString)
        End Try
      
    End Sub
  Private Sub frmContacts_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Update pushes every pending row change (edits, grid deletions and menu deletions) to
            ' the database. If loading failed, adContacts is Nothing, and the resulting exception
            ' is caught but not reported.
            adContacts.Update(dtContacts)
        Catch ex As Exception
            'Nothing to report when loading failed - there is no data to save
            If Not adContacts Is Nothing Then
                Dim myEx As New clsException(ex, True, True, Me.ToString)
            End If
        End Try
        ' Settings are saved whether or not the update succeeded.
        Save_Form_Settings(Me)
    End Sub
    Private Sub grdContacts_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grdContacts.UserDeletingRow
        Dim myLang As New clsLanguage
        Dim Message, Title As String
        Message = myLang.MsgStringFrm(Me, "DelRec", "Do you really want to delete this record?")
        Title = myLang.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
        ' Answering No cancels the grid's removal, so the row stays in dtContacts and is not
        ' deleted on close.
        If MessageBox.Show(Message, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub
    Public Sub mnuDeleteSelected_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteSelected.Click
        Try
            Dim myLang As New clsLanguage
            Dim Message, Title As String
            Dim i As Integer
            Message = myLang.MsgStringFrm(Me, "DelRec", "Do you really want to delete this record?")
            Title = myLang.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
            If MessageBox.Show(Message, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The count is read once, and each pass deletes the current first selected row,
                ' which then leaves the view and the selection. For example, with three rows
                ' selected, the loop runs three times, and each pass takes the new
                ' SelectedRows(0).
                For i = 0 To (grdContacts.SelectedRows.Count - 1)
                    CType(grdContacts.SelectedRows(0).DataBoundItem, DataRowView).Row.Delete()
                Next
            End If
        Catch ex As Exception
            Dim myEx As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
    Public Sub mnuDeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteAll.Click
        Try
            Dim myLang As New clsLanguage
            Dim Message, Title As String
            Dim oRow As DataRow
            Message = myLang.MsgStringFrm(Me, "DelAll", "Do you really want to delete this record?")
            Title = myLang.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
            If MessageBox.Show(Message, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Select() with no filter returns an array snapshot, so marking rows deleted does
                ' not disturb the loop. The deletions reach the database only at Update on close.
                For Each oRow In dtContacts.Select()
                    oRow.Delete()
                Next
            End If
        Catch ex As Exception
            Dim myEx As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
End Class
