' Shows one Crystal Reports document in a viewer form and can keep it on screen unattended. The
' caller fills crNewReport and strReportFileName before the form loads. Load restores the viewer
' options from BradaTo.ini or the registry and hands the document to CRViewer91, and FormClosed
' writes the options back. Two timers share the form's state: tmrAutoRefresh counts
' pintRefreshInterval seconds down in the caption and reloads the document at zero, and
' tmrNextPage steps through pages and wraps at either end. The popup menu's check marks hold the
' step interval, direction and zoom; SetZoom and the page timer read them, and they are saved as
' registry strings on close.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports BradaTo_Common

Friend Class frmReportViewer

    'Variables needed to set report properties

    Public crNewReport As ReportDocument 'Open report by selecting from Reports menu item
    ''' <summary>
    ''' Path of the open report, used for the caption and as the key handed to Check_Server_Conn and
    ''' clsReportParameters.
    ''' </summary>
    Public strReportFileName As String
    Public pboolLoadLast As Boolean
    ''' <summary>
    ''' When True, closing this viewer also calls UnloadAllForms.
    ''' </summary>
    Public pboolCommandLineStart As Boolean
    ''' <summary>
    ''' Refresh interval in seconds. If it is still 0 at load, the saved value is used; a 0 after
    ''' that means CRViewer91_Enter does not start the refresh timer.
    ''' </summary>
    Public pintRefreshInterval As Integer = 0

    'Variables used for report time progress bar
    Private strCaption As String
    ''' <summary>
    ''' Seconds left before the next automatic refresh, shown as the caption prefix; reset to
    ''' pintRefreshInterval after each refresh and each time the viewer is entered.
    ''' </summary>
    Private intRefreshCounter As Integer
    ''' <summary>
    ''' Value returned by ReportViewerStart at load and passed back to ReportViewerCounter on every
    ''' countdown tick.
    ''' </summary>
    Private intIndex As Integer

    'Variables used for report time progress bar
    Private sngStartTime As Single
    Private lngLastRunTime As Integer

    ''' <summary>
    ''' Order matters here: the menu checks are restored before the viewer options, and SetZoom runs
    ''' after the report is assigned. Any exception jumps to the Catch and skips every later step,
    ''' including the ReportSource assignment.
    ''' </summary>
    Private Sub frmReportViewer_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            Dim cLang As New clsLanguage
            Dim clsIni As clsINI
            Dim strScreenLang As Collection
            Dim strIniFile As String
            'load language translations
            strScreenLang = cLang.Load_Language(Me, "")
            ' The translations loaded on the previous line are applied to the popup menu as well,
            ' so the menu picks up the same language as the form.
            cLang.LoadContextMenu(mnuPopup, strScreenLang)


            clsIni = New clsINI
            strIniFile = pstrAppPath & "\BradaTo.ini"

            Me.Icon = My.Resources.Resources.BradaTo3_0

            'Set the caption to the report name instead of Report1 or Report2...
            Dim ClsMisc As New clsMiscFunctions
            ' This is only the initial caption; CRViewer91_Enter replaces it with the name plus
            ' the current time.
            Me.Text = ClsMisc.GetFileName(strReportFileName, True)

            'Load registry settings
            Get_Form_Settings(Me)

            'read checks from registry
            If GetSetting(pstrAppTitle, "Settings", Me.Name & "_StepPages", "0") = "1" Then mnuPopup_Scroll_Auto.Checked = True
            ' Setting Checked raises CheckStateChanged, so restoring a value here also sets
            ' tmrNextPage.Interval; the auto-scroll check restored just above does the same and
            ' starts tmrNextPage at load. A stored value outside 15, 30, 45 and 60 checks no item
            ' and leaves the designer interval.
            Select Case GetSetting(pstrAppTitle, "Settings", Me.Name & "_StepInterval", "30")
                Case "15" : mnuPopup_Scroll_15.Checked = True
                Case "30" : mnuPopup_Scroll_30.Checked = True
                Case "45" : mnuPopup_Scroll_45.Checked = True
                Case "60" : mnuPopup_Scroll_60.Checked = True
            End Select
            ' A stored value other than 0 or 1 leaves both items unchecked, and tmrNextPage_Tick
            ' then pages backwards because it only tests the forward item.
            Select Case GetSetting(pstrAppTitle, "Settings", Me.Name & "_StepDir", "0")
                Case "0" : mnuPopup_Scroll_Fwd.Checked = True
                Case "1" : mnuPopup_Scroll_Rev.Checked = True
            End Select
            ' Any unlisted value, for example "120", falls to Case Else and checks 100%, so
            ' exactly one zoom item ends up checked.
            Select Case GetSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "100")
                Case "25" : mnuPopup_Scroll_25Per.Checked = True
                Case "50" : mnuPopup_Scroll_50Per.Checked = True
                Case "75" : mnuPopup_Scroll_75Per.Checked = True
                Case "100" : mnuPopup_Scroll_100Per.Checked = True
                Case "150" : mnuPopup_Scroll_150Per.Checked = True
                Case "200" : mnuPopup_Scroll_200Per.Checked = True
                Case "300" : mnuPopup_Scroll_300Per.Checked = True
                Case "400" : mnuPopup_Scroll_400Per.Checked = True
                Case Else : mnuPopup_Scroll_100Per.Checked = True
            End Select

            ' An BradaTo.ini in the application folder overrides the registry for every viewer
            ' option; that branch leaves ToolPanelWidth at its default.
            With CRViewer91

                'Reapply viewer settings
                If My.Computer.FileSystem.FileExists(strIniFile) Then
                    ' When the INI file exists, every option comes from its Viewer section, the
                    ' registry is not read and ToolPanelWidth keeps its designer value. A
                    ' ToolPanelView value other than 0, 1 or 2 leaves the panel unchanged.
                    Select Case clsIni.ReadINI(strIniFile, "Viewer", "ToolPanelView", "0")
                        Case "0" : .ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                        Case "1" : .ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.GroupTree
                        Case "2" : .ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.ParameterPanel
                    End Select
                    ' Option Strict Off lets the returned string convert implicitly to Boolean
                    ' ("True"/"False"); a value that cannot convert throws, and the Catch then
                    ' skips the rest of Load.
                    .ShowCloseButton = clsIni.ReadINI(strIniFile, "Viewer", "EnableCloseButton", "True")
                    .EnableDrillDown = clsIni.ReadINI(strIniFile, "Viewer", "EnableDrillDown", "True")
                    .ShowExportButton = clsIni.ReadINI(strIniFile, "Viewer", "EnableExportButton", "True")
                    .ShowPageNavigateButtons = clsIni.ReadINI(strIniFile, "Viewer", "EnableNavigationControls", "True")
                    .ShowPrintButton = clsIni.ReadINI(strIniFile, "Viewer", "EnablePrintButton", "True")
                    .ShowRefreshButton = clsIni.ReadINI(strIniFile, "Viewer", "EnableRefreshButton", "True")
                    .ShowZoomButton = clsIni.ReadINI(strIniFile, "Viewer", "EnableZoomControl", "True")
                    .ShowGroupTreeButton = clsIni.ReadINI(strIniFile, "Viewer", "EnableGroupTree", "True")
                    .ShowTextSearchButton = clsIni.ReadINI(strIniFile, "Viewer", "EnableSearchControl", "True")
                    .DisplayToolbar = clsIni.ReadINI(strIniFile, "Viewer", "EnableToolbar", "True")
                Else
                    'read layout setting from registry
                    Select Case GetSetting(pstrAppTitle, "Settings", Me.Name & "_ToolPanelView", "0")
                        Case "0" : .ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                        Case "1" : .ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.GroupTree
                        Case "2" : .ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.ParameterPanel
                    End Select

                    ' The stored string converts implicitly to an Integer width. The default is
                    ' 200, and the value is written back on close.
                    .ToolPanelWidth = GetSetting(pstrAppTitle, "Settings", Me.Name & "_ToolPanelWidth", "200")
                    .ShowCloseButton = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnableCloseButton", "True")
                    .EnableDrillDown = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnableDrillDown", "True")
                    .ShowExportButton = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnableExportButton", "True")
                    .ShowPageNavigateButtons = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnableNavigationControls", "True")
                    .ShowPrintButton = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnablePrintButton", "True")
                    .ShowRefreshButton = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnableRefreshButton", "True")
                    .ShowZoomButton = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnableZoomControl", "True")
                    .ShowGroupTreeButton = GetSetting(pstrAppTitle, "Settings", Me.Name & "_DisplayGroupTree", "True")
                    .ShowTextSearchButton = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnableSearchControl", "True")
                    .DisplayToolbar = GetSetting(pstrAppTitle, "Settings", Me.Name & "_EnableToolbar", "True")
                End If

                ' Assigned only after all options are set. SetZoom then applies the stored zoom,
                ' but only when auto scroll was restored as checked.
                .ReportSource = crNewReport
                SetZoom()
            End With

            ' A caller can preset the interval before showing the form. Otherwise the saved value
            ' is used, and a saved 0 leaves auto refresh off.
            If pintRefreshInterval = 0 Then
                pintRefreshInterval = CInt(GetSetting(pstrAppTitle, "Settings", Me.Name & "_RefreshInterval", "0"))
            End If

            ' Called last, once the refresh interval is final.
            intIndex = ReportViewerStart()


        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the window bounds, viewer layout and popup checks back under the same keys that Load
    ''' reads.
    ''' </summary>
    Private Sub frmReportViewer_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Save_Form_Settings(Me)
            ' Stored as the enum's integer value; Load reads it back only through its 0, 1 and 2
            ' cases.
            SaveSetting(pstrAppTitle, "Settings", Me.Name & "_ToolPanelView", CInt(Me.CRViewer91.ToolPanelView).ToString)
            SaveSetting(pstrAppTitle, "Settings", Me.Name & "_ToolPanelWidth", Me.CRViewer91.ToolPanelWidth.ToString)

            If mnuPopup_Scroll_Auto.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepPages", "1") Else SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepPages", "0")
            ' Only a checked item writes a value, so if no interval item is checked, the
            ' previously saved StepInterval stays as it was.
            If mnuPopup_Scroll_15.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepInterval", "15")
            If mnuPopup_Scroll_30.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepInterval", "30")
            If mnuPopup_Scroll_45.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepInterval", "45")
            If mnuPopup_Scroll_60.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepInterval", "60")
            If mnuPopup_Scroll_Fwd.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepDir", "0")
            If mnuPopup_Scroll_Rev.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepDir", "1")
            ' The zoom click handlers keep exactly one item checked, so at most one of these
            ' writes runs.
            If mnuPopup_Scroll_25Per.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "25")
            If mnuPopup_Scroll_50Per.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "50")
            If mnuPopup_Scroll_75Per.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "75")
            If mnuPopup_Scroll_100Per.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "100")
            If mnuPopup_Scroll_150Per.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "150")
            If mnuPopup_Scroll_200Per.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "200")
            If mnuPopup_Scroll_300Per.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "300")
            If mnuPopup_Scroll_400Per.Checked = True Then SaveSetting(pstrAppTitle, "Settings", Me.Name & "_StepZoom", "400")

            Dim clsParams As New clsReportParameters
            ' Runs before crNewReport is set to Nothing on the next line, while the document is
            ' still available.
            clsParams.Read_Parameters(crNewReport, strReportFileName)

            crNewReport = Nothing
            ' A viewer opened from the command line takes the application's remaining forms down
            ' with it.
            If pboolCommandLineStart = True Then UnloadAllForms()
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub Check_Parameters(ByRef crReport As ReportDocument, ByVal intSchedID As Short)
        Try
            Dim clsDB As New clsDatabase
            Dim clsVar As New clsVariables
            Dim clsParams As New clsReportParameters
            Dim daReportParams As New SqlCeDataAdapter("SELECT ParamNum,ParamVal FROM tblReportParameters WHERE SchedID=" & CStr(intSchedID) & " ORDER BY ID", clsDB.ReportSDF)
            Dim dtReportParams As New DataTable
            daReportParams.Fill(dtReportParams)

            Dim strParamNum As String
            Dim strParamVal As String
            For Each row As DataRow In dtReportParams.Rows
                strParamNum = row("ParamNum").ToString
                strParamVal = clsVar.Replace_Variables(row("ParamVal").ToString, "")
                clsParams.Set_Report_Params(crReport, strParamNum, strParamVal)
            Next
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub CRViewer91_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CRViewer91.Click
    End Sub

    ''' <summary>
    ''' Runs every time the viewer gains focus, so each entry rebuilds the caption with the current
    ''' time and restarts the countdown at the full interval.
    ''' </summary>
    Private Sub CRViewer91_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CRViewer91.Enter
        Try
            'Set the form caption to the report name + current time
            Dim ClsMisc As New clsMiscFunctions
            ' The caption is kept in strCaption so that each refresh tick can put the countdown in
            ' front of it.
            strCaption = ClsMisc.GetFileName(strReportFileName, True) & " - " & Now
            Me.Text = strCaption

            'set the new refresh time to the value set by the dropdown
            If pintRefreshInterval > 0 Then
                ' Starting at the full interval, for example 60 with the caption showing "60 -
                ' name - time", the timer ticks it down once per second.
                intRefreshCounter = pintRefreshInterval
                Me.Text = CStr(pintRefreshInterval) & " - " & strCaption
                'start the auto-refresh timer
                tmrAutoRefresh.Enabled = True
            End If

            ' Entering the viewer ends any load progress display, hiding the bar and stopping its
            ' timer.
            pbReport.Visible = False
            tmrLoadTime.Enabled = False

            CheckReportAlerts()
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a refresh started from the viewer itself. Every branch logs on to the server again
    ''' through Check_Server_Conn and reports a failed logon in a message box, without stopping the
    ''' refresh.
    ''' </summary>
    Private Sub CRViewer91_ReportRefresh(ByVal source As Object, ByVal e As CrystalDecisions.Windows.Forms.ViewerEventArgs) Handles CRViewer91.ReportRefresh
        Try

            Dim cLang As New clsLanguage

            ' Reports without parameter fields skip the question and only log on again.
            If crNewReport.ParameterFields.Count > 0 Then
                ' Yes keeps the current values. No opens frmParamPrompt when the
                ' BradaToParameterScreen registry value is 1, and otherwise lets the viewer
                ' prompt itself.
                If MessageBox.Show(cLang.MsgStringFrm(Me, "Refresh1", "Reuse the current report parameters?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    'If we are reusing the same report parameters, we still need to logon to the server again
                    CRViewer91.ReuseParameterValuesOnRefresh = True
                    If Not Check_Server_Conn(crNewReport, strReportFileName, True, False) Then
                        MessageBox.Show(cLang.MsgStringFrm(Me, "Refresh2", "Could not log on to the database server."), "Logon failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    ' The registry value 1 shows frmParamPrompt modally with the document before
                    ' the logon; with any other value, ReuseParameterValuesOnRefresh is set to
                    ' False.
                    If GetSetting(pstrAppTitle, "Settings", "BradaToParameterScreen", "0") = "1" Then
                        Dim frmParams As New frmParamPrompt
                        With frmParams
                            .pcrReport = crNewReport
                            .ShowDialog()
                        End With
                    Else
                        'Prompt for new parameters
                        CRViewer91.ReuseParameterValuesOnRefresh = False
                    End If
                    If Not Check_Server_Conn(crNewReport, strReportFileName, True, False) Then
                        MessageBox.Show(cLang.MsgStringFrm(Me, "Refresh2", "Could not log on to the database server."), "Logon failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            Else
                If Not Check_Server_Conn(crNewReport, strReportFileName, True, False) Then
                    MessageBox.Show(cLang.MsgStringFrm(Me, "Refresh2", "Could not log on to the database server."), "Logon failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
        ' Runs after the Try on every path, including after an exception.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' After its first tick, tmrAutoRefresh ticks once a second. Each tick either counts down or,
    ''' at zero, reloads the document and restarts the count.
    ''' </summary>
    Private Sub tmrAutoRefresh_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrAutoRefresh.Tick
        Try
            Dim cLang As New clsLanguage

            'new timer interval is now 1 second
            tmrAutoRefresh.Interval = 1000

            ' Worked case with an interval of 60: the counter steps 60→59→…→0 over 60 ticks, and
            ' the following tick sees 0 and refreshes. A refresh therefore comes about one tick
            ' after the caption reaches 0.
            If intRefreshCounter <= 0 Then
                'only refresh report when countdown reaches zero
                tmrAutoRefresh.Enabled = False

                'refresh the report document
                If Not Check_Server_Conn(crNewReport, strReportFileName, True, False) Then
                    ' A failed logon is only shown in the caption, and the refresh below still
                    ' runs.
                    Me.Text = cLang.MsgStringFrm(Me, "Refresh2", "Could not log on to the database server.")
                End If
                Dim clsParams As New clsReportParameters
                ' Read_Parameters is called before Refresh, and Get_Parameters after it only when
                ' the report has parameter fields.
                clsParams.Read_Parameters(crNewReport, strReportFileName)
                ' The timer was disabled just above, so no countdown ticks are counted while the
                ' document reloads.
                crNewReport.Refresh()
                If crNewReport.ParameterFields.Count > 0 Then
                    clsParams.Get_Parameters(crNewReport, strReportFileName, True)
                End If
                'assign refreshed report to viewer
                Me.CRViewer91.ReportSource = crNewReport

                'reset count down timer to the report refresh interval
                intRefreshCounter = pintRefreshInterval

                'restart the timer
                tmrAutoRefresh.Enabled = True

                ' Reapplies the stored zoom after the document is reassigned to the viewer.
                SetZoom()
            Else
                ' With Interval at 1000, this subtracts exactly 1. The Double result of the
                ' division is converted back to an Integer.
                intRefreshCounter = CInt(intRefreshCounter - (tmrAutoRefresh.Interval / 1000))
            End If

            ' A positive result from ReportViewerCounter replaces the countdown; zero or a
            ' negative result leaves it unchanged.
            Dim i As Integer = ReportViewerCounter(intIndex, intRefreshCounter, pintRefreshInterval)
            If i > 0 Then intRefreshCounter = i

            ' Caption format is "seconds - name - time", for example "42 - Sales - ...".
            Me.Text = CStr(intRefreshCounter) & " - " & strCaption

        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub Start_Report_Progress_Bar()
        Try
            Dim clsDB As New clsDatabase
            Dim daReportSearch As New SqlCeDataAdapter("SELECT RunTime FROM tblRecentReports WHERE FullPath=@FullPath", clsDB.ReportSDF)
            daReportSearch.SelectCommand.Parameters.AddWithValue("@FullPath", strReportFileName)
            Dim dtReportSearch As New DataTable
            daReportSearch.Fill(dtReportSearch)
            If dtReportSearch.Rows.Count > 0 Then
                Dim dRow As DataRow = dtReportSearch.Rows(0)
                If dRow.Item("RunTime").ToString <> "" Then
                    lngLastRunTime = CInt(dRow.Item("RunTime"))
                End If
            End If

            pbReport.Visible = True
            pbReport.Value = 0
            If lngLastRunTime > 0 Then
                pbReport.Maximum = lngLastRunTime
            End If

            tmrLoadTime.Enabled = True
            sngStartTime = Environment.TickCount
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the bar forward by the timer interval in milliseconds, so Maximum is read in
    ''' milliseconds. With an interval of 100 and a Maximum of 5000, the bar fills in 50 ticks; on
    ''' the next tick the step would overshoot, so the bar is hidden and the timer stopped.
    ''' </summary>
    Private Sub tmrLoadTime_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrLoadTime.Tick
        Try
            If pbReport.Value + tmrLoadTime.Interval <= pbReport.Maximum Then
                pbReport.Value = pbReport.Value + tmrLoadTime.Interval
            Else
                pbReport.Visible = False
                tmrLoadTime.Enabled = False
            End If
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub CheckReportAlerts()
        Try
            Dim intMatch As Integer = 1
            Dim strAction As String = ""

            With crNewReport
            End With
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Moves one page in the checked direction. If the page number does not change, the viewer was
    ''' already at the end, so it wraps: past the last page to the first when going forward, and
    ''' before the first page to the last when going back.
    ''' </summary>
    Private Sub tmrNextPage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrNextPage.Tick
        Try
            Dim intCurrPageNum As Integer = Me.CRViewer91.GetCurrentPageNumber

            If Me.mnuPopup_Scroll_Fwd.Checked = True Then
                'make viewer show the next page
                Me.CRViewer91.ShowNextPage()
                ' An unchanged page number after ShowNextPage means the last page was showing, so
                ' the viewer jumps back to page one.
                If CRViewer91.GetCurrentPageNumber = intCurrPageNum Then
                    Me.CRViewer91.ShowFirstPage()
                End If
            Else
                'make viewer show the previous page
                Me.CRViewer91.ShowPreviousPage()
                ' An unchanged page number after ShowPreviousPage means the first page was
                ' showing, so the viewer jumps to the last page.
                If CRViewer91.GetCurrentPageNumber = intCurrPageNum Then
                    Me.CRViewer91.ShowLastPage()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    '------------------------------------------------------------------
    'PRINT SCROLL CONTROL
    '------------------------------------------------------------------
    Private Sub mnuPopup_Scroll_Auto_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_Auto.CheckStateChanged
        ' The check mark alone drives tmrNextPage, whether it changed from a click or from the
        ' registry value restored in Load.
        If mnuPopup_Scroll_Auto.Checked = True Then
            'Enable the timer
            tmrNextPage.Enabled = True
        Else
            'Disable the timer
            tmrNextPage.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The toggle reads the timer state, not the check mark, and the change then flows through
    ''' CheckStateChanged above. Toggling does not call SetZoom, so the stored zoom applies on the
    ''' next zoom click, automatic refresh or load.
    ''' </summary>
    Private Sub mnuPopup_Scroll_Auto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_Auto.Click
        If tmrNextPage.Enabled = True Then
            mnuPopup_Scroll_Auto.Checked = False
        Else
            mnuPopup_Scroll_Auto.Checked = True
        End If
    End Sub


    Private Sub mnuPopup_Scroll_15_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_15.CheckStateChanged
        ' Menu seconds become timer milliseconds: 15 gives 15000. Unchecking an item leaves the
        ' interval unchanged.
        If mnuPopup_Scroll_15.Checked = True Then tmrNextPage.Interval = 15000
    End Sub

    ''' <summary>
    ''' Each interval click checks its own item and clears the other three, so only one interval is
    ''' saved on close.
    ''' </summary>
    Private Sub mnuPopup_Scroll_15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_15.Click
        mnuPopup_Scroll_15.Checked = True
        mnuPopup_Scroll_30.Checked = False
        mnuPopup_Scroll_45.Checked = False
        mnuPopup_Scroll_60.Checked = False
    End Sub

    Private Sub mnuPopup_Scroll_30_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_30.CheckStateChanged
        If mnuPopup_Scroll_30.Checked = True Then tmrNextPage.Interval = 30000
    End Sub

    Private Sub mnuPopup_Scroll_30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_30.Click
        mnuPopup_Scroll_15.Checked = False
        mnuPopup_Scroll_30.Checked = True
        mnuPopup_Scroll_45.Checked = False
        mnuPopup_Scroll_60.Checked = False
    End Sub

    Private Sub mnuPopup_Scroll_45_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_45.CheckStateChanged
        If mnuPopup_Scroll_45.Checked = True Then tmrNextPage.Interval = 45000
    End Sub

    Private Sub mnuPopup_Scroll_45_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_45.Click
        mnuPopup_Scroll_15.Checked = False
        mnuPopup_Scroll_30.Checked = False
        mnuPopup_Scroll_45.Checked = True
        mnuPopup_Scroll_60.Checked = False
    End Sub

    Private Sub mnuPopup_Scroll_60_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_60.CheckStateChanged
        If mnuPopup_Scroll_60.Checked = True Then tmrNextPage.Interval = 60000
    End Sub

    Private Sub mnuPopup_Scroll_60_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_60.Click
        mnuPopup_Scroll_15.Checked = False
        mnuPopup_Scroll_30.Checked = False
        mnuPopup_Scroll_45.Checked = False
        mnuPopup_Scroll_60.Checked = True
    End Sub

    ''' <summary>
    ''' Forward and reverse behave as a pair: each click checks one item and clears the other.
    ''' </summary>
    Private Sub mnuPopup_Scroll_Fwd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_Fwd.Click
        mnuPopup_Scroll_Fwd.Checked = True
        mnuPopup_Scroll_Rev.Checked = False
    End Sub

    Private Sub mnuPopup_Scroll_Rev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_Rev.Click
        mnuPopup_Scroll_Fwd.Checked = False
        mnuPopup_Scroll_Rev.Checked = True
    End Sub


    ''' <summary>
    ''' Each zoom click checks one item, clears the other seven, then calls SetZoom so the zoom
    ''' takes effect at once when auto scroll is on.
    ''' </summary>
    Private Sub mnuPopup_Scroll_25Per_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_25Per.Click
        mnuPopup_Scroll_25Per.Checked = True
        mnuPopup_Scroll_50Per.Checked = False
        mnuPopup_Scroll_75Per.Checked = False
        mnuPopup_Scroll_100Per.Checked = False
        mnuPopup_Scroll_150Per.Checked = False
        mnuPopup_Scroll_200Per.Checked = False
        mnuPopup_Scroll_300Per.Checked = False
        mnuPopup_Scroll_400Per.Checked = False
        SetZoom()
    End Sub

    Private Sub mnuPopup_Scroll_50Per_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_50Per.Click
        mnuPopup_Scroll_25Per.Checked = False
        mnuPopup_Scroll_50Per.Checked = True
        mnuPopup_Scroll_75Per.Checked = False
        mnuPopup_Scroll_100Per.Checked = False
        mnuPopup_Scroll_150Per.Checked = False
        mnuPopup_Scroll_200Per.Checked = False
        mnuPopup_Scroll_300Per.Checked = False
        mnuPopup_Scroll_400Per.Checked = False
        SetZoom()
    End Sub

    Private Sub mnuPopup_Scroll_75Per_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_75Per.Click
        mnuPopup_Scroll_25Per.Checked = False
        mnuPopup_Scroll_50Per.Checked = False
        mnuPopup_Scroll_75Per.Checked = True
        mnuPopup_Scroll_100Per.Checked = False
        mnuPopup_Scroll_150Per.Checked = False
        mnuPopup_Scroll_200Per.Checked = False
        mnuPopup_Scroll_300Per.Checked = False
        mnuPopup_Scroll_400Per.Checked = False
        SetZoom()
    End Sub

    Private Sub mnuPopup_Scroll_100Per_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_100Per.Click
        mnuPopup_Scroll_25Per.Checked = False
        mnuPopup_Scroll_50Per.Checked = False
        mnuPopup_Scroll_75Per.Checked = False
        mnuPopup_Scroll_100Per.Checked = True
        mnuPopup_Scroll_150Per.Checked = False
        mnuPopup_Scroll_200Per.Checked = False
        mnuPopup_Scroll_300Per.Checked = False
        mnuPopup_Scroll_400Per.Checked = False
        SetZoom()
    End Sub

    Private Sub mnuPopup_Scroll_150Per_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_150Per.Click
        mnuPopup_Scroll_25Per.Checked = False
        mnuPopup_Scroll_50Per.Checked = False
        mnuPopup_Scroll_75Per.Checked = False
        mnuPopup_Scroll_100Per.Checked = False
        mnuPopup_Scroll_150Per.Checked = True
        mnuPopup_Scroll_200Per.Checked = False
        mnuPopup_Scroll_300Per.Checked = False
        mnuPopup_Scroll_400Per.Checked = False
        SetZoom()
    End Sub

    Private Sub mnuPopup_Scroll_200Per_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_200Per.Click
        mnuPopup_Scroll_25Per.Checked = False
        mnuPopup_Scroll_50Per.Checked = False
        mnuPopup_Scroll_75Per.Checked = False
        mnuPopup_Scroll_100Per.Checked = False
        mnuPopup_Scroll_150Per.Checked = False
        mnuPopup_Scroll_200Per.Checked = True
        mnuPopup_Scroll_300Per.Checked = False
        mnuPopup_Scroll_400Per.Checked = False
        SetZoom()
    End Sub

    Private Sub mnuPopup_Scroll_300Per_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_300Per.Click
        mnuPopup_Scroll_25Per.Checked = False
        mnuPopup_Scroll_50Per.Checked = False
        mnuPopup_Scroll_75Per.Checked = False
        mnuPopup_Scroll_100Per.Checked = False
        mnuPopup_Scroll_150Per.Checked = False
        mnuPopup_Scroll_200Per.Checked = False
        mnuPopup_Scroll_300Per.Checked = True
        mnuPopup_Scroll_400Per.Checked = False
        SetZoom()
    End Sub

    Private Sub mnuPopup_Scroll_400Per_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopup_Scroll_400Per.Click
        mnuPopup_Scroll_25Per.Checked = False
        mnuPopup_Scroll_50Per.Checked = False
        mnuPopup_Scroll_75Per.Checked = False
        mnuPopup_Scroll_100Per.Checked = False
        mnuPopup_Scroll_150Per.Checked = False
        mnuPopup_Scroll_200Per.Checked = False
        mnuPopup_Scroll_300Per.Checked = False
        mnuPopup_Scroll_400Per.Checked = True
        SetZoom()
    End Sub

    ''' <summary>
    ''' Applies the checked zoom percentage to the viewer only while auto scroll is on; otherwise it
    ''' leaves the viewer's zoom unchanged. The tests run in ascending order, so if several items
    ''' were checked, the largest would win.
    ''' </summary>
    Private Sub SetZoom()
        Try
            ' If auto scroll is on and no zoom item is checked, the viewer is set to 100%.
            Dim intZoom As Integer = 100
            If mnuPopup_Scroll_Auto.Checked = True Then
                If mnuPopup_Scroll_25Per.Checked = True Then intZoom = 25
                If mnuPopup_Scroll_50Per.Checked = True Then intZoom = 50
                If mnuPopup_Scroll_75Per.Checked = True Then intZoom = 75
                If mnuPopup_Scroll_100Per.Checked = True Then intZoom = 100
                If mnuPopup_Scroll_150Per.Checked = True Then intZoom = 150
                If mnuPopup_Scroll_200Per.Checked = True Then intZoom = 200
                If mnuPopup_Scroll_300Per.Checked = True Then intZoom = 300
                If mnuPopup_Scroll_400Per.Checked = True Then intZoom = 400
                CRViewer91.Zoom(intZoom)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CRViewer91_ClickPage(ByVal sender As Object, ByVal e As CrystalDecisions.Windows.Forms.PageMouseEventArgs) Handles CRViewer91.ClickPage
    End Sub

End Class
