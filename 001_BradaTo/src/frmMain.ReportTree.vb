' Builds and maintains the main form's report tree: a Favorites branch and a Recent Reports branch
' filled from tblRecentReports, followed by one top-level branch per configured folder that lists
' its subfolders and .rpt files. Fill_Tree queries the current user's rows, counts them for the
' branch labels, then adds one node per report with child detail nodes. On a full refresh it calls
' TreeView_Directories, which merges the stored folder list with group folders from TS_Directories
' and walks each folder with FillDirectories. Node Names are the shared state: the prefixes FAV,
' REC, DIR, FCR, RCR and DCR and the fixed names OpenReport and AddDir are what LoadNode and
' RunReportTree test. Menu handlers mark or unmark favorites, change a schedule's next run time,
' recalculate all run times and open log windows.
Option Strict Off
Option Explicit On

Imports BradaTo_Common
Imports System.Data.SqlServerCe
Imports System.IO

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

#Region "Recent Report"
    ''' <summary>
    ''' With boolFullRefresh False, top-level nodes stay and only the children of FAV and REC are
    ''' cleared and rebuilt. The "(n)" counts in the branch labels are written only when a branch
    ''' node is created, so a partial refresh leaves the existing labels unchanged.
    ''' </summary>
    Private Sub Fill_Tree(Optional ByVal boolFullRefresh As Boolean = False)
        Try
            Dim adsListData As SqlCeDataAdapter
            Dim clsLanguage As clsLanguage
            Dim clsMisc As clsMiscFunctions
            Dim clsDB As clsDatabase
            Dim dt As DataTable
            Dim intCntFav As Integer
            Dim intCntRec As Integer
            Dim intRecentRows As Integer
            Dim strRepName, strLastRpt, strFAV, strREC, strSortField, strOrder As String

            intCntFav = 0
            intCntRec = 0
            intRecentRows = CInt(GetSetting(pstrAppTitle, "Options", Name & "_RecentRows", "100"))

            clsDB = New clsDatabase
            clsMisc = New clsMiscFunctions
            clsLanguage = New clsLanguage
            strSortField = ""
            ' Maps the stored index to a column: 0 gives ReportName, 1 gives FullPath, and 2 or
            ' any other value, for example 5, gives LastRun.
            Select Case CShort(GetSetting(pstrAppTitle, "Settings", Me.Name & "_Recent_SortFieldInd", "0"))
                Case 0
                    strSortField = "ReportName"
                Case 1
                    strSortField = "FullPath"
                Case 2
                    strSortField = "LastRun"
                Case Else
                    strSortField = "LastRun"
            End Select
            strOrder = ""
            ' 0 gives ASC and 1 gives DESC. Any other value leaves strOrder empty, so the ORDER BY
            ' uses the database's default ascending order.
            Select Case CShort(GetSetting(pstrAppTitle, "Settings", Me.Name & "_Recent_SortDirInd", "0"))
                Case 0
                    strOrder = "ASC"
                Case 1
                    strOrder = "DESC"
            End Select

            ' Only unhidden rows whose LastUser is the current user are read. Single quotes in the
            ' user name are doubled so that a name such as O'Neil stays inside the N'' literal.
            adsListData = New SqlCeDataAdapter("SELECT * FROM tblRecentReports " & _
                                                        "WHERE (Hide=0) " & _
                                                        "AND (LastUser=N'" & clsMisc.CurrentUser.Replace("'", "''") & "') " & _
                                                        "ORDER BY " & strSortField & " " & strOrder, _
                                                        clsDB.ReportSDF)

            dt = New DataTable
            adsListData.Fill(dt)

            ' The first pass only counts rows for the labels. A favorite that has also been run
            ' counts toward both Favorites and Recent Reports.
            For Each dr As DataRow In dt.Rows
                If CBool(dr("Favorite")) Then
                    intCntFav = intCntFav + 1
                End If
                If dr("TimesRun").ToString <> "" Then
                    If CInt(dr("TimesRun")) > 0 Then
                        intCntRec = intCntRec + 1
                    End If
                Else
                    ' A null TimesRun is treated as one run. The value is set in memory so the
                    ' second pass sees it, and every null row in the table is set to 1. The UPDATE
                    ' repeats for each null row, but later runs change nothing.
                    dr("TimesRun") = 1
                    intCntRec = intCntRec + 1
                    clsDB.ExecuteSQL_CE(clsDB.ReportSDF, "UPDATE tblRecentReports SET TimesRun=1 WHERE TimesRun IS NULL")
                End If
            Next
            trReportList.ImageList = imgReportList

            If boolFullRefresh Then
                trReportList.Nodes.Clear()
            End If

            ' Because searchAllChildren is False, Find looks only at top-level nodes.
            If trReportList.Nodes.Find("FAV", False).Length = 0 Then
                strFAV = clsLanguage.LoadLangString(Me, "TreeFavorites", "Favorites")
                trReportList.Nodes.Add("FAV", strFAV & " (" & intCntFav & ")", "Favorites", "Favorites")
                ' A missing Favorites node means the tree was empty, so the call becomes a full
                ' refresh and the directory branches are added further down.
                boolFullRefresh = True
            Else
                trReportList.Nodes("FAV").Nodes.Clear()
            End If

            If trReportList.Nodes.Find("REC", False).Length = 0 Then
                strREC = clsLanguage.LoadLangString(Me, "TreeRecentReports", "Recent Reports")
                trReportList.Nodes.Add("REC", strREC & " (" & intCntRec & ")", "Recent", "Recent")
            Else
                trReportList.Nodes("REC").Nodes.Clear()
            End If


            strLastRpt = ""
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    strRepName = dr("ReportName").ToString

                    Try
                        If CBool(dr("Favorite")) Then
                            ' Each favorite gets a Crystal node named "FCR" plus its full path. It
                            ' is found again by that Name to add the path, last run and times run
                            ' children, and a last user child when one is set. The surrounding Try
                            ' means a failing row is skipped and the loop continues with the next
                            ' row.
                            trReportList.Nodes.Find("FAV", True)(0).Nodes.Add("FCR" & dr("FullPath").ToString, dr("ReportName").ToString, "Crystal", "Crystal")
                            trReportList.Nodes.Find("FCR" & dr("FullPath").ToString, True)(0).Nodes.Add("FFP" & dr("FullPath").ToString, dr("FullPath").ToString, "Path", "Path")
                            trReportList.Nodes.Find("FCR" & dr("FullPath").ToString, True)(0).Nodes.Add("FLR" & dr("FullPath").ToString, clsLanguage.LoadLangString(Me, "TreeLastRun", "Last Run:") & " " & dr("LastRun").ToString, "LastRun", "LastRun")
                            trReportList.Nodes.Find("FCR" & dr("FullPath").ToString, True)(0).Nodes.Add("FTR" & dr("FullPath").ToString, clsLanguage.LoadLangString(Me, "TreeTimesRun", "Times Run:") & " " & dr("TimesRun").ToString, "TimesRun", "TimesRun")
                            If dr("LastUser").ToString <> "" Then
                                trReportList.Nodes.Find("FCR" & dr("FullPath").ToString, True)(0).Nodes.Add("FLU" & dr("FullPath").ToString, clsLanguage.LoadLangString(Me, "TreeLastUser", "Last User:") & " " & dr("LastUser").ToString, "LastUser", "LastUser")
                            End If
                        End If
                    Catch ex As Exception
                    End Try


                    'Fill recent reports
                    Try
                        ' Only reports run at least once appear here. A favorite added with
                        ' TimesRun 0 shows under Favorites only. A row whose FullPath equals the
                        ' previous row's is skipped, so duplicate paths that sort next to each
                        ' other are listed once. The And operator evaluates both sides.
                        If CInt(dr("TimesRun").ToString) > 0 And strLastRpt <> dr("FullPath").ToString Then
                            trReportList.Nodes.Find("REC", True)(0).Nodes.Add("RCR" & dr("FullPath").ToString, dr("ReportName").ToString, "Crystal", "Crystal")
                            trReportList.Nodes.Find("RCR" & dr("FullPath").ToString, True)(0).Nodes.Add("RFP" & dr("FullPath").ToString, dr("FullPath").ToString, "Path", "Path")
                            trReportList.Nodes.Find("RCR" & dr("FullPath").ToString, True)(0).Nodes.Add("RLR" & dr("FullPath").ToString, clsLanguage.LoadLangString(Me, "TreeLastRun", "Last Run:") & " " & dr("LastRun").ToString, "LastRun", "LastRun")
                            trReportList.Nodes.Find("RCR" & dr("FullPath").ToString, True)(0).Nodes.Add("RTR" & dr("FullPath").ToString, clsLanguage.LoadLangString(Me, "TreeTimesRun", "Times Run:") & " " & dr("TimesRun").ToString, "TimesRun", "TimesRun")
                            If dr("LastUser").ToString <> "" Then
                                trReportList.Nodes.Find("RCR" & dr("FullPath").ToString, True)(0).Nodes.Add("RLU" & dr("FullPath").ToString, clsLanguage.LoadLangString(Me, "TreeLastUser", "Last User:") & " " & dr("LastUser").ToString, "LastUser", "LastUser")
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' This is updated for every row, including rows that were skipped, so the
                    ' comparison is always against the row just before.
                    strLastRpt = dr("FullPath").ToString
                Next dr
            ElseIf trReportList.Nodes.Find("OpenReport", False).Length = 0 Then
                ' The Name "OpenReport" is matched in RunReportTree to show the open-file dialog
                ' instead of running a report. A partial refresh keeps the one already there.
                trReportList.Nodes.Add("OpenReport", clsLanguage.LoadLangString(Me, "OpenReportFile", "Open Report File"), "Crystal", "Crystal")
            End If


            ' Directory branches are rebuilt only on a full refresh. A partial refresh leaves them
            ' as they are.
            If boolFullRefresh Then
                TreeView_Directories()
            End If
            'Load Node
            For Each NodeTree As TreeNode In trReportList.Nodes
                ' Restores the stored expanded state of each top-level branch.
                LoadNode(NodeTree)
            Next
            tsbRunSelectedReport.Enabled = False
        Catch ex As Exception
            Dim clsError As clsException
            clsError = New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Acts only on nodes whose Name starts with FAV, REC or DIR, so OpenReport and AddDir are
    ''' ignored. It expands the node when the TreeView setting stored under the node's Name is
    ''' "True". A DIR Name contains the full folder path, so each folder keeps its own setting. Each
    ''' direct child is then passed to SaveNode.
    ''' </summary>
    Private Sub LoadNode(ByRef nodTreeNode As TreeNode)
        If nodTreeNode.Name.StartsWith("FAV") Or nodTreeNode.Name.StartsWith("REC") Or nodTreeNode.Name.StartsWith("DIR") Then
            If CBool(GetSetting(pstrAppTitle, "TreeView", nodTreeNode.Name, "False")) Then
                nodTreeNode.Expand()
            End If
            For Each nodChildNode As TreeNode In nodTreeNode.Nodes
                SaveNode(nodChildNode)
            Next
        End If
    End Sub
#End Region

#Region "Directories"
    ''' <summary>
    ''' When the merged folder list is empty, a single AddDir node is added instead. RunReportTree
    ''' uses that node to open the folder settings dialog.
    ''' </summary>
    Public Sub TreeView_Directories()
        Dim strDirList As String
        Dim strSubs() As String
        Dim strSubDir As String
        Dim clsMisc As clsMiscFunctions
        Dim clsLanguage As clsLanguage

        Try

            strDirList = GetSetting(pstrAppTitle, "Settings", Name & "_TreeViewFolders", "")
            clsMisc = New clsMiscFunctions
            clsLanguage = New clsLanguage
            strDirList = TS_Directories(strDirList)
            If strDirList = "" Then
                trReportList.Nodes.Add("AddDir", clsLanguage.LoadLangString(Me, "AddTreeDir", "Add directory with report files"), "DirClosed", "DirClosed")
                Exit Sub
            End If


            'Stuff string with directories back into Array.
            strSubs = (strDirList.Split(","c))
            For Each strSubDir In strSubs
                ' The result is trimmed and given a trailing backslash, so "C:\Reports" and
                ' "C:\Reports\" both become the node Name "DIRC:\Reports\".
                strDirList = clsMisc.Rep_Path_Var(strSubDir, "", "<PATH>").Trim
                If Not strDirList.EndsWith("\") Then
                    strDirList = strDirList & "\"
                End If
                ' Folders that do not exist are skipped without any message.
                If My.Computer.FileSystem.DirectoryExists(strDirList) Then
                    Try
                        ' A _FolderNameOnly value of "0" shows the whole path. Any other value
                        ' shows the result of GetFileName for the path without its trailing
                        ' backslash, for example "C:\Reports\Sales".
                        If GetSetting(pstrAppTitle, "Settings", Name & "_FolderNameOnly", "0") = "0" Then
                            trReportList.Nodes.Add("DIR" & strDirList, strDirList, "DirClosed", "DirOpen")
                        Else
                            trReportList.Nodes.Add("DIR" & strDirList, clsMisc.GetFileName(strDirList.Substring(0, strDirList.Length - 1), False), "DirClosed", "DirOpen")
                        End If
                    Catch ex As Exception
                    End Try

                    ' The indexer returns the first top-level node with this Name. If adding the
                    ' node failed, the Catch above has already let execution continue to this
                    ' line.
                    FillDirectories(strDirList, trReportList.Nodes("DIR" & strDirList))
                End If
            Next
        Catch ex As Exception
            Dim clsError As clsException
            clsError = New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' When pboolTS is set, appends the Path of each active group folder for the current user's
    ''' group, ordered by SortOrder and then Path. A Deactivate of 0 or null counts as active. For
    ''' example, strFolder "C:\A" with rows "C:\A" and "D:\B" returns "C:\A,D:\B". If the query
    ''' fails, strFolder is returned unchanged.
    ''' </summary>
    Private Function TS_Directories(ByVal strFolder As String) As String
        Try
            If pboolTS Then
                Dim adsSched As SqlCeDataAdapter
                Dim clsMisc As clsMiscFunctions
                Dim clsDB As clsDatabase
                Dim dt As DataTable
                Dim strSQL As String

                TS_Directories = ""
                clsMisc = New clsMiscFunctions
                clsDB = New clsDatabase
                strSQL = "SELECT tblUsers.UserName," & _
                            "tblGroupDir.* " & _
                            "FROM tblUsers INNER JOIN " & _
                            "tblGroupDir ON tblUsers.GroupID=tblGroupDir.GroupID " & _
                            "WHERE tblUsers.UserName=N'" & clsMisc.CurrentUser.Replace("'", "''") & _
                            "' AND (tblGroupDir.Deactivate=0 OR tblGroupDir.Deactivate IS NULL)" & _
                            "ORDER BY tblGroupDir.SortOrder,tblGroupDir.Path"

                adsSched = New SqlCeDataAdapter(strSQL, clsDB.ReportSDF)
                dt = New DataTable
                adsSched.Fill(dt)
                For Each dr As DataRow In dt.Rows
                    ' The test is a substring match on the whole list, so a row "C:\A" is also
                    ' skipped when strFolder contains "C:\AB".
                    If Not strFolder.Contains(dr("Path").ToString) Then
                        If TS_Directories <> "" Then
                            TS_Directories = TS_Directories & ","
                        End If
                        TS_Directories = TS_Directories & dr("Path").ToString
                    End If
                Next dr
                ' With an empty strFolder the result is only the group list. For example, rows "X"
                ' and "Y" give "X,Y" with no leading comma.
                If strFolder <> "" Then
                    If TS_Directories <> "" Then
                        TS_Directories = "," & TS_Directories
                    End If
                    TS_Directories = strFolder & TS_Directories
                End If
            Else
                TS_Directories = strFolder
            End If
        Catch ex As Exception
            TS_Directories = strFolder
        End Try
    End Function
    ''' <summary>
    ''' Recursive: each subfolder node is filled completely before it is added to its parent.
    ''' Subfolders are listed before report files. An error, such as a folder that cannot be read,
    ''' ends the listing of that folder only, because each recursive call has its own Try.
    ''' </summary>
    Private Sub FillDirectories(ByVal strDir As String, ByVal tnNode As TreeNode)
        Dim infFolder As IO.DirectoryInfo
        Dim drSub As IO.DirectoryInfo
        Dim nodAdd As TreeNode
        Dim firCrystal As IO.FileInfo
        Dim nodCrystal As TreeNode


        Try
            ' DirectoryInfo.FullName from the recursive call has no trailing backslash. Adding one
            ' keeps the child Names correct, for example "DCRC:\Reports\Sales.rpt" rather than
            ' "DCRC:\ReportsSales.rpt".
            If Not strDir.EndsWith("\") Then
                strDir = strDir & "\"
            End If

            infFolder = New IO.DirectoryInfo(strDir)

            For Each drSub In infFolder.GetDirectories
                nodAdd = New TreeNode(drSub.Name)
                nodAdd.ImageKey = "DirClosed"
                nodAdd.SelectedImageKey = "DirOpen"
                ' Subfolder Names have no trailing backslash, for example "DIRC:\Reports\Sales",
                ' unlike top-level DIR Names.
                nodAdd.Name = "DIR" & strDir & drSub.Name
                FillDirectories(drSub.FullName, nodAdd)
                tnNode.Nodes.Add(nodAdd)
            Next

            ' The extension is compared without regard to case, as Windows matches "*.RPT"; Mono
            ' matches a pattern by case.
            For Each firCrystal In infFolder.GetFiles().Where(Function(fi) fi.Extension.ToUpper = ".RPT")
                nodCrystal = New TreeNode(firCrystal.Name)
                nodCrystal.ImageKey = "Crystal"
                nodCrystal.SelectedImageKey = "Crystal"
                nodCrystal.Name = "DCR" & strDir & firCrystal.Name
                tnNode.Nodes.Add(nodCrystal)
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Main Nav Menu"
    ''' <summary>
    ''' Opens the next run dialog, starting from the date in the text box. CDate throws when that
    ''' text is not a date, and the empty Catch then ends the handler without changing anything.
    ''' </summary>
    Public Sub mnuSched_ChangeNextRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_ChangeNextRun.Click
        Try
            Dim frmNextRunTime As frmNextRunTime
            Dim clsDate As clsDate
            Dim clsDB As clsDatabase

            frmNextRunTime = New frmNextRunTime
            With frmNextRunTime
                .pdtDate = CDate(txtSched_NextRun.Text)
                .ShowDialog()
                ' pboolCancel False means the user confirmed a new date.
                If .pboolCancel = False Then
                    ' The text box is updated only after the database write succeeds.
                    clsDB = New clsDatabase
                    clsDate = New clsDate
                    ' Writes the new NextRun only for the schedule identified by pintSchedID. The
                    ' date is formatted by DateToSqlCeString before it goes into the SQL text.
                    If clsDB.ExecuteSQL_CE(clsDB.ReportSDF, "UPDATE tblSchedule " & _
                                                 "SET NextRun='" & _
                                                 clsDate.DateToSqlCeString(.pdtDate) & _
                                                 "' WHERE ID=" & pintSchedID.ToString) Then
                        txtSched_NextRun.Text = .pdtDate.ToString
                    End If
                End If
            End With


        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation first. The Boolean returned by Calc_All_Run_Times chooses the message,
    ''' and an exception shows the same error message as a False result.
    ''' </summary>
    Private Sub mnuSched_UpdateNextRunTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSched_UpdateNextRunTimes.Click
        Dim clsLanguage As New clsLanguage
        Try
            If MessageBox.Show(clsLanguage.MsgStringFrm(Me, "UpdateAllNextRunPmt", "This will recalculate the next run time for all schedules based on the schedule settings. <br><br>Do you want to continue?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Dim clsSchedule As New clsReportScheduler
                If clsSchedule.Calc_All_Run_Times() Then
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "UpdateAllNextRunDone", "Update complete."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(clsLanguage.MsgStringFrm(Me, "UpdateAllNextRunError", "There was a problem with the update."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(clsLanguage.MsgStringFrm(Me, "UpdateAllNextRunError", "There was a problem with the update."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub mnuSched_ServiceLog_ViewLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_ServiceLog_ViewLog.Click
        Dim clsMisc As New clsMiscFunctions
        Dim clsINI As New clsINI

        ' The log path comes from the Service/LogFile INI entry. It is passed through Rep_Path_Var
        ' with pstrDataPath and "<DATA>", then appended to the Notepad command line.
        Shell("notepad.exe " & clsMisc.Rep_Path_Var(clsINI.ReadINI(pstrSettings, "Service", "LogFile", ""), pstrDataPath, "<DATA>"), AppWinStyle.NormalFocus)
    End Sub
    Public Sub mnuSched_ViewLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSched_ViewLog.Click
        Dim clsMisc As clsMiscFunctions

        ' This uses the form's default instance, so the pstrReportFile value set here is the one
        ' the dialog sees.
        With My.Forms.frmReportLog
            clsMisc = New clsMiscFunctions
            ' The value is the trimmed schedule name followed, in parentheses, by the trimmed
            ' result of GetFileName for the schedule's report file.
            .pstrReportFile = Trim(txtSched_SchedName.Text) & " (" & clsMisc.GetFileName(txtSched_ReportFile.Text, False).Trim & ")"
            .ShowDialog()
        End With
    End Sub
    Public Sub mnuTools_EmailList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTools_EmailList.Click
        My.Forms.frmEmailList.Show()
    End Sub
    Public Sub mnuTools_ReportLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTools_ReportLog.Click
        My.Forms.frmReportLog.Show()
    End Sub
#End Region

#Region "Reset Timer"
    ''' <summary>
    ''' The INI file is read again on every tick, so changing CloseAll to "1" while the program runs
    ''' closes all forms on the next tick.
    ''' </summary>
    Private Sub tmrReset_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrReset.Tick
        Dim clsINI As New clsINI

        If clsINI.ReadINI(pstrSettings, "Options", "CloseAll", "0") = "1" Then
            strExitMode = "Exit"
            UnloadAllForms()
        End If
    End Sub
#End Region

#Region "TreeView"
    Private Sub trReportList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles trReportList.DoubleClick
        RunReportTree()
    End Sub
    ''' <summary>
    ''' The report name is read from clsReportTree before the switch on the selected node's Name.
    ''' OpenReport shows the file dialog, and AddDir opens the folder settings in tree mode. Any
    ''' other node runs the report only when a name was found. A null SelectedNode throws, and the
    ''' exception is ignored.
    ''' </summary>
    Private Sub RunReportTree()
        Try
            Dim clsTree As clsReportTree
            Dim strReportFile As String
            Dim clsMisc As clsMiscFunctions

            clsTree = New clsReportTree
            strReportFile = clsTree.ReportName
            Select Case trReportList.SelectedNode.Name
                Case "OpenReport"
                    OpenReportFile()
                Case "AddDir"
                    My.Forms.frmFileListSettings.pboolTreeView = True
                    My.Forms.frmFileListSettings.ShowDialog()
                    Exit Sub
                Case Else
                    If strReportFile <> "" Then
                        trReportList.SelectedNode.Collapse()
                        ' The node is collapsed before SaveTreeSettings, so the saved state is the
                        ' collapsed one.
                        SaveTreeSettings()
                        clsMisc = New clsMiscFunctions
                        Set_Report_Options(clsMisc.Rep_Path_Var(strReportFile, "", "<PATH>"))
                    End If
            End Select
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' A path already in the table has every matching row marked as a favorite. Otherwise a new row
    ''' is added with TimesRun 0, so Fill_Tree lists it under Favorites only and not under Recent
    ''' Reports.
    ''' </summary>
    Public Sub mnuRecGrid_AddFavorite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_AddFavorite.Click
        Try
            Dim clsDB As clsDatabase
            Dim clsMisc As clsMiscFunctions
            Dim clsTree As clsReportTree
            Dim strReportFile As String
            Dim adsAdd As SqlCeDataAdapter
            Dim dr As DataRow
            Dim dt As DataTable
            Dim cmb As SqlCeCommandBuilder

            clsDB = New clsDatabase
            clsMisc = New clsMiscFunctions
            clsTree = New clsReportTree
            strReportFile = clsTree.ReportName
            If strReportFile <> "" Then
                adsAdd = New SqlCeDataAdapter("SELECT * FROM tblRecentReports WHERE FullPath=N'" & strReportFile.Replace("'", "''") & "'", clsDB.ReportSDF)
                dt = New DataTable
                adsAdd.Fill(dt)
                ' The command builder derives the INSERT and UPDATE commands from the adapter's
                ' SELECT, so it has to exist before Update is called.
                cmb = New SqlCeCommandBuilder(adsAdd)

                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        dr("Favorite") = True
                    Next dr
                Else
                    dr = dt.NewRow
                    dr("ReportName") = clsMisc.GetFileName(strReportFile, True)
                    dr("FullPath") = strReportFile
                    dr("TimesRun") = 0
                    dr("Favorite") = True
                    dr("LastUser") = clsMisc.CurrentUser
                    dt.Rows.Add(dr)
                End If
                adsAdd.Update(dt)


                Fill_Recent(False)
            End If
        Catch ex As Exception
            Dim clsError As clsException
            clsError = New clsException(ex, True, True, ToString)
        End Try
    End Sub
    ''' <summary>
    ''' For example, a row with TimesRun 3 keeps its history and loses only its favorite mark. A row
    ''' with TimesRun 0, as created by adding a favorite, is deleted.
    ''' </summary>
    Public Sub mnuRecGrid_RemFavorite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRecGrid_RemFavorite.Click
        'Remove favorite status from the report.
        Try
            Dim clsTree As clsReportTree
            Dim strReportFile As String
            Dim clsDB As clsDatabase
            Dim adsRemF As SqlCeDataAdapter
            Dim dt As DataTable
            Dim cmd As SqlCeCommandBuilder


            clsTree = New clsReportTree
            strReportFile = clsTree.ReportName


            clsDB = New clsDatabase
            If strReportFile <> "" Then
                adsRemF = New SqlCeDataAdapter("SELECT * FROM tblRecentReports WHERE FullPath=N'" & strReportFile.Replace("'", "''") & "'", clsDB.ReportSDF)
                dt = New DataTable
                adsRemF.Fill(dt)
                cmd = New SqlCeCommandBuilder(adsRemF)

                If dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        If CInt(dr("TimesRun")) > 0 Then
                            dr("Favorite") = False
                        Else
                            dr.Delete()
                        End If
                    Next
                    ' A single Update sends both the changed rows and the deleted rows through the
                    ' commands built from the SELECT.
                    adsRemF.Update(dt)
                    RefreshRecent(False)
                End If
            End If
        Catch ex As Exception
            Dim clsError As clsException
            clsError = New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub trReportList_AfterExpand(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles trReportList.AfterExpand
        Dim nodNode As TreeNode = eventArgs.Node
    End Sub
#End Region
End Class
