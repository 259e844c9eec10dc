Imports System.Data.SqlServerCe

Public Class frmUsers
    Private adUsers As SqlCeDataAdapter
    Private dtUsers As DataTable

    Private adGroups As SqlCeDataAdapter
    Private dtGroups As DataTable

    Private adDirs As SqlCeDataAdapter
    Private dtDirs As DataTable

    Private Sub frmUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Set Language
            Dim objLang As New BradaTo_Common.clsLanguage
            Dim colLang As Collection
            colLang = objLang.Load_Language(Me, "")

            'Set Icon
            Me.Icon = My.Resources.BradaTo3_0

            'Get Database info
            Dim objDB As New BradaTo_Common.clsDatabase
            Dim cn As SqlCeConnection
            cn = objDB.ReportSDF

            'USERS
            'Get description records
            adUsers = New SqlCeDataAdapter("SELECT UserName,GroupID,LastLogin,ID FROM tblUsers ORDER BY ID", cn)
            dtUsers = New DataTable
            adUsers.Fill(dtUsers)

            'Command Builder
            Dim cb As New SqlCeCommandBuilder(adUsers)

            'Bind to grid
            Me.grdUsers.DataSource = dtUsers


            'GROUPS
            'Get description records
            adGroups = New SqlCeDataAdapter("SELECT * FROM tblGroups ORDER BY ID", cn)
            dtGroups = New DataTable
            adGroups.Fill(dtGroups)

            'Command Builder
            Dim cb2 As New SqlCeCommandBuilder(adGroups)

            'Bind to grid
            Me.grdGroups.DataSource = dtGroups

            'GROUP DIRECTORIES
            'Get description records
            adDirs = New SqlCeDataAdapter("SELECT * FROM tblGroupDir ORDER BY GroupID,SortOrder", cn)
            dtDirs = New DataTable
            adDirs.Fill(dtDirs)

            'Command Builder
            Dim cb3 As New SqlCeCommandBuilder(adDirs)

            'Bind to grid
            Me.grdGroupDir.DataSource = dtDirs

            'Close connection
            cn.Close()

            'Set Form Settings
            Call Get_Form_Settings(Me)

        Catch ex As Exception
            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Sub frmUsers_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Update database
        Try
            'Users
            adUsers.Update(dtUsers)
            'Groups
            adGroups.Update(dtGroups)
            'Group Directories
            adDirs.Update(dtDirs)
        Catch ex As Exception
            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try

        'Save Form Settings
        Call Save_Form_Settings(Me)

    End Sub

    Private Sub grdUsers_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdUsers.CellEndEdit
        'Capitalize User Name
        If grdUsers.Columns(e.ColumnIndex).Name = "clmUserName" Then
            grdUsers.Rows(e.RowIndex).Cells("clmUserName").Value = grdUsers.Rows(e.RowIndex).Cells("clmUserName").Value.ToString.ToUpper
        End If
    End Sub

    Private Sub grdGroupDir_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGroupDir.CellEndEdit
        Try
            'If there is no entry for group number, put default, 2
            If grdGroupDir.Rows(e.RowIndex).Cells("clmDir_GroupID").Value.ToString = "" Then
                grdGroupDir.Rows(e.RowIndex).Cells("clmDir_GroupID").Value = "2"
            End If

            'If there is no entry for SortOrder, put in default number
            ' Sort Order determines order the tree directories will be displayed in on the frmPick form
            If grdGroupDir.Rows(e.RowIndex).Cells("clmDir_SortOrder").Value.ToString = "" Then
                grdGroupDir.Rows(e.RowIndex).Cells("clmDir_SortOrder").Value = NextSortOrder(grdGroupDir.Rows(e.RowIndex).Cells("clmDir_GroupID").Value)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Non-numeric sort text, or an empty cell on a new row, lands in the Catch and gives "1".
    ''' </summary>
    Private Function NextSortOrder(ByVal intGroupNum As Integer) As String
        Try
            Dim intMax As Integer = 1

            'Loop through existing sort order bumbers and find largest number 
            For i As Integer = 0 To grdGroupDir.RowCount - 2
                With grdGroupDir.Rows(i)
                    If .Cells("clmDir_GroupID").Value.ToString = intGroupNum.ToString Then
                        If Not .Cells("clmDir_SortOrder").Value.ToString = "" Then
                            If CInt(.Cells("clmDir_SortOrder").Value) >= intMax Then
                                intMax = CInt(.Cells("clmDir_SortOrder").Value) + 1
                            End If
                        End If
                    End If
                End With
            Next

            Return intMax.ToString

        Catch ex As Exception
            Return "1"
        End Try
    End Function


End Class
