' Lets the user view, edit and delete the server connection rows stored in tblServerInfo,
' optionally limited to one schedule. Load first purges blank rows, fills a DataTable through a
' SqlCeDataAdapter with a command builder, and binds it to the grid. Nothing is written back until
' the form closes, when one Update sends all pending edits and deletions. Each password lives in
' two grid cells: hidden cell 6 holds the real text, and cell 3 shows it either masked with
' asterisks or in plain form, depending on boolShowPass. Any path that changes cell 6 then
' refreshes cell 3 through MaskPass or PassChar.
#Region "Imports"
Imports BradaTo_Common
Imports System.Data.SqlServerCe
Imports System.Text
#End Region

Friend Class frmServerInfo
	''' <summary>
	''' Set by the caller before the form loads; a value above zero limits the grid to that schedule
	''' and is stamped into new rows, while zero or less lists every schedule.
	''' </summary>
	Public intSchedID As Integer
	''' <summary>
	''' Kept for the form's lifetime so FormClosed can write the table's pending changes back with
	''' the commands generated at load.
	''' </summary>
	Dim adServInf As SqlCeDataAdapter
	Dim dtServInf As New DataTable
	''' <summary>
	''' True while plain passwords are shown; decides whether edits and MaskPass put asterisks or
	''' the real text into cell 3.
	''' </summary>
	Dim boolShowPass As Boolean

	Private Sub frmServerInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Dim objLang As New clsLanguage
			Dim LangCol As Collection
			Dim CBServInf As SqlCeCommandBuilder

			'Language
			LangCol = objLang.Load_Language(Me, "")
			objLang.LoadContextMenu(mnuPop_Delete, LangCol)
			'Icon
			Me.Icon = My.Resources.BradaTo3_0
			'Change passwords hide-ability
			mnuHidePass.Visible = False
			'Take out blanks
			Call DeleteBlanks()

			'Hide some columns
			grdServerInfo.Columns(6).Visible = False
			grdServerInfo.Columns(7).Visible = False

			'Depending on what was clicked, change the SQL query and maybe 1 column
			Dim sqlData As String
			' The SchedID column is hidden when filtering, since every row then shares the same
			' value.
			If intSchedID > 0 Then
				sqlData = "SELECT ServerName,DatabaseName,UserID,UserPass,TableName,SchedID,ID FROM tblServerInfo WHERE SchedID=" & intSchedID & " ORDER BY ServerName"
				grdServerInfo.Columns(5).Visible = False
			Else
				sqlData = "SELECT ServerName,DatabaseName,UserID,UserPass,TableName,SchedID,ID FROM tblServerInfo ORDER BY ServerName"
			End If

			Dim objDatabase As New BradaTo_Common.clsDatabase
			Dim cnDatabase As SqlCeConnection
			cnDatabase = objDatabase.ReportSDF

			adServInf = New SqlCeDataAdapter(sqlData, cnDatabase)
			dtServInf = New DataTable
			adServInf.Fill(dtServInf)
			' The command builder supplies the insert, update and delete commands that Update
			' needs at close; closing the connection after Fill is fine because a data adapter
			' reopens a closed connection itself.
			CBServInf = New SqlCeCommandBuilder(adServInf)
			grdServerInfo.DataSource = dtServInf
			cnDatabase.Close()

			'Position form using registry settings
			Get_Form_Settings(Me)

			'Masking passwords
			MaskPass()

		Catch ex As Exception
			Dim objException As New clsException(ex, True, True, ToString())
		End Try
	End Sub
	''' <summary>
	''' Runs before the grid is filled, so purged rows never appear in it.
	''' </summary>
	Private Sub DeleteBlanks()
		Dim objDatabase As New BradaTo_Common.clsDatabase
		Dim objQueries As New BradaTo_Common.clsQueries
		objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, objQueries.qryDeleteBlankServerInfo)
	End Sub

	Private Sub frmServerInfo_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			' Sends every added, changed and deleted row to the database; if Load failed before
			' creating the adapter, the resulting error is not reported.
			adServInf.Update(dtServInf)
		Catch objException As Exception
			If Not adServInf Is Nothing Then
				Dim objEx As New clsException(objException, True, True, ToString())
			End If
		End Try
		Save_Form_Settings(Me)
	End Sub


#Region "Grid Pop Up Menu"
	Public Sub mnuDelete_Selected_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete_Selected.Click
		Try
			Dim objLang As New clsLanguage
			If MessageBox.Show(objLang.MsgStringFrm(Me, "DelSel", "Do you really want to delete this record?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
				' The count is read once; each Delete drops that row from the bound view, so index
				' 0 always points at the next still-selected row.
				For intCount As Integer = 0 To grdServerInfo.SelectedRows.Count - 1
					CType(grdServerInfo.SelectedRows(0).DataBoundItem, DataRowView).Row.Delete()
				Next
			End If
		Catch objException As Exception
			Dim ObjError As New clsException(objException, True, True, ToString())
		End Try
	End Sub

	Public Sub mnuDelete_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete_All.Click
		Try
			Dim objLang As New clsLanguage
			If MessageBox.Show(objLang.MsgStringFrm(Me, "DelAll", "Do you really want to delete all records?"), "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
				' Select returns a separate array, so rows can be marked deleted without altering
				' the collection being enumerated; they leave the database only when the form
				' closes.
				For Each Row As DataRow In dtServInf.Select()
					Row.Delete()
				Next
			End If
		Catch objException As Exception
			Dim ObjError As New clsException(objException, True, True, ToString())
		End Try
	End Sub

	Public Sub mnuDelete_ChangePasswords_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete_ChangePasswords.Click
		Try
			Dim objLang As New clsLanguage
			Dim strNewPass As String
			Dim strOldPass As String = InputBox(objLang.MsgStringFrm(Me, "InputOrig", "Enter the original password"))
			strNewPass = InputBox(objLang.MsgStringFrm(Me, "InputNew", "Enter the new password"))

			' Both answers must be non-empty, and a cancelled InputBox also returns an empty
			' string.
			If Not (strOldPass = "") And Not (strNewPass = "") Then
				Dim strMsg As String = objLang.MsgStringFrm(Me, "ChangePW1", "Do you want to change all passwords matching:") & _
										ControlChars.NewLine & ControlChars.NewLine & _
										objLang.MsgStringFrm(Me, "ChangePW2", "Original:") & ControlChars.Tab & strOldPass & ControlChars.NewLine & _
										objLang.MsgStringFrm(Me, "ChangePW3", "To:") & ControlChars.Tab & strNewPass

				If MessageBox.Show(strMsg, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
					Dim intCount As Integer
					Dim intRowsUpdated As Integer
					' Stops one short of the last grid row and matches against the real passwords
					' in cell 6; with old 'abc', new 'xyz' and two rows holding 'abc', both are
					' set and 2 is reported.
					For intCount = 0 To grdServerInfo.Rows.Count - 2
						If grdServerInfo.Rows(intCount).Cells(6).Value.ToString = strOldPass Then
							grdServerInfo.Rows(intCount).Cells(6).Value = strNewPass
							intRowsUpdated = intRowsUpdated + 1
						End If
					Next
					' Refreshes cell 3 so the changed rows show the new mask or text.
					MaskPass()

					MessageBox.Show(intRowsUpdated & " " & objLang.MsgStringFrm(Me, "ChangePW4", "Record(s) were updated."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
			Else
				MessageBox.Show(objLang.MsgStringFrm(Me, "ChangePW5", "Please enter valid passwords."), "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End If
		Catch objException As Exception
			Dim objError As New clsException(objException, True, True, ToString())
		End Try

	End Sub

#End Region


	Private Sub grdServerInfo_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdServerInfo.CellEndEdit
		Try
			If e.ColumnIndex = 3 Then
				If grdServerInfo.Rows(e.RowIndex).Cells(3).Value Is Nothing Then
					grdServerInfo.Rows(e.RowIndex).Cells(6).Value = ""
				Else
					Dim strPass As String = grdServerInfo.Rows(e.RowIndex).Cells(3).Value.ToString
					' Text that begins or ends with an asterisk is taken to be the existing mask
					' and is not copied, so only freshly typed text replaces the stored password.
					If Not strPass.StartsWith("*") And Not strPass.EndsWith("*") Then
						grdServerInfo.Rows(e.RowIndex).Cells(6).Value = strPass
						If Not boolShowPass Then
							grdServerInfo.Rows(e.RowIndex).Cells(3).Value = PassChar(grdServerInfo.Rows(e.RowIndex).Cells(6).Value.ToString)
						End If
					End If
				End If
			End If

			'Put in ID
			If grdServerInfo.Rows(e.RowIndex).Cells(5).Value.ToString = "" Then
				' New rows get the form's schedule ID; when intSchedID is zero this writes '0'.
				grdServerInfo.Rows(e.RowIndex).Cells(5).Value = intSchedID.ToString
			End If

		Catch objException As Exception
			Dim objError As New BradaTo_Common.clsException(objException, True, True, ToString())
		End Try

	End Sub

	Private Sub mnuShowPass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowPass.Click
		boolShowPass = True
		Dim intCount As Integer
		For intCount = 0 To grdServerInfo.Rows.Count - 1
			' Unlike MaskPass, this runs over every grid row, copying the real text straight into
			' the display cell.
			grdServerInfo.Rows(intCount).Cells(3).Value = grdServerInfo.Rows(intCount).Cells(6).Value
		Next
		mnuHidePass.Visible = True
		mnuShowPass.Visible = False
	End Sub

	Private Sub mnuHidePass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHidePass.Click
		boolShowPass = False
		MaskPass()
		mnuHidePass.Visible = False
		mnuShowPass.Visible = True
	End Sub
	Private Sub MaskPass()
		Dim intCount As Integer
		For intCount = 0 To grdServerInfo.Rows.Count - 2
			' Rows with no stored password keep whatever cell 3 already holds.
			If Not grdServerInfo.Rows(intCount).Cells(6).Value.ToString = "" Then
				If Not boolShowPass Then
					grdServerInfo.Rows(intCount).Cells(3).Value = PassChar(grdServerInfo.Rows(intCount).Cells(6).Value.ToString)
				Else
					grdServerInfo.Rows(intCount).Cells(3).Value = grdServerInfo.Rows(intCount).Cells(6).Value
				End If
			End If
		Next
	End Sub

	Private Function PassChar(ByVal strPass As String) As String
		Dim strHidden As New StringBuilder
		Try
			Dim intCount As Integer
			' Writes one asterisk per character, so 'abc' becomes '***' and the mask length
			' matches the password.
			For intCount = 0 To strPass.Length - 1
				strHidden.Append("*")
			Next
		Catch objException As Exception
			Dim objError As New BradaTo_Common.clsException(objException, True, True, ToString())
		End Try
		Return strHidden.ToString
	End Function
End Class
