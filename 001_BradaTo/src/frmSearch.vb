''' <summary>
''' Lists the .rpt reports that match a search text and opens the chosen one through frmMain. When
''' the form loads, it clears the grid, then adds recently viewed reports and files from the
''' configured root folders, and finally sorts the rows by name. AddToList is the single entry point
''' for both sources. It keeps one row per full path and requires the file name to contain the text,
''' compared without regard to case. The caller must set pstrSearchText before the form loads,
''' because a Nothing value makes the Replace throw, and the catch then leaves the grid empty.
''' </summary>
Public Class frmSearch
  ' Specify the name of what is being searched for
  Public pstrSearchText As String

  Private Sub frmSearch_Load(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                         Handles MyBase.Load
    ' Lets go!
    Try
      Dim objLanguage As BradaTo_Common.clsLanguage
      Dim Language As Collection

      Me.Visible = True

      ' Load language
      objLanguage = New BradaTo_Common.clsLanguage()
      Language = objLanguage.Load_Language(Me, "")
      objLanguage.LoadContextMenu(mnuPop, Language)

      ' Remove any wildcards, we add those for ourselves
      pstrSearchText = pstrSearchText.Replace("*", "")

      grdSearch.Rows.Clear()
      LoadFavs()

      LoadFiles()

      ' The grid is sorted only after both sources have added rows, so recent reports and found
      ' files end up mixed in name order.
      If grdSearch.Rows.Count > 0 Then
        grdSearch.Sort(grdSearch.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
      End If
    Catch ex As Exception
    End Try
  End Sub

#Region "Build the search list"
  Private Sub LoadFavs()
    Try

      ' Lets add the recently viewed reports
      Dim objDB As New BradaTo_Common.clsDatabase
      Dim daRecent As New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblRecentReports WHERE ReportName LIKE @SearchText", objDB.ReportSDF)
      ' The parameter is wrapped in % signs, so "sales" matches any report name that contains it.
      daRecent.SelectCommand.Parameters.AddWithValue("@SearchText", "%" & pstrSearchText & "%")
      Dim dtRecent As New DataTable
      daRecent.Fill(dtRecent)

      For Each drRecent As DataRow In dtRecent.Rows
        AddToList(drRecent.Item("FullPath").ToString)
      Next
    Catch ex As Exception
    End Try
  End Sub

  Private Sub LoadFiles()
    Try
      Dim objMisc As New BradaTo_Common.clsMiscFunctions

      ' The setting holds comma-separated folder paths, and an empty setting skips the folder
      ' scan.
      Dim strRootDirs As String = GetSetting(pstrAppTitle, "Settings", "frmMain_TreeViewFolders", "")
      If strRootDirs = "" Then Return

      Dim arrRootPaths() As String = strRootDirs.Split(","c)
      For Each strRootPath As String In arrRootPaths
        Dim strPath As String

        strPath = objMisc.Rep_Path_Var(strRootPath, "", "<PATH>").Trim
        ' A trailing backslash is added, so "C:\Reports" becomes "C:\Reports\".
        If strPath.EndsWith("\") = False Then strPath &= "\"

        If My.Computer.FileSystem.DirectoryExists(strPath) Then
          Dim arrFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
          ' The folder and all its subfolders are searched with the pattern "*sales*". Only names
          ' ending in .RPT are kept, in any case, so "Q1 Sales.rpt" is added but "Sales.txt" is
          ' not.
          arrFiles = My.Computer.FileSystem.GetFiles(strPath, _
                                                     FileIO.SearchOption.SearchAllSubDirectories, _
                                                     "*" & pstrSearchText & "*")
          For Each strFile As String In arrFiles
            If strFile.ToUpper.EndsWith(".RPT") Then
              AddToList(strFile)
            End If
          Next strFile
        End If
      Next strRootPath

    Catch ex As Exception
    End Try
  End Sub

  Private Sub AddToList(ByVal strFilePath As String)
    Try
      Dim pblnAdd As Boolean = True

      For Each drSearch As DataGridViewRow In grdSearch.Rows
        ' Column 1 holds the full path. This check drops a file that appears in both the recent
        ' list and the folder scan.
        If drSearch.Cells(1).Value.ToString = strFilePath Then pblnAdd = False
      Next

      If pblnAdd Then
        Dim objMisc As New BradaTo_Common.clsMiscFunctions
        Dim strName As String = objMisc.GetFileName(strFilePath, True)

        ' A recent report whose file name lacks the text is skipped, even though its stored report
        ' name matched the query.
        If strName.ToUpper.Contains(pstrSearchText.ToUpper) Then
          grdSearch.Rows.Add(strName, strFilePath)
        End If
      End If
    Catch ex As Exception
    End Try
  End Sub
#End Region

#Region "Open Report"
  Private Sub grdSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearch.DoubleClick
    RunNow()
  End Sub

  Private Sub mnuPop_Run_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPop_Run.Click
    RunNow()
  End Sub

  Private Sub RunNow()
    Try
      Me.Visible = False

      Me.Close()

      ' The full path comes from the first selected row. If no row is selected, the exception is
      ' swallowed and nothing opens.
      frmMain.Set_Report_Options(grdSearch.SelectedRows(0).Cells(1).Value.ToString)
    Catch ex As Exception
    End Try
  End Sub

  ' The row chosen when Enter went down; Mono's grid moves to the next row even when the key is handled.
  Private intEnterRow As Integer = -1

  Private Sub grdSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdSearch.KeyDown
    ' Keep the grid from moving to the next row, so Enter opens the row that was chosen.
    If e.KeyCode = Windows.Forms.Keys.Enter Then
      e.Handled = True
      If grdSearch.CurrentRow IsNot Nothing Then intEnterRow = grdSearch.CurrentRow.Index
    End If
  End Sub

  Private Sub grdSearch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdSearch.KeyUp
    Select Case e.KeyCode
      Case Windows.Forms.Keys.Up, _
           Windows.Forms.Keys.Down, _
           Windows.Forms.Keys.Left, _
           Windows.Forms.Keys.Right
        ' Do nothing
      Case Windows.Forms.Keys.Enter
        If grdSearch.Rows.Count = 0 Then
          Me.Close()
        Else
          ' The row recorded on key-down is selected again, so RunNow opens it.
          If intEnterRow >= 0 Then grdSearch.CurrentCell = grdSearch.Rows(intEnterRow).Cells(0)
          RunNow()
        End If
      ' Any key other than an arrow or Enter closes the form.
      Case Else
        Me.Close()
    End Select
  End Sub
#End Region
End Class
