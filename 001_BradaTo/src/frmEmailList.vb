' Manages named email lists kept in a SQL Server Compact database. Each list is a row in
' tblEmailListMain that holds either a file path in ListFile or, when that is empty, address rows
' in tblEmailListContacts keyed by the list's ID. Selecting a name loads that row's ID into
' intListID and fills either the file box or the address box. Save, delete and the contact queries
' all act on intListID, so it must belong to the selected list before they run. ToggleMode
' switches between view and edit mode through New, Edit, Save and Cancel, and ToggleItems shows
' the file controls or the address controls depending on the checked option.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports System.Data
Friend Class frmEmailList
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' ID of the list last loaded by a selection change. It keeps its old value when a lookup finds
    ''' no row.
    ''' </summary>
    Private intListID As Integer

    ''' <summary>
    ''' FillListBox selects the first list, which raises SelectedIndexChanged and loads that list
    ''' before the layout and view-mode steps below run.
    ''' </summary>
    Private Sub frmEmailList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            'Set icon
            Me.Icon = My.Resources.BradaTo3_0

            Dim objLanguage As New BradaTo_Common.clsLanguage

            'Set form caption
            objLanguage.Load_Language(Me, "")

            'Get settings
            Get_Form_Settings(Me)

            'Fill listbox
            Call FillListBox()

            'Set same positions
            txtAddEmail.Top = cmdBrowse.Top
            ' The add button is set one pixel higher than the text box beside it.
            cmdAddEmail.Top = txtAddEmail.Top - 1
            lstEmails.Top = txtFileName.Top
            ' Save and Cancel take the places of New and Edit. ToggleMode shows only one button of
            ' each pair at a time, so each pair shares one spot.
            cmdSave.Left = cmdNew.Left
            cmdCancel.Left = cmdEdit.Left

            'Set toggle mode
            Call Me.ToggleMode(False)

            'Toggle items
            Call Me.ToggleItems()

        Catch ex As Exception
            ' The error, the two flags and the form's ToString text are handed to the shared
            ' exception class. Every handler in this form ends this way.
            Dim clsErr As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lists only the names. The details of a list are loaded when one of them is selected.
    ''' </summary>
    Private Sub FillListBox()
        Try

            'Fill listbox with email lists
            Dim objDatabase As New BradaTo_Common.clsDatabase
            Dim objPopulate As New clsPopulateObject
            With objPopulate
                .ListBox = lstEmailList
                .FieldName = "ListName"
                .SQL_Statement = "SELECT ListName FROM tblEmailListMain"
                .ConnectionCE = objDatabase.ReportSDF
                .Populate()
            End With
            ' Selecting index 0 raises SelectedIndexChanged, which sets intListID and the detail
            ' boxes. With no lists, nothing is selected and nothing is loaded.
            If lstEmailList.Items.Count > 0 Then
                lstEmailList.SetSelected(0, True)
            End If

        Catch ex As Exception
            Dim clsErr As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the main row for the selected name and then shows either its file path or its sorted
    ''' addresses.
    ''' </summary>
    Private Sub lstEmailList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstEmailList.SelectedIndexChanged
        Try

            'Fill email list(s)
            Dim objDatabase As New BradaTo_Common.clsDatabase

            'Get main list
            Dim cmdEmailListMain As New System.Data.SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailListMain WHERE ListName=N'" & lstEmailList.Text.Replace("'", "''") & "'", objDatabase.ReportSDF)
            Dim tblEmailListMain As New DataTable
            cmdEmailListMain.Fill(tblEmailListMain)
            ' Only the first matching row is used. The name was matched with its single quotes
            ' doubled, so a name such as O'Neil finds its stored row. If nothing matches, the
            ' boxes and intListID are left unchanged.
            If tblEmailListMain.Rows.Count > 0 Then
                With tblEmailListMain.Rows(0)
                    intListID = .Item("ID")
                    'Check if it is from file or database
                    If .Item("ListFile").ToString <> "" Then
                        ' A non-empty ListFile makes this a file-backed list. The address box is
                        ' cleared so that addresses from a previously shown list do not remain.
                        optFile.Checked = True
                        txtFileName.Text = .Item("ListFile").ToString
                        lstEmails.Items.Clear()
                    Else
                        ' A database-backed list gets its addresses from the contacts rows with
                        ' the same ID, ordered by address.
                        optDatabase.Checked = True

                        'Get contacts
                        Dim cmdEmailListCont As New System.Data.SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailListContacts WHERE ID=" & intListID & " ORDER BY ContEmail", objDatabase.ReportSDF)
                        Dim tblEmailListCont As New DataTable
                        cmdEmailListCont.Fill(tblEmailListCont)
                        lstEmails.Items.Clear()
                        For Each rowRow As DataRow In tblEmailListCont.Rows
                            lstEmails.Items.Add(rowRow.Item("ContEmail").ToString)
                        Next
                        ' Clearing the path keeps a stale file name from showing when the user
                        ' switches to file mode.
                        txtFileName.Text = ""
                    End If
                End With
            End If

            'Toggle items
            Call Me.ToggleItems()

        Catch ex As Exception
            Dim clsErr As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub cmdAddEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddEmail.Click
        Try

            'Add email address
            If txtAddEmail.Text.Contains("@") And txtAddEmail.Text.Contains(".") Then
                'Add email address
                lstEmails.Items.Add(txtAddEmail.Text.Trim)
                txtAddEmail.Text = ""
                ' Focus returns to the box so the next address can be typed right away.
                txtAddEmail.Focus()
            Else
                'Language
                Dim objLanguage As New BradaTo_Common.clsLanguage
                MessageBox.Show(objLanguage.MsgStringFrm(Me, "EnterEmail", "Please enter an email address."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Dim clsErr As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling or leaving the name blank returns "" from InputBox, and nothing happens.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Try

            'Add new list
            Dim objDatabase As New BradaTo_Common.clsDatabase
            Dim objMiscFunctions As New BradaTo_Common.clsMiscFunctions
            Dim objLanguage As New BradaTo_Common.clsLanguage
            Dim strName As String = InputBox(objLanguage.MsgStringFrm(Me, "EnterName", "Enter the list name."))
            If strName <> "" Then
                'Check for duplicates
                Dim cmdEmailList As New System.Data.SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailListMain WHERE ListName=N'" & strName.Replace("'", "''") & "'", objDatabase.ReportSDF)
                Dim tblEmailList As New DataTable
                cmdEmailList.Fill(tblEmailList)
                ' The command builder creates the INSERT that Update uses from the adapter's
                ' SELECT, so it has to exist before Update is called.
                Dim cm As New System.Data.SqlServerCe.SqlCeCommandBuilder(cmdEmailList)
                ' An empty result from the name query means the name is not in use yet.
                If tblEmailList.Rows.Count = 0 Then
                    'Add new record
                    Dim nuRow As DataRow
                    nuRow = tblEmailList.NewRow
                    nuRow.Item("ListName") = strName
                    ' WinUser records the current user on the new row.
                    nuRow.Item("WinUser") = objMiscFunctions.CurrentUser
                    tblEmailList.Rows.Add(nuRow)
                    cmdEmailList.Update(tblEmailList)
                    ' The new name is added at the end and then selected. That raises
                    ' SelectedIndexChanged, which reads the saved row back and sets intListID to
                    ' its ID before edit mode starts.
                    lstEmailList.Items.Add(strName)
                    'Select last item in list
                    lstEmailList.SetSelected(lstEmailList.Items.Count - 1, True)

                    'Set toggle mode
                    Call Me.ToggleMode(True)
                Else
                    MessageBox.Show(objLanguage.MsgStringFrm(Me, "Duplicate", "That name already exists."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            Dim clsErr As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try

            'Save email list
            Dim objDatabase As New BradaTo_Common.clsDatabase
            ' Database mode replaces every contact row of intListID and clears ListFile. File mode
            ' deletes the contacts and stores the path. After either save, a list holds only one
            ' kind of source.
            Dim objLanguage As New BradaTo_Common.clsLanguage

            'Check if it is source is database or file
            If optDatabase.Checked Then
                'Add email address if user did not press enter after typing it in
                If txtAddEmail.Text.Contains("@") And txtAddEmail.Text.Contains(".") Then
                    'Add email address
                    lstEmails.Items.Add(txtAddEmail.Text.Trim)
                    ' An address still sitting in the text box is added here, so it is saved
                    ' without the add button being pressed.
                    txtAddEmail.Text = ""
                End If

                'Check if there are any emails
                If lstEmails.Items.Count > 0 Then
                    'Delete existing email inside database
                    objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "DELETE FROM tblEmailListContacts WHERE ID=" & intListID)
                    'Insert items
                    Dim intCount As Integer
                    ' intCount starts at 0, so three addresses are inserted from indexes 0, 1 and
                    ' 2 in their box order. Duplicate entries in the box become duplicate rows.
                    Do Until intCount = lstEmails.Items.Count
                        'Insert
                        objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "INSERT INTO tblEmailListContacts (ID,ContEmail) VALUES (" & intListID & ",N'" & lstEmails.Items(intCount).ToString.Replace("'", "''") & "')")
                        intCount += 1
                    Loop
                    ' ListFile is emptied so that the next load treats the list as
                    ' database-backed.
                    objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "UPDATE tblEmailListMain SET ListFile='' WHERE ID=" & intListID)

                    'Toggle mode
                    Call Me.ToggleMode(False)
                Else
                    ' With no addresses the database is left untouched and the form stays in edit
                    ' mode.
                    MessageBox.Show(objLanguage.MsgStringFrm(Me, "EnterEmail", "Please enter an email address."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                'Check if file exists
                If txtFileName.Text <> "" And My.Computer.FileSystem.FileExists(txtFileName.Text) Then
                    'Delete existing email inside database
                    objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "DELETE FROM tblEmailListContacts WHERE ID=" & intListID)
                    'Update file name
                    objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "UPDATE tblEmailListMain SET ListFile=N'" & txtFileName.Text.Replace("'", "''") & "' WHERE ID=" & intListID)

                    'Toggle mode
                    Call Me.ToggleMode(False)
                Else
                    ' A blank or missing path saves nothing, and the form stays in edit mode.
                    MessageBox.Show(objLanguage.MsgStringFrm(Me, "SelectFile", "Please select a file."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            Dim clsErr As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resizing is skipped while minimized, because sizes taken from that client area would be
    ''' useless.
    ''' </summary>
    Private Sub frmEmailList_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        'Resize controls
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        ' Each list keeps an 11-pixel margin from the bottom and right edges of the client area.
        lstEmailList.Height = Me.ClientRectangle.Height - lstEmailList.Top - 11
        lstEmails.Height = Me.ClientRectangle.Height - lstEmails.Top - 11
        lstEmails.Width = Me.ClientRectangle.Width - lstEmails.Left - 11
        txtFileName.Width = lstEmails.Width
        lblNotes.Width = txtFileName.Width
        ' The add button lines up with the right edge of the address list, and the text box fills
        ' the rest less a 3-pixel gap. For example, a list width of 300 and a button width of 75
        ' give a text box width of 222.
        cmdAddEmail.Left = lstEmails.Left + lstEmails.Width - cmdAddEmail.Width
        txtAddEmail.Width = lstEmails.Width - cmdAddEmail.Width - 3
    End Sub

    Private Sub lstEmailList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstEmailList.DoubleClick
        Try

            'Change list name
            Dim strNewName As String
            Dim strOldName As String = lstEmailList.Text
            Dim objLanguage As New BradaTo_Common.clsLanguage
            ' The rename is ignored if the result is blank or the same as the old name.
            strNewName = InputBox(objLanguage.MsgStringFrm(Me, "ChangeName", "Change the list name."), "", strOldName)
            If strNewName <> "" And strOldName <> strNewName Then
                Dim objDatabase As New BradaTo_Common.clsDatabase
                objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "UPDATE tblEmailListMain SET ListName=N'" & strNewName.Replace("'", "''") & "' WHERE ListName=N'" & strOldName.Replace("'", "''") & "'")
                ' The renamed entry is removed and added again at the end. Selecting it then
                ' reloads its row through SelectedIndexChanged.
                lstEmailList.Items.RemoveAt(lstEmailList.SelectedIndex)
                lstEmailList.Items.Add(strNewName)

                'Select last item in list
                lstEmailList.SetSelected(lstEmailList.Items.Count - 1, True)
            End If

        Catch ex As Exception
            Dim clsErr As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub lstEmailList_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstEmailList.KeyUp
        Try

            'Delete selection
            Dim objLanguage As New BradaTo_Common.clsLanguage
            ' This only works in view mode, because ToggleMode disables this list during editing,
            ' and only while a list is selected.
            If lstEmailList.Enabled And lstEmailList.SelectedItems.Count > 0 Then
                If eventArgs.KeyCode = Keys.Delete Then
                    If MessageBox.Show(objLanguage.MsgStringFrm(Me, "ConfirmDel", "Do you want to delete this list?"), pstrAppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Dim objDatabase As New BradaTo_Common.clsDatabase
                        ' Deletion goes by intListID, which the selection loaded for this same
                        ' list. Both the main row and its contacts are removed.
                        objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "DELETE FROM tblEmailListMain WHERE ID=" & intListID)
                        objDatabase.ExecuteSQL_CE(objDatabase.ReportSDF, "DELETE FROM tblEmailListContacts WHERE ID=" & intListID)
                        lstEmailList.Items.RemoveAt(lstEmailList.SelectedIndex)

                        'Select first item in list
                        If lstEmailList.Items.Count > 0 Then
                            ' Selecting the first remaining list reloads its details. When none
                            ' remain, the boxes are cleared by hand and the database option is
                            ' checked.
                            lstEmailList.SetSelected(0, True)
                        Else
                            'Clear values
                            txtFileName.Text = ""
                            txtAddEmail.Text = ""
                            lstEmails.Items.Clear()
                            'Default option
                            optDatabase.Checked = True
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Dim clsErr As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected address into the text box so it can be edited and added again. The text
    ''' box must be empty first, so a pending entry is not overwritten.
    ''' </summary>
    Private Sub lstEmails_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstEmails.DoubleClick
        'Edit item
        On Error Resume Next
        If lstEmails.Enabled And txtAddEmail.Text = "" Then
            txtAddEmail.Text = lstEmails.Text
            ' With nothing selected, SelectedIndex is -1 and RemoveAt raises an error, which On
            ' Error Resume Next skips.
            lstEmails.Items.RemoveAt(lstEmails.SelectedIndex)
        End If
    End Sub

    Private Sub lstEmails_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstEmails.KeyUp
        'Delete selection
        On Error Resume Next
        If lstEmails.Enabled Then
            If eventArgs.KeyCode = Keys.Delete Then
                lstEmails.Items.RemoveAt(lstEmails.SelectedIndex)
                ' If the last address was just removed, setting index 0 raises an error, which is
                ' skipped.
                lstEmails.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        'Browse for file location
        With cdlListFileOpen
            ' The starting folder is read from the saved setting for this form, with pstrDataPath
            ' as the default.
            .InitialDirectory = GetSetting(pstrAppTitle, "Settings", Me.Name & "_ListFileDir", pstrDataPath & "\")
            .Filter = "All Files (*.*)|*.*"
            .Title = "Locate the file"
            If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                Dim strFilePath As String = .FileName
                txtFileName.Text = strFilePath
                Dim objMiscFunctions As New BradaTo_Common.clsMiscFunctions
                ' The value GetPath returns for the chosen file is stored under the same key read
                ' above, so the next browse starts from it.
                SaveSetting(pstrAppTitle, "Settings", Me.Name & "_ListFileDir", objMiscFunctions.GetPath(strFilePath, False))
            End If
        End With
    End Sub

    Private Sub optDatabase_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optDatabase.MouseUp
        ' The visible controls are refreshed after a mouse click on either option.
        Call Me.ToggleItems()
    End Sub

    Private Sub optFile_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optFile.MouseUp
        Call Me.ToggleItems()
    End Sub

    Private Sub frmEmailList_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Save form settings
        Save_Form_Settings(Me)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        'Toggle mode
        Call Me.ToggleMode(True)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        'Toggle mode
        Call Me.ToggleMode(False)
        ' Re-running the selection handler reloads the list from the database, which drops any
        ' unsaved changes in the boxes.
        Call lstEmailList_SelectedIndexChanged(lstEmailList, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Only visibility changes here. Whether the controls are enabled is set by ToggleMode.
    ''' </summary>
    Private Sub ToggleItems()
        If optFile.Checked Then
            txtFileName.Visible = True
            cmdBrowse.Visible = True
            txtAddEmail.Visible = False
            cmdAddEmail.Visible = False
            lstEmails.Visible = False
            lblNotes.Visible = True
        Else
            txtFileName.Visible = False
            cmdBrowse.Visible = False
            txtAddEmail.Visible = True
            cmdAddEmail.Visible = True
            lstEmails.Visible = True
            lblNotes.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' In edit mode the name list is disabled, so the selection and intListID cannot change until
    ''' Save or Cancel. The ByRef flag is only read.
    ''' </summary>
    Private Sub ToggleMode(ByRef boolEdit As Boolean)
        Dim boolViewMode As Boolean = False
        If boolEdit = False Then
            boolViewMode = True
        End If
        cmdNew.Enabled = boolViewMode
        cmdNew.Visible = boolViewMode
        cmdSave.Enabled = boolEdit
        cmdSave.Visible = boolEdit
        cmdEdit.Enabled = boolViewMode
        cmdEdit.Visible = boolViewMode
        cmdCancel.Enabled = boolEdit
        cmdCancel.Visible = boolEdit
        lstEmailList.Enabled = boolViewMode
        optDatabase.Enabled = boolEdit
        optFile.Enabled = boolEdit
        cmdBrowse.Enabled = boolEdit
        txtFileName.Enabled = boolEdit
        txtAddEmail.Enabled = boolEdit
        cmdAddEmail.Enabled = boolEdit
        lstEmails.Enabled = boolEdit
        lblNotes.Enabled = boolEdit
    End Sub
End Class
