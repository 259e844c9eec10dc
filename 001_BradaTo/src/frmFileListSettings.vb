' Lets the user pick where the main form gets its report folders: recent mode, stored as an empty
' value, or an explicit comma-separated folder list, read and written with GetSetting/SaveSetting
' under "Settings". The caller sets pboolTreeView before the form loads, and that flag picks the
' key the load and apply handlers share. The folder list has two views stacked on top of each
' other, a list box and a free-text box, and chkAdvanced swaps which one is visible. Add, clear
' and delete update both views. Toggle_Objects matches the editing controls to the option buttons.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports BradaTo_Common
Friend Class frmFileListSettings
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Must be set before Load runs. False selects the report-list folder key and True the
	''' tree-view key.
	''' </summary>
	Public pboolTreeView As Boolean
	''' <summary>
	''' Chosen in Load and reused by Apply, so Apply relies on Load having run first.
	''' </summary>
	Dim pstrRegKey As String

	Private Sub frmFileListSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Try
			Dim objLanguage As New clsLanguage()
			Call objLanguage.Load_Language(Me, "")

			If pboolTreeView = False Then
				pstrRegKey = "frmMain_ReportListFolder"
			Else
				pstrRegKey = "frmMain_TreeViewFolders"
			End If

			' The stored string is converted straight to a CheckState, so the default "0" gives
			' Unchecked.
			chkFolderNameOnly.CheckState = CType(GetSetting(pstrAppTitle, "Settings", "frmMain_FolderNameOnly", "0"), System.Windows.Forms.CheckState)

			Dim strDirectoryList As String = GetSetting(pstrAppTitle, "Settings", pstrRegKey, "")
			Dim arrDirectori As String()
			Dim strDir As String

			' An empty stored list means recent mode, so the option buttons show the saved state
			' before Toggle_Objects runs.
			If strDirectoryList = "" Then
				optRecent.Checked = True
			Else
				optDir.Checked = True
			End If

			' VB Split of an empty string returns one empty element, so an empty setting is not
			' added to the list.
			arrDirectori = Split(strDirectoryList, ",")
			lstDirectories.Items.Clear()

			If strDirectoryList <> "" Then
				For Each strDir In arrDirectori
					lstDirectories.Items.Add(Trim(strDir))
				Next strDir
			End If
			txtDirectories.Text = strDirectoryList

			Call Toggle_Objects()

			' The list box is laid exactly over the text box, so swapping views with chkAdvanced
			' moves nothing. The form opens in list view.
			With lstDirectories
				.Top = txtDirectories.Top
				.Left = txtDirectories.Left
				.Width = txtDirectories.Width
				.Height = txtDirectories.Height
			End With

			lstDirectories.Visible = True
			txtDirectories.Visible = False

		Catch ex As Exception
			Dim objException As New clsException(ex, True, True, ToString)
		End Try

	End Sub

	Private Sub cmdAddDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddDir.Click
		Try
			Dim objLanguage As New clsLanguage()
			Dim strDir As String
			strDir = ""
			Dim FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

			FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
			With FolderBrowserDialog1
				.Description = objLanguage.LoadLangString(Me, "BrowseFolder", "Browse for report folder")
				.RootFolder = System.Environment.SpecialFolder.Desktop
				' Any result other than Cancel takes the selected path. An empty path leaves
				' strDir empty, so nothing is added.
				If .ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
					strDir = .SelectedPath
				End If
			End With

			If strDir <> "" Then
				lstDirectories.Items.Add(strDir)

				' Appending with a comma keeps the text in the format Load splits. For example,
				' "C:\A" plus a newly added "C:\B" gives "C:\A,C:\B".
				If txtDirectories.Text = "" Then
					txtDirectories.Text = strDir
				Else
					txtDirectories.Text = txtDirectories.Text & "," & strDir
				End If
			End If

		Catch ex As Exception
			Dim objException As New clsException(ex, True, True, ToString)
		End Try


	End Sub

	''' <summary>
	''' Recent mode makes the folder editors read-only and grey. The list box itself stays enabled.
	''' </summary>
	Private Sub Toggle_Objects()

		If optRecent.Checked = True Then
			txtDirectories.ReadOnly = True
			txtDirectories.BackColor = System.Drawing.SystemColors.ButtonFace

			cmdAddDir.Enabled = False
			cmdClearDir.Enabled = False

			chkFolderNameOnly.Enabled = False
		Else
			txtDirectories.ReadOnly = False
			txtDirectories.BackColor = System.Drawing.SystemColors.Window

			cmdAddDir.Enabled = True
			cmdClearDir.Enabled = True

			chkFolderNameOnly.Enabled = True
		End If
	End Sub

	Private Sub cmdClearDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearDir.Click
		' Empties both views, so an Apply in list view that follows shows the warning instead of
		' saving.
		txtDirectories.Text = ""
		lstDirectories.Items.Clear()
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' Apply runs first so OK saves. The form still closes when Apply only showed the warning
		' and stored nothing.
		Call cmdApply_Click(cmdApply, New System.EventArgs())
		Me.Close()
	End Sub

	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		Dim strDirectoryList As String
		Dim strDirectory As String

		Try
			Dim objLanguage As New clsLanguage()
			strDirectoryList = ""

			If optRecent.Checked = True Then
				' Recent mode writes an empty list and returns before the folder-name-only flag is
				' written, so that flag keeps its earlier stored value.
				SaveSetting(pstrAppTitle, "Settings", pstrRegKey, "")
				Exit Sub
			Else
				' Only the visible control is saved. The list and the text box agree after Add,
				' Clear and Delete, and the list is rebuilt from typed text when it is shown again.
				If lstDirectories.Visible = True Then
					' Items are joined with commas, so items "A" and "B" give "A,B", the same
					' format the delete handler builds with String.Join.
					If lstDirectories.Items.Count > 0 Then
						For Each strDirectory In lstDirectories.Items
							If strDirectoryList = "" Then
								strDirectoryList = strDirectory.ToString
							Else
								strDirectoryList = strDirectoryList & "," & strDirectory.ToString
							End If
						Next strDirectory
						SaveSetting(pstrAppTitle, "Settings", pstrRegKey, strDirectoryList)
					Else
						' With no folders nothing is stored for the key, but execution goes on and
						' the folder-name-only flag is still written.
						Call System.Windows.Forms.MessageBox.Show(objLanguage.MsgStringFrm(Me, "Apply", "Please select a directory with your report files."), "", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
					End If
				ElseIf txtDirectories.Text <> "" Then
					SaveSetting(pstrAppTitle, "Settings", pstrRegKey, txtDirectories.Text)
				Else
					Call System.Windows.Forms.MessageBox.Show(objLanguage.MsgStringFrm(Me, "Apply", "Please select a directory with your report files."), "", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
				End If
			End If

			' The check state passes through ChkSt before storing. This is reached in directory
			' mode whether or not the folder list was saved.
			SaveSetting(pstrAppTitle, "Settings", "frmMain_FolderNameOnly", ChkSt(chkFolderNameOnly.CheckState))

		Catch ex As Exception
			Dim objException As New clsException(ex, True, True, ToString)
		End Try

	End Sub

	Private Sub lstDirectories_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDirectories.DoubleClick
		' Shows the text of the selected folder in a message box.
		Call System.Windows.Forms.MessageBox.Show(lstDirectories.Text, "", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
	End Sub

	Private Sub lstDirectories_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstDirectories.KeyUp

		Select Case eventArgs.KeyCode
			Case System.Windows.Forms.Keys.Delete
				' Only the item at SelectedIndex is removed.
				If lstDirectories.SelectedItems.Count > 0 Then
					' The text box is rebuilt from the list so both views keep the same folders.
					Call lstDirectories.Items.RemoveAt(lstDirectories.SelectedIndex)
					Dim strItems As New System.Collections.Generic.List(Of String)
					For Each objItem As Object In lstDirectories.Items
						strItems.Add(objItem.ToString)
					Next
					txtDirectories.Text = String.Join(",", strItems.ToArray())
				End If
		End Select

	End Sub

	''' <summary>
	''' Refreshes the enabled state after a click on either option button.
	''' </summary>
	Private Sub optDir_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optDir.MouseUp
		Call Toggle_Objects()
	End Sub

	Private Sub optRecent_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optRecent.MouseUp
		Call Toggle_Objects()
	End Sub

	Private Sub chkAdvanced_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAdvanced.CheckedChanged

		' Runs on every real toggle, by mouse or keyboard, and reads the new state.
		If chkAdvanced.CheckState = System.Windows.Forms.CheckState.Checked Then
			txtDirectories.Visible = True
			lstDirectories.Visible = False
		Else
			' The list is rebuilt from the text box so typed folders are shown and saved.
			lstDirectories.Items.Clear()
			If txtDirectories.Text <> "" Then
				For Each strDir As String In Split(txtDirectories.Text, ",")
					' Trim drops spaces around each entry, so "A, B" becomes "A" and "B". The
					' empty-text check stops Split from adding one blank entry.
					lstDirectories.Items.Add(Trim(strDir))
				Next
			End If
			txtDirectories.Visible = False
			lstDirectories.Visible = True
		End If

	End Sub
End Class
