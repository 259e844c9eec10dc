Imports System.Data
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.SqlServerCe
Imports CrystalDecisions.CrystalReports.Engine
Imports BradaTo_Common
Imports BradaTo_Common.modGlobal
Imports BradaTo.modGlobalSettings
Imports BradaTo.modRegistry
Imports CrystalDecisions.Shared
Imports System.Diagnostics
Imports System.ComponentModel

Partial Friend Class frmMain
  Inherits System.Windows.Forms.Form
  Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    ' Any exception in a step skips every later step of the load and is passed to clsException.
    Try

      RenameUpdateFiles()
  
      Dim SDF As New clsDatabase

      Dim clsLang As New clsLanguage
      Dim clsIni As New clsINI
  
      ' Restarting sets CloseAll back to 0, as Settings.ini says, before tmrReset first reads it.
      clsIni.WriteINI(pstrSettings, "Options", "CloseAll", "0")

      Dim intCount As Integer

      UpdateRecentReports()

      Report_File_List()

      ' Must run before Fill_Sched_List, because it sets pboolShowAllUsers, which decides whether
      ' all users' schedules or only the current user's are listed.
      SetProgramRestrictions()

      CopyEmailSettings()

      intLastTab = 1

      'Get the last tab position, default to top
      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_TabPos", "0") = "0" Then
        mnuView_TabPos_Top.Checked = True
        tabMain.Alignment = TabAlignment.Top
      Else
        mnuView_TabPos_Bottom.Checked = True
        tabMain.Alignment = TabAlignment.Bottom
      End If

      'Show or hide the status bar
      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_StatBar", "1") = "1" Then
        mnuView_StatusBar.Checked = True
        stsStatusStrip.Visible = True
      Else
        mnuView_StatusBar.Checked = False
        stsStatusStrip.Visible = False
      End If

      tsReportScheduler.Visible = False

      'Load Search Text Setting
      pstrSearchText = clsLang.LoadLangString(Me, "SearchText", "Search for report")

      'Reset Search Items
      ResetSearchText()

      'Load Last State of Form from Registry
      Get_Form_Settings(Me)

      'Get Last the Last timer interval value from Registry
      tmrSchedule.Interval = GetSetting(pstrAppTitle, "Settings", Me.Name & "_SchedTimerInterval", "60000")

      txtPrintCopies.Text = GetSetting(pstrAppTitle, "Settings", Me.Name & "_PrintCopies", "1")

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_SelectPrinter", "1") = "1" Then chkSelectPrinter.CheckState = CheckState.Checked

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_PromptExportOptions", "1") = "1" Then chkPromptExportOptions.CheckState = CheckState.Checked

      tsbSched_Edit.Enabled = False
      tsbSched_Copy.Enabled = False
      tsbSched_Delete.Enabled = False
      tsbSched_RunNow.Enabled = False

      mnuView_QL.Visible = False

      mnuFile_ImportOutlook.Visible = False

      'Hide Translate Menu Item if English is selected
      If clsLang.Language = "0" Then
        mnuHelp_OnlineHelpTrans.Visible = False
      Else
        Dim clsUserRights As New clsUserRights
        If clsUserRights.ShowHelpOnline = True And pboolUseInet = True Then mnuHelp_OnlineHelpTrans.Visible = True
      End If

      Dim clsRegInfo As New clsRegInfo

      ' The first start, and a start whose trial or registration no longer holds, go through the
      ' first-run dialog; a cancel there, or a check that still fails, closes the program (the
      ' tray start closes the form once it is shown; the exit mode keeps it out of the tray).
      If clsRegInfo.RegStatus = "" OrElse Not clsRegInfo.CheckRegistration Then
        frmFirstRun.ShowDialog()
        If frmFirstRun.pboolCancel Or Not New clsRegInfo().CheckRegistration Then
          pboolRegistrationCancelled = True
          strExitMode = "Exit"
        End If
      End If

      'File.Register Visible
      mnuFile_Register_Auto.Visible = False
      mnuFile_Register_Code.Visible = False
      mnuFile_Register_Unregister.Visible = False

      'If the version is in trial
      If clsRegInfo.RegStatus = "Trial" Then
        'Enable Register items
        If pboolUseInet = True Then mnuFile_Register_Auto.Visible = True
        mnuFile_Register_Code.Visible = True
      Else
        'The version is not in trial, enable unregister
        If pboolUseInet = True Then mnuFile_Register_Unregister.Visible = True
      End If

      'Order of operation, if no internet connection , Then DON'T ASK because likely the computer is not connected

      If pboolUseInet = False Then
        mnuFile_Register_Status.Visible = False

        mnuFile_Register.Visible = False
        mnuFile3.Visible = False
      End If

      'Scheduler enabled
      mnuSched_Enabled.Checked = GetSetting(pstrAppTitle, "Settings", "frmMain_SchedEnabled", "1")

      'Log Level
      If Not clsIni.ReadINI(pstrSettings, "Service", "LogFile", "") = "" Then
        Select Case clsIni.ReadINI(pstrSettings, "Service", "LogLevel", "0")
          Case "0"
            mnuSched_ServiceLog_Level0.Checked = True
          Case "1"
            mnuSched_ServiceLog_Level1.Checked = True
          Case "2"
            mnuSched_ServiceLog_Level2.Checked = True
          Case "3"
            mnuSched_ServiceLog_Level3.Checked = True
        End Select
      Else
        'nothing found, so invoke the default of error logs
        mnuSched_ServiceLog_Level0.Checked = True
      End If

      'GetSetting the variables for the explorer and report viewer
      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_RunMode", "Preview") = "Preview" Then
        optPreview.Checked = True
      ElseIf GetSetting(pstrAppTitle, "Settings", Me.Name & "_RunMode", "Preview") = "Export" Then
        optExport.Checked = True
      Else
        optQuickPrint.Checked = True
      End If

      'Get all the export formats from the langfile
      Dim Coll As Collection = clsIni.ReadINISection(clsLang.LangFile(""), "ExportFormat")

      'Load all the formats into dropdown box
      For intCount = 1 To Coll.Count
        cboExportFormat.Items.Add(Coll(intCount))
      Next intCount

      'Reload the last export format used
      cboExportFormat.SelectedIndex = GetSetting(pstrAppTitle, "Settings", Me.Name & "_ExportFormat_LastIndex", "0")

      'GetSetting the variables for the explorer and report viewer
      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_ExportToTemp", "0") = "1" Then chkExportToTemp.Checked = True

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_EncryptFile", "0") = "1" Then chkEncryptFile.Checked = True

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_ExpPrintCopy", "0") = "1" Then chkPrint.Checked = True

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_EmailCopy", "0") = "1" Then chkEmail.Checked = True

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_DefaultEmailProg", "1") = "1" Then chkDefaultEmailProgram.Checked = True

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_AlwaysPromptLogon", "0") = "1" Then chkAlwaysPromptLogon.Checked = True

      If GetSetting(pstrAppTitle, "Options", Me.Name & "_DiscardSavedData", "1") = "1" Then chkDiscardData.Checked = True

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_SaveParameters", "1") = "1" Then chkSaveParameters.Checked = True

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_UseLastParameters", "0") = "1" Then chkUseLastParameters.Checked = True

      If GetSetting(pstrAppTitle, "Settings", Me.Name & "_PromptParameters", "0") = "1" Then chkPromptParameters.Checked = True

      'Toggle the email checkboxes
      ToggleEmail()

      'All of the frames are now set as hidden
      Show_Frames()

      'Toggle the parameter checkboxes
      Toggle_ParamCheckBoxes()

      ' The setting read is in "Options", not "Settings". A value of 1, the default, shows the
      ' tree and hides the grid.
      If GetSetting(pstrAppTitle, "Options", "frmMain_TreeView", "1") = 1 Then
        grdRecent.Visible = False

        trReportList.Visible = True
      Else
        grdRecent.Visible = True

        trReportList.Visible = False
      End If

      'Fill the schedule combo boxes
      Fill_Sched_Combos()

      'Fill every schedule into the lstSchedSchedules listbox
      Fill_Sched_List("")

      'After all tables are filled, show the schedule
      If lstSchedReports.Items.Count = 0 Then Me.ViewSchedule()

      Toggle_Sched_Items(True)

      Sched_Frames()

      'Fill the parameter list
      Dim PvarObject As New clsPopulateObject
      ' Only variables not deactivated are listed, in name order.
      With PvarObject
        .ListBox = lstParamValues
        .FieldName = "VarName"
        .SQL_Statement = "SELECT VarName FROM tblVariables WHERE Deactivate=0 ORDER BY VarName"
        .ConnectionCE = SDF.ReportSDF
        .Populate()
      End With

      lblStatusBar.Text = clsLang.LoadLangString(Me, "WelcomeMsg", "Welcome")

      tmrTitleReset.Enabled = True

      ResizeForm()

    Catch ex As Exception
      Dim clsErr As New clsException(ex, True, True, Me.ToString)
    End Try

  End Sub

  Private Sub UpdateRecentReports()
    Try
      Dim clsMisc As New clsMiscFunctions

      Dim SDF As New clsDatabase

      ' Outside terminal services there is one user per database, so every recent report is
      ' reassigned to the current user; Fill_Grid shows only rows whose LastUser matches.
      If pboolTS = False Then
        ' Single quotes are doubled to keep the user name inside the N'...' Unicode literal; the
        ' same escaping is used for every string built into SQL here.
        SDF.ExecuteSQL_CE(SDF.ReportSDF, "UPDATE tblRecentReports SET LastUser=N'" & clsMisc.CurrentUser.Replace("'", "''") & "' " & _
                                          "WHERE LastUser<>N'" & clsMisc.CurrentUser.Replace("'", "''") & "'")
      End If

      Dim da2 As New SqlCeDataAdapter("SELECT FullPath,COUNT(FullPath) AS CFP " & _
                                      "FROM tblRecentReports " & _
                                      "GROUP BY FullPath " & _
                                      "HAVING COUNT(FullPath)>1", SDF.ReportSDF)

      Dim dtDP As New DataTable

      da2.Fill(dtDP)

      Dim cb2 As New SqlCeCommandBuilder(da2)

      For Each drDP As DataRow In dtDP.Rows

        ' All rows for a duplicated path are deleted, none kept, so a report opened more than once
        ' drops out of the recent list entirely.
        SDF.ExecuteSQL_CE(SDF.ReportSDF, "DELETE FROM tblRecentReports WHERE FullPath=N'" & drDP.Item("FullPath").ToString.Replace("'", "''") & "'")

      Next
    Catch ex As Exception

    End Try
  End Sub

  Private Sub RenameUpdateFiles()
    Try

      'This will rename the update file and remove the original
      If My.Computer.FileSystem.FileExists(pstrAppPath & "\BradaTo_Update.exe.tmp") Then
        If My.Computer.FileSystem.FileExists(pstrAppPath & "\BradaTo_Update.exe") Then My.Computer.FileSystem.DeleteFile(pstrAppPath & "\BradaTo_Update.exe")

        My.Computer.FileSystem.MoveFile(pstrAppPath & "\BradaTo_Update.exe.tmp", pstrAppPath & "\BradaTo_Update.exe")

      End If
     
    Catch ex As Exception
    End Try
  End Sub

  Private Sub SetProgramRestrictions()
    Try

      'If using terminal services, register each user so nobody works with someone else's files
      If pboolTS = True Then

        Dim clsMisc As New clsMiscFunctions

        Dim SDF As New clsDatabase
        Dim da1 As New SqlCeDataAdapter("SELECT UserName FROM tblUsers", SDF.ReportSDF)
        Dim dt1 As New DataTable

        da1.Fill(dt1)

        Dim boolUserMatch As Boolean = False

        For Each DRUser As DataRow In dt1.Rows
          ' The match is an exact string comparison against every stored name.
          If clsMisc.CurrentUser = DRUser.Item("UserName").ToString Then
            boolUserMatch = True
          End If
        Next

        If boolUserMatch = True Then
          'Update the last login date for a returning user
          SDF.ExecuteSQL_CE(SDF.ReportSDF, "UPDATE tblUsers SET LastLogin=GETDATE() " & _
                                          "WHERE UserName=N'" & clsMisc.CurrentUser.Replace("'", "''") & "'")
        Else
          'User has never logged in before, check if this is the first login or not to set the usergroup to 1
          If dt1.Rows.Count = 0 Then
            SDF.ExecuteSQL_CE(SDF.ReportSDF, "INSERT INTO tblUsers (UserName,GroupID,LastLogin)" & _
                                             "VALUES(N'" & clsMisc.CurrentUser.Replace("'", "''") & "',1,GETDATE())")
          Else
            SDF.ExecuteSQL_CE(SDF.ReportSDF, "INSERT INTO tblUsers (UserName,GroupID,LastLogin)" & _
                                             "VALUES(N'" & clsMisc.CurrentUser.Replace("'", "''") & "',2,GETDATE())")
          End If

        End If

      End If

      Dim clsUserRights As New clsUserRights

      With clsUserRights

        '******** FILE

        'Admin
        If .IsAdmin = False Then
          mnuTools_Users.Visible = False
          mnuTools_EmailAccounts.Visible = False
        End If

        'Show All Users Toggle
        If .ShowAllUsers = False Then
          pboolShowAllUsers = False
        End If

        'File.Register
        If .ShowRegister = False Then
          mnuFile_Register.Visible = False
          mnuFile2.Visible = False
          mnuFile3.Visible = False
        End If

        'File.Import
        If .ShowImport = False Then
          mnuFile_Import.Visible = False
        End If

        'File.Export
        If .ShowExport = False Then
          mnuFile_Export.Visible = False
        End If

        'File.DataFolder
        If .ShowDataFolder = False Then
          mnuFile_Data.Visible = False
          mnuFile4.Visible = False
        End If

        'File.Exit All
        If .ShowExitAll = False Then
          mnuFile_ExitAll.Visible = False
        End If

        '******** TOOLS

        Dim iCount As Integer = 0

        'Tools.Email Contacts
        If .ShowContacts = False Then
          mnuTools_EmailAdress.Visible = False
          iCount += 1
        End If

        'Tools.Server Configuration
        If .ShowServerInfo = False Then
          mnuTools_ServerInfo.Visible = False
          iCount += 1
        End If

        'Tools.Parameters
        If .ShowVariables = False Then
          mnuTools_Variables.Visible = False
          iCount += 1
        End If

        'Tools.Command Wizard
        If .ShowCommandWiz = False Then
          mnuTools_CommandWizard.Visible = False
          iCount += 1
        End If

        'Tools.Email List
        If .ShowEmailList = False Then
          mnuTools_EmailList.Visible = False
          iCount += 1
        End If

        'Tools.Email Accounts
        If .ShowEmailAccounts = False Then
          mnuTools_EmailAccounts.Visible = False
          iCount += 1
        End If

        'Tools.Report Log
        If .ShowReportLog = False Then
          mnuTools_ReportLog.Visible = False
          mnuTools_Bar2.Visible = False
          iCount += 1
        End If

        'Tools.Scanner Config
        If .ShowScannerConfig = False Then
          mnuTools_Barcode.Visible = False
          iCount += 1
        End If

        'Tools.Options
        If .ShowOptions = False Then
          mnuTools_Options.Visible = False
          mnuTools_Bar3.Visible = False
          iCount += 1
        End If

        ' Equals the number of Tools items counted above; adding or removing a counted item needs
        ' this number changed, or the Tools menu will hide too early or never. mnuTools_Users is
        ' not counted.
        If iCount = 9 Then
          mnuTools.Visible = False
        End If

        '******** HELP
        Dim iCount2 As Integer = 0

        'Help
        If .ShowHelpMenu = False Then
          mnuHelp.Visible = False
        End If

        'Help - Online
        If .ShowHelpOnline = False Or pboolUseInet = False Then
          mnuHelp_OnlineHelp.Visible = False
          mnuHelp_OnlineHelpTrans.Visible = False
          iCount2 += 1
        End If

        'Help - Local
        If .ShowHelpLocal = False Then
          mnuHelp_Help.Visible = False
          iCount2 += 1
        End If

        'Help - Check for Update
        If .ShowUpdate = False Or pboolUseInet = False Then
          mnuHelp_CheckUpdate.Visible = False
          mnuHelp_Bar1.Visible = False
          mnuHelp_Bar2.Visible = False
          iCount2 += 1
        End If

        'Help - About
        If .ShowAbout = False Then
          mnuHelp_About.Visible = False
          iCount2 += 1
        End If

        ' Equals the four Help items counted above; the menu is hidden only when all four are
        ' hidden.
        If iCount2 = 4 Then
          mnuHelp.Visible = False
        End If

        'Scheduler Tab
        If .ShowSchedulerTab = False Then
          ' Removes the page by its key; nothing happens if no page has that key.
          tabMain.TabPages.RemoveByKey("_Scheduler")
          mnuView_RS.Visible = False
          mnuView_QL.Visible = False
          mnuView1.Visible = False
          mnuFile_ImportSched.Visible = False
          mnuFile_Export.Visible = False
        End If


      End With
    Catch ex As Exception
      Dim clsErr As New clsException(ex, True, True, Me.ToString)
    End Try
  End Sub

  Private Sub Fill_Sched_List(Optional ByVal strSelSchedName As String = "")
    Try
      Dim clsMisc As New clsMiscFunctions

      'Get every schedule from the Schedule table
      Dim SDF As New clsDatabase

      Dim da4 As SqlCeDataAdapter

      'Find out if the schedule is set to allow access for all users 
      If pboolShowAllUsers = True Then
        ' Only users allowed to see all users get every schedule; others see only schedules saved
        ' under their own name.
        da4 = New SqlCeDataAdapter("SELECT SchedName FROM tblSchedule ORDER BY SchedName", SDF.ReportSDF)
      Else
        da4 = New SqlCeDataAdapter("SELECT SchedName FROM tblSchedule WHERE UserName=N'" & clsMisc.CurrentUser.Replace("'", "''") & "' ORDER BY SchedName", SDF.ReportSDF)
      End If

      Dim dt4 As New DataTable()

      da4.Fill(dt4)

      'Clears all data from the lstSchedReports listbox
      lstSchedReports.Items.Clear()

      For Each dr4 As DataRow In dt4.Rows

        lstSchedReports.Items.Add(dr4.Item("SchedName").ToString)

      Next

      Dim i As Integer

      'Look for the last schedule used
      If lstSchedReports.Items.Count > 0 Then

        ' With no name given, or none matching, the first schedule is selected, so a schedule is
        ' always selected whenever the list has items.
        If strSelSchedName = "" Then

          lstSchedReports.SetSelected(0, True)

        Else

          'Find the last schedule opened, and set the focus to it previously
          While i < lstSchedReports.Items.Count
            If strSelSchedName = lstSchedReports.Items(i).ToString Then lstSchedReports.SetSelected(i, True)

            i = i + 1
          End While

          'If after the while there nothing selected, cause the event to trigger
          If lstSchedReports.Text = "" Then
            lstSchedReports.SetSelected(0, True)
          End If

        End If

      End If

    Catch ex As Exception
      Dim clsErr As New clsException(ex, True, True, Me.ToString)
    End Try
  End Sub

  '********************************************************
  'Populate the comboboxes to pick the schedule from
  '********************************************************
  Private Sub Fill_Sched_Combos()

    Try
      Dim ClsLang As New clsLanguage
      Dim clsIni As New clsINI

      Dim Coll As Collection = clsIni.ReadINISection(ClsLang.LangFile(""), "SchedType")

      Dim oTypeItem, oFormatItem, oUnitItem As Object

      cboSched_Type.Items.Clear()

      For Each oTypeItem In Coll
        cboSched_Type.Items.Add(oTypeItem.ToString)
      Next oTypeItem


      Coll = clsIni.ReadINISection(ClsLang.LangFile(""), "ExportFormat")

      cboSched_ExportFormat.Items.Clear()

      For Each oFormatItem In Coll
        cboSched_ExportFormat.Items.Add(oFormatItem.ToString)
      Next oFormatItem

      Coll = clsIni.ReadINISection(ClsLang.LangFile(""), "SchedUnit")

      cboSched_SchedUnit.Items.Clear()

      For Each oUnitItem In Coll
        cboSched_SchedUnit.Items.Add(oUnitItem.ToString)
      Next oUnitItem

      cboSched_EmailType.Items.Clear()

      cboSched_EmailType.Items.Add("MAPI")
      cboSched_EmailType.Items.Add("SMTP")

      cboSched_EmailType.Text = GetSetting(pstrAppTitle, "Settings", Me.Name & "_MailType", "MAPI")

    Catch ex As Exception
      Dim myError As New clsException(ex, True, True, Me.ToString)
    End Try

  End Sub

  Private Sub Fill_Recent(Optional ByVal boolFullRefresh As Boolean = False)

    ' When the tree is visible, only the tree is refilled; the grid is refilled only while the
    ' tree is hidden.
    If trReportList.Visible = True Then

      'Fill in the information for the TreeReportList
      Fill_Tree(boolFullRefresh)
    Else

      'Fill in the information in the Grid Recent files
      Fill_Grid()

      'Fill in the information for the Report Files
      If grdRecent.Visible = False Then Fill_Tree(boolFullRefresh)

    End If


  End Sub


  Private Sub Fill_Grid()

    Try

      Dim SDF As New clsDatabase
      Dim clsMisc As New clsMiscFunctions

      Dim intMaxCount As Short
      Dim intSortDir As Short
      Dim intSortInd As Short

      'GetSetting the number of maximum rows to show in the grid
      intMaxCount = GetSetting(pstrAppTitle, "Options", Me.Name & "_RecentRows", "100")
      ' The stored index must name an existing grid column, or the sort throws and the error
      ' handler takes over.
      intSortInd = GetSetting(pstrAppTitle, "Settings", Me.Name & "_Recent_SortFieldInd", "0")
      intSortDir = GetSetting(pstrAppTitle, "Settings", Me.Name & "_Recent_SortDirInd", "0")


      ' Sorting happens in the grid after the fetch, so it orders only the rows TOP returned, not
      ' the whole table. intMaxCount is a Short, so a stored value above 32767 fails the
      ' conversion.
      Dim da3 As New SqlCeDataAdapter("SELECT TOP (" & intMaxCount & ") ReportName,FullPath,LastRun,ID " & _
                                      "FROM tblRecentReports " & _
                                      "WHERE (Hide=0) AND LastUser=N'" & clsMisc.CurrentUser.Replace("'", "''") & "' " & _
                                      "ORDER BY LastRun DESC", SDF.ReportSDF)

      Dim dt1 As New DataTable("tblRecentReports")
      da3.Fill(dt1)

      grdRecent.DataSource = dt1

      If intSortDir = 0 Then
        grdRecent.Sort(grdRecent.Columns(intSortInd), System.ComponentModel.ListSortDirection.Ascending)
      Else
        grdRecent.Sort(grdRecent.Columns(intSortInd), System.ComponentModel.ListSortDirection.Descending)
      End If

      ' Column 1 takes the width left over after columns 0 and 2, less 3 pixels. For example, a
      ' 600-wide grid with columns of 150 and 120 gives 600 - 150 - 120 - 3 = 327.
      grdRecent.Columns.Item(1).Width = grdRecent.Width - grdRecent.Columns(0).Width - grdRecent.Columns(2).Width - 3

    Catch ex As Exception
      Dim clsErr As New clsException(ex, True, True, Me.ToString)
    End Try

  End Sub

  End Class
