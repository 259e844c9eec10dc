' Reads a CSV file into a DataTable through the Jet OLE DB text driver, lets the user choose which
' columns hold the name and the email, and merges those rows into tblMyContacts in the SQL CE
' database. On load the file is read assuming a header row, and both combo boxes are filled from
' the column captions. The header flag and the chosen column indexes are then restored from
' settings stored per file. On OK the file is read again with the chosen header setting before the
' merge, and on success the choices are saved. pstrFilePath must be set before the form loads.
Imports Microsoft
Imports System.Data.Common
Imports System.IO
Imports BradaTo_Common

Friend Class frmImportSettings
	''' <summary>
	''' Full path of the CSV to import. Load_CSV_RS returns False when no file exists there.
	''' </summary>
	Public pstrFilePath As String
	''' <summary>
	''' Replaced on every Load_CSV_RS call. The combo box indexes are used as column positions in
	''' this table.
	''' </summary>
	Dim dtCSV_Contacts As DataTable
	Dim strCSV_File As String

	Private Sub frmImportSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Dim objLanguage As New clsLanguage
			objLanguage.Load_Language(Me, "") ' load the language messages 

			' The first read always uses a header, so the captions come from the first line. The
			' restored checkbox does not rebuild the lists.
			If Load_CSV_RS(True) Then
				Load_Field_Names()
				chkHasHeader.CheckState = GetSetting(pstrAppTitle, "Settings", Me.Name & "_" & strCSV_File & "_HasHeader", "1")

				'load last settings if they exist
				If cboNameField.Items.Count > GetSetting(pstrAppTitle, "Settings", Me.Name & "_" & strCSV_File & "_NameField", "0") Then cboNameField.SelectedIndex = GetSetting(pstrAppTitle, "Settings", Me.Name & "_" & strCSV_File & "_NameField", "0")
				' A saved index is applied only while it is below the item count. For example, a
				' saved 3 is ignored when the file has 3 columns.
				If cboEmailField.Items.Count > GetSetting(pstrAppTitle, "Settings", Me.Name & "_" & strCSV_File & "_EmailField", "0") Then cboEmailField.SelectedIndex = GetSetting(pstrAppTitle, "Settings", Me.Name & "_" & strCSV_File & "_EmailField", "0")

			Else
				Dim strMsg As String
				strMsg = pstrAppTitle & " " & objLanguage.MsgStringFrm(Me, "Error1", "can't read the file:") & vbNewLine & strCSV_File & vbNewLine & vbNewLine
				strMsg = strMsg & objLanguage.MsgStringFrm(Me, "Error2", "It may be open by another application or not a valid CSV file.")
				MessageBox.Show(strMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				' OK stays disabled when the file is missing, unreadable, or has no data rows.
				cmdOK.Enabled = False
			End If
		Catch ex As Exception
			Dim objException As New clsException(ex, True, True, Me.ToString)
		End Try
	End Sub

	''' <summary>
	''' Data Source is the folder and the file is queried as a table. HDR decides whether the first
	''' line gives captions or is read as data. Any exception becomes False.
	''' </summary>
	Private Function Load_CSV_RS(ByRef boolHasHeader As Boolean) As Boolean
		Try
			If My.Computer.FileSystem.FileExists(pstrFilePath) Then
				Dim objMisc As New clsMiscFunctions

				Dim strPath As String = objMisc.GetPath(pstrFilePath, True)
				strCSV_File = objMisc.GetFileName(pstrFilePath, False)
				Dim DBConnection As OleDb.OleDbConnection

				If boolHasHeader Then
					DBConnection = New OleDb.OleDbConnection(("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & (strPath & ";Extended Properties=""Text;HDR=Yes;""")))
				Else
					DBConnection = New OleDb.OleDbConnection(("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & (strPath & ";Extended Properties=""Text;HDR=No;""")))
				End If

				Dim DBAdapter As New OleDb.OleDbDataAdapter(("SELECT * FROM [" & (strCSV_File & "]")), DBConnection)
				dtCSV_Contacts = New DataTable
				DBAdapter.Fill(dtCSV_Contacts)

				' A file holding only a header line gives zero rows and counts as a failure.
				If dtCSV_Contacts.Rows.Count > 0 Then
					Return True
				Else
					Return False
				End If
			Else
				Return False
			End If

		Catch ex As Exception
			Return False
		End Try


	End Function

	Private Sub Load_Field_Names()
		Try
			cboNameField.Items.Clear()

			For n As Integer = 0 To dtCSV_Contacts.Columns.Count - 1
				cboNameField.Items.Add(dtCSV_Contacts.Columns(n).Caption)
				cboEmailField.Items.Add(dtCSV_Contacts.Columns(n).Caption)

			Next
		Catch ex As Exception
			Dim objException As New clsException(ex, True, True, Me.ToString)
		End Try
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Try
			Dim objDatabase As New clsDatabase
			Dim objLanguage As New clsLanguage
			' The re-read honours the checkbox. The column count is unchanged, so the selected
			' indexes still match.
			If Load_CSV_RS(chkHasHeader.Checked) Then
				If Not cboNameField.Text = "" And Not cboEmailField.Text = "" And Not cboNameField.Text = cboEmailField.Text Then
					Cursor.Current = Cursors.WaitCursor
					Me.Visible = False


					Dim intNameField As Integer = cboNameField.SelectedIndex
					Dim intEmailField As Integer = cboEmailField.SelectedIndex

					' The progress maximum is the total CSV row count. Prog_Inc runs for skipped
					' rows too, so the bar still reaches the end.
					Prog_Start(dtCSV_Contacts.Rows.Count, "Importing contacts", "")

					Dim daContacts As New SqlServerCe.SqlCeDataAdapter(("SELECT * FROM tblMyContacts"), objDatabase.ReportSDF)
					Dim dtContacts As New DataTable
					daContacts.Fill(dtContacts)
					If chkDeleteConacts.CheckState = CheckState.Checked Then
						' Existing rows are only marked as deleted here, so every CSV row is then
						' added as new and the deletes are written after the inserts.
						For Each drOld As DataRow In dtContacts.Rows
							drOld.Delete()
						Next
					End If
					Dim sCmdBuilder As New SqlServerCe.SqlCeCommandBuilder(daContacts)

					For Each dr As DataRow In dtCSV_Contacts.Rows
						' Rows with an empty email are skipped.
						If Not dr(intEmailField).ToString = "" Then
							Prog_Cap("Importing: " & dr(intNameField).ToString)
							Dim boolFound As Boolean = False

							For Each dr2 As DataRow In dtContacts.Rows
								' Deleted rows are passed over, so with the delete option every
								' CSV email is added again. A duplicate email later in the CSV
								' matches the row added earlier and only overwrites its name.
								If dr2.RowState <> DataRowState.Deleted AndAlso dr2.Item("Email").ToString = dr(intEmailField).ToString Then
									boolFound = True
									dr2.Item("Name") = dr(intNameField)
								End If
							Next

							If Not boolFound Then
								Dim drNew As DataRow = dtContacts.NewRow
								drNew.Item("Name") = dr(intNameField)
								drNew.Item("Email") = dr(intEmailField)
								' Imported contacts start with Deactivate set to 0.
								drNew.Item("Deactivate") = 0
								dtContacts.Rows.Add(drNew)
							End If
						End If
						Prog_Inc(1, "")
					Next
					' All updates and inserts are written first, then any deletes, using the commands
					' built from the SELECT above.
					daContacts.Update(dtContacts.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent))
					daContacts.Update(dtContacts.Select("", "", DataViewRowState.Deleted))

					Prog_Stop()

					' Settings are saved only after both updates succeed, so a failed import keeps
					' the previous choices.
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_" & strCSV_File & "_HasHeader", ChkSt(chkHasHeader.CheckState))
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_" & strCSV_File & "_NameField", cboNameField.SelectedIndex.ToString)
					SaveSetting(pstrAppTitle, "Settings", Me.Name & "_" & strCSV_File & "_EmailField", cboEmailField.SelectedIndex.ToString)

					' The form closes before the success message appears.
					Me.Close()
					MessageBox.Show(objLanguage.MsgStringFrm(Me, "Import", "The import was successfully completed."), "Import complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Else
					MessageBox.Show(objLanguage.MsgStringFrm(Me, "Select", "Please select the field names for the name and email address and make sure they are not the same field"), "Select Fields", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			Else
				MessageBox.Show(pstrAppTitle & " " & objLanguage.MsgStringFrm(Me, "Error1", "can't read the file:") & vbNewLine & strCSV_File & vbNewLine & vbNewLine & objLanguage.MsgStringFrm(Me, "Error2", "It may be open by another application or not a valid CSV file."), "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End If
		Catch ex As Exception
			Dim objException As New clsException(ex, True, True, Me.ToString)
		Finally
			' Resets the wait cursor on every path, including exceptions.
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Cancel closes without importing or saving any settings.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
End Class
