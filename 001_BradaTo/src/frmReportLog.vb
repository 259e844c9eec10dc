' Shows the rows of tblReportLog from the report database in a grid, newest RunTime first,
' filtered by three combo boxes for user, report and result, where the first item of each combo
' means no filter. Load fills the combos from the distinct values in the table and only then sets
' boolFormLoaded and calls OpenLogRS, so the selection changes raised while filling run no query.
' A caller can set pstrReportFile to show one report's rows on the next reload. OpenLogRS then
' clears it and keeps the name in strShownReport for the delete-filtered menu. Each delete menu
' asks for confirmation, runs a DELETE through clsDatabase and reloads the grid.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Data.SqlServerCe

#End Region

Friend Class frmReportLog
	Inherits System.Windows.Forms.Form
	
	#Region "Declaration of variables and objects"
	
	''' <summary>
	''' Report name that the next reload shows regardless of the combos; OpenLogRS empties it after
	''' one use, so later reloads follow the combos again.
	''' </summary>
	Public pstrReportFile As String
	''' <summary>
	''' Frame caption as loaded for the current language; each reload appends the row count to this
	''' saved text, so counts never pile up in the caption.
	''' </summary>
	Private strFilterCaption As String
	''' <summary>
	''' OpenLogRS does nothing while this is False, which it is until the combos are filled in Load
	''' and again after the form closes.
	''' </summary>
	Private boolFormLoaded As Boolean
	' The report that the grid shows from pstrReportFile, or "" when the combos decide the listing.
	Private strShownReport As String = ""
	
	#End Region 
	
	#Region "Event Procedures"
	
	Private Sub frmReportLog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Me.Icon = My.Resources.BradaTo3_0
			Dim objLanguage As New BradaTo_Common.clsLanguage
			objLanguage.Load_Language(Me, "")
			strFilterCaption = fraFilter.Text
			Get_Form_Settings(Me)
			UserList()
			ReportList()
			ResultList()
			' Set only after all three lists are filled, because setting each SelectedIndex to 0
			' raises SelectedIndexChanged, which calls OpenLogRS.
			boolFormLoaded = True
			OpenLogRS()
		Catch ex As Exception
			Dim objException As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
		End Try
	End Sub
	
	''' <summary>
	''' Builds the WHERE text by joining with AND only the combos whose index is not 0, queries the
	''' table into a new DataTable and binds it to the grid. For example, result "OK" with the other
	''' two combos at index 0 gives WHERE ResultText=N'OK'.
	''' </summary>
	Private Sub OpenLogRS()
		Try
            Dim strWhere As String = ""
            If boolFormLoaded = True Then
                If Me.cboUsers.SelectedIndex <> 0 Then
                    ' Single quotes are doubled so the value stays inside the N'...' Unicode
                    ' literal; a report named Year's end becomes ReportName=N'Year''s end'.
                    strWhere = "WinUser=N'" & Me.cboUsers.Text.Replace("'", "''") & "'"
                End If
                If Me.cboReports.SelectedIndex <> 0 Then
                    If strWhere <> "" Then strWhere = strWhere & " AND "
                    strWhere = strWhere & "ReportName=N'" & Me.cboReports.Text.Replace("'", "''") & "'"
                End If
                If Me.cboResults.SelectedIndex <> 0 Then
                    If strWhere <> "" Then strWhere = strWhere & " AND "
                    strWhere = strWhere & "ResultText=N'" & Me.cboResults.Text.Replace("'", "''") & "'"
                End If
                Dim strSQL As String
                ' With no pending report, strShownReport is reset, so the delete-filtered menu
                ' uses the combos from then on.
                If pstrReportFile = "" Then
                    strShownReport = ""
                    If strWhere = "" Then
                        strSQL = "SELECT * FROM tblReportLog ORDER BY RunTime DESC"
                    Else
                        strSQL = "SELECT * FROM tblReportLog WHERE " & strWhere & " ORDER BY RunTime DESC"
                    End If
                Else
                    ' The pending report replaces all combo criteria, and its name moves to
                    ' strShownReport before pstrReportFile is emptied, making this filter apply to
                    ' one reload only.
                    strSQL = "SELECT * FROM tblReportLog WHERE ReportName=N'" & pstrReportFile.Replace("'", "''") & "' ORDER BY RunTime DESC"
                    strShownReport = pstrReportFile
                    pstrReportFile = ""
                End If
                Dim objDB As New BradaTo_Common.clsDatabase
                Dim cn As SqlCeConnection
                cn = objDB.ReportSDF
                Dim daReports As New SqlCeDataAdapter(strSQL, cn)
                Dim dt As New DataTable("tblReportLog")
                daReports.Fill(dt)
                Me.grdReportLog.DataSource = dt
                ' The connection is closed once Fill has copied the rows; the grid stays bound to
                ' the detached DataTable.
                cn.Close()
                ' With a saved caption of Filter and 12 grid rows, the frame reads Filter (12).
                Me.fraFilter.Text = strFilterCaption & " (" & grdReportLog.Rows.Count & ")"
            End If
        Catch ex As Exception
            Dim objException As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboUsers with the distinct WinUser values (GROUP BY), sorted, after a first entry
    ''' taken from the language file, or [All Users] when no text is found. OpenLogRS treats index 0
    ''' as no user filter.
    ''' </summary>
    Private Sub UserList()
        Try
            Dim objLanguage As New BradaTo_Common.clsLanguage
            Dim objDB As New BradaTo_Common.clsDatabase()
            Dim daUsers As New SqlCeDataAdapter("SELECT WinUser FROM tblReportLog GROUP BY WinUser ORDER BY WinUser", objDB.ReportSDF)
            Dim dt As New DataTable()
            daUsers.Fill(dt)
            Me.cboUsers.Items.Clear()
            Me.cboUsers.Items.Add(objLanguage.MsgStringFrm(Me, "AllUsers", "[All Users]"))
            For Each drRecord As DataRow In dt.Rows
                Me.cboUsers.Items.Add(drRecord("WinUser").ToString)
            Next
            ' The all-users entry was just added, so index 0 is selected. This raises
            ' SelectedIndexChanged, which has no effect until boolFormLoaded is True.
            If Me.cboUsers.Items.Count > 0 Then Me.cboUsers.SelectedIndex = 0
        Catch ex As Exception
            Dim objException As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as UserList for ReportName, reading the first column of each row; index 0 is
    ''' the all-reports entry.
    ''' </summary>
    Private Sub ReportList()
        Try
            Dim objLanguage As New BradaTo_Common.clsLanguage
            Dim objDB As New BradaTo_Common.clsDatabase
            Dim daReports As New SqlCeDataAdapter("SELECT ReportName FROM tblReportLog GROUP BY ReportName ORDER BY ReportName", objDB.ReportSDF)
            Dim dt As New DataTable()
            daReports.Fill(dt)
            Me.cboReports.Items.Clear()
            Me.cboReports.Items.Add(objLanguage.MsgStringFrm(Me, "AllReports", "[All reports]"))
            For Each drRecord As DataRow In dt.Rows
                Me.cboReports.Items.Add(drRecord(0).ToString)
            Next
            If Me.cboReports.Items.Count > 0 Then Me.cboReports.SelectedIndex = 0
        Catch ex As Exception
            Dim objException As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as UserList for ResultText; index 0 is the all-results entry.
    ''' </summary>
    Private Sub ResultList()
        Try
            Dim objLanguage As New BradaTo_Common.clsLanguage
            Dim objDb As New BradaTo_Common.clsDatabase
            Dim daResults As New SqlCeDataAdapter("SELECT ResultText FROM tblReportLog GROUP BY ResultText ORDER BY ResultText", objDb.ReportSDF)
            Dim dt As New DataTable()
            daResults.Fill(dt)
            Me.cboResults.Items.Clear()
            Me.cboResults.Items.Add(objLanguage.MsgStringFrm(Me, "AllResults", "[All results]"))
            For Each drRecord As DataRow In dt.Rows
                Me.cboResults.Items.Add(drRecord(0).ToString)
            Next
            If Me.cboResults.Items.Count > 0 Then Me.cboResults.SelectedIndex = 0
        Catch ex As Exception
            Dim objException As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Sub frmReportLog_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Try
            ' Skipped while minimized, because the client area is then too small for the layout
            ' below.
            If Me.WindowState <> FormWindowState.Minimized Then
                ' Keeps equal margins on both sides of the frame; with a client width of 800 and
                ' fraFilter.Left of 8 the frame is 784 wide.
                Me.fraFilter.Width = Me.ClientRectangle.Width - Me.fraFilter.Left * 2
                ' Three equal combos with a small gap; for 784 this is 784/3-6, about 255.33,
                ' stored as the Integer 255.
                Me.cboUsers.Width = Me.fraFilter.Width / 3 - 6
                Me.cboReports.Width = Me.cboUsers.Width
                Me.cboResults.Width = Me.cboUsers.Width
                ' Each combo and its label start 2 pixels to the right of the previous combo.
                Me.cboReports.Left = Me.cboUsers.Left + Me.cboUsers.Width + 2
                Me.lblReports.Left = Me.cboReports.Left
                Me.cboResults.Left = Me.cboReports.Left + Me.cboReports.Width + 2
                Me.lblResults.Left = Me.cboResults.Left
                Me.grdReportLog.Left = Me.fraFilter.Left
                Me.grdReportLog.Width = Me.fraFilter.Width
                ' The grid's bottom margin equals its left margin.
                Me.grdReportLog.Height = Me.ClientRectangle.Height - Me.grdReportLog.Top - Me.grdReportLog.Left
            End If
        Catch ex As Exception
            Dim objException As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Sub frmReportLog_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Save_Form_Settings(Me)
        ' Makes any later selection change skip the reload.
        boolFormLoaded = False
    End Sub

    ''' <summary>
    ''' Deletes the row whose ID is read from cell 6 of the first selected grid row. With no row
    ''' selected, SelectedRows(0) throws, the Catch handles it and nothing is deleted.
    ''' </summary>
    Public Sub mnuDeleteSelected_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteSelected.Click
        Dim objLanguage As New BradaTo_Common.clsLanguage
        Dim strQuestion As String = objLanguage.MsgStringFrm(Me, "DelRec", "Do you really want to delete this record?")
        Dim strTitle As String = objLanguage.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
        Try
            If MessageBox.Show(strQuestion, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim objDB As New BradaTo_Common.clsDatabase
                objDB.ExecuteSQL_CE(objDB.ReportSDF, "DELETE FROM tblReportLog WHERE ID=" & Me.grdReportLog.SelectedRows(0).Cells(6).Value.ToString)
                Threading.Thread.Sleep(500)
                ' Reloads the grid so the deleted row disappears and the count in the caption
                ' updates.
                OpenLogRS()
            End If
        Catch ex As Exception
            Dim exc As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the rows matching the current filter. When every combo is at index 0 and no report
    ''' is being shown, the criteria stay empty and the whole table is deleted, matching a grid that
    ''' lists all rows.
    ''' </summary>
    Public Sub mnuDeleteFiltered_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteFiltered.Click
        Dim objLanguage As New BradaTo_Common.clsLanguage
        Dim strSQL As String = ""
        Dim strCriteria As String = ""
        Dim strQuestion As String = objLanguage.MsgStringFrm(Me, "DelFilter", "Do you really want to delete these records?")
        Dim strTitle As String = objLanguage.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
        Try
            If MessageBox.Show(strQuestion, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' The criteria are built the same way as in OpenLogRS, so the rows deleted are
                ' those the grid shows.
                If Me.cboUsers.SelectedIndex <> 0 Then
                    strCriteria = "WinUser=N'" & Me.cboUsers.Text.Replace("'", "''") & "'"
                End If
                If Me.cboReports.SelectedIndex <> 0 Then
                    If strCriteria <> "" Then strCriteria = strCriteria & " AND "
                    strCriteria = strCriteria & "ReportName=N'" & Me.cboReports.Text.Replace("'", "''") & "'"
                End If
                If Me.cboResults.SelectedIndex <> 0 Then
                    If strCriteria <> "" Then strCriteria = strCriteria & " AND "
                    strCriteria = strCriteria & "ResultText=N'" & Me.cboResults.Text.Replace("'", "''") & "'"
                End If
                ' While the grid shows the report that was passed in through pstrReportFile, that
                ' report name replaces the combo criteria, because the grid was filled with that
                ' filter alone.
                If strShownReport <> "" Then
                    strCriteria = "ReportName=N'" & strShownReport.Replace("'", "''") & "'"
                End If
                If strCriteria = "" Then
                    strSQL = "DELETE FROM tblReportLog"
                Else
                    strSQL = "DELETE FROM tblReportLog WHERE " & strCriteria
                End If
                Dim objDB As New BradaTo_Common.clsDatabase
                objDB.ExecuteSQL_CE(objDB.ReportSDF, strSQL)
                Threading.Thread.Sleep(500)
                OpenLogRS()
            End If
        Catch ex As Exception
            Dim exc As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row in the table, whatever the combos or the shown report.
    ''' </summary>
    Public Sub mnuDeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDeleteAll.Click
        Dim objLanguage As New BradaTo_Common.clsLanguage
        Dim strQuestion As String = objLanguage.MsgStringFrm(Me, "DelAll", "Do you really want to delete all records?")
        Dim strTitle As String = objLanguage.MsgTitleFrm(Me, "Confirm", "Confirm Delete")
        Try
            If MessageBox.Show(strQuestion, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim objDB As New BradaTo_Common.clsDatabase
                objDB.ExecuteSQL_CE(objDB.ReportSDF, "DELETE FROM tblReportLog")
                Threading.Thread.Sleep(500)
                OpenLogRS()
            End If
        Catch ex As Exception
            Dim exc As New BradaTo_Common.clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each combo change reloads the grid through OpenLogRS, which ignores calls made before Load
    ''' finishes or after the form closes.
    ''' </summary>
    Private Sub cboUsers_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboUsers.SelectedIndexChanged
        Me.OpenLogRS()
    End Sub

    Private Sub cboReports_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboReports.SelectedIndexChanged
        Me.OpenLogRS()
    End Sub

    Private Sub cboResults_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboResults.SelectedIndexChanged
        Me.OpenLogRS()
    End Sub

#End Region 

End Class
