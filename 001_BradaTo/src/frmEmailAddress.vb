' Runs a Windows Forms dialog where the user picks contacts from a grid and sorts them into To, Cc
' and Bcc list boxes. The grid is loaded from tblMyContacts in a SQL Server Compact database.
' Every pick goes through Add_Contact, which refuses an address already in any of the three lists
' and otherwise adds it to the list chosen by pintMode. On OK, BuildEmails joins each list onto
' the matching fields of the form chosen by pintForm, which a caller sets before showing this
' dialog. Enable_OK keeps OK usable only while some list has an entry, and the contact list index
' is saved to the registry on close.
#Region "Imports"
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Data.SqlServerCe
Imports System.Text
Imports BradaTo_Common
#End Region

Friend Class frmEmailAddress
    Inherits System.Windows.Forms.Form

    'Declare a variable to tell us which form has called this dialog.
    Public pintForm As Integer = 0 'Default value 0 or ZERO is main emailing routine
    'Declare a variable to tell us which method is calling this form
    Public pintMode As Integer = 0 'Default value 0 or ZERO is To list

#Region "Form Events"
    Private Sub frmEmailAddress_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Me.Icon = My.Resources.BradaTo3_0
            lblContactList.Visible = False
            cboContactList.Visible = False

            ' Starts with all three lists empty and OK disabled.
            ResetForm()

            'Call method to initialize form controls
            Dim clsForm As New BradaTo_Common.clsLanguage
            clsForm.Load_Language(Me, "")

            'Resize the To, Cc, Bcc to account for bigger non-English strings
            If cmdTo.Text.Length > 10 Or cmdCc.Text.Length > 10 Or cmdBcc.Text.Length > 10 Then
                cmdTo.Width = cmdTo.Width * 2
                cmdCc.Width = cmdCc.Width * 2
                cmdBcc.Width = cmdBcc.Width * 2
            End If

            'Restore the last settings for the form
            modRegistry.Get_Form_Settings(Me)

            Dim bflgOutlook As Boolean = False

            With cboContactList

                .Items.Clear()

                .Items.Add(clsForm.LoadLangString(Me, "MyContacts", "My Contacts"))
                .Items.Add(clsForm.LoadLangString(Me, "OutlookContacts", "Outlook Contacts"))

            End With

            ' bflgOutlook is never set True in this method, so the list selector stays disabled
            ' and the Else branch below always picks index 0.
            If bflgOutlook = False Then cboContactList.Enabled = False

            If GetSetting(modGlobalSettings.pstrAppTitle, "Settings", Me.Name & "_ContactList", "0") = "1" And bflgOutlook = True Then
                cboContactList.SelectedIndex = 1
            Else
                ' Setting SelectedIndex raises SelectedIndexChanged, which fills the grid and sets
                ' the Delete menu's visibility before the explicit fill below.
                cboContactList.SelectedIndex = 0
            End If

            Fill_Contact_Grid()

        Catch excThisException As Exception

            Dim clsError As New clsException(excThisException, True, True, ToString)

        End Try

    End Sub
    Private Sub frmEmailAddress_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        Try

            ' The grid takes whatever width is left after the buttons and lists. For example, a
            ' client width of 800 with a 75 wide button and a 250 wide list gives 800 - 75 - 250 -
            ' 15 = 460.
            grdContacts.Width = Me.ClientRectangle.Width - cmdTo.Width - lstTo.Width - 15
            grdContacts.Height = Me.ClientRectangle.Height - grdContacts.Top - cmdOK.Height - 15

            ' Splits the grid height between the three lists with two 4 pixel gaps. For example, a
            ' grid height of 308 gives lists 100 high, with tops at lstTo.Top, +104 and +208.
            lstTo.Height = CInt((grdContacts.Height - 8) / 3)
            lstCc.Height = lstTo.Height
            lstBcc.Height = lstTo.Height
            lstCc.Top = lstTo.Top + lstTo.Height + 4
            lstBcc.Top = lstCc.Top + lstCc.Height + 4

            cmdTo.Left = grdContacts.Left + grdContacts.Width + 3
            cmdCc.Left = cmdTo.Left
            cmdBcc.Left = cmdTo.Left
            lstTo.Left = cmdTo.Left + cmdTo.Width + 3
            lstCc.Left = lstTo.Left
            lstBcc.Left = lstTo.Left

            cmdCc.Top = lstCc.Top
            cmdBcc.Top = lstBcc.Top

            ' Right-aligns the selector with the lists' right edge and places its label just to
            ' its left.
            cboContactList.Left = lstTo.Left + lstTo.Width - cboContactList.Width
            lblContactList.Left = cboContactList.Left - lblContactList.Width - 3

            cmdOK.Top = grdContacts.Top + grdContacts.Height + 12
            cmdReset.Top = cmdOK.Top
            cmdCancel.Top = cmdOK.Top

            ' Cancel lines up with the lists' right edge, and Reset sits 3 pixels to its left.
            ' cmdOK's Left is not changed here.
            cmdCancel.Left = lstTo.Left + lstTo.Width - cmdCancel.Width
            cmdReset.Left = cmdCancel.Left - cmdReset.Width - 3

        Catch excThisException As Exception

            Dim clsError As New clsException(excThisException, True, True, ToString)

        End Try

    End Sub
    Private Sub frmEmailAddress_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Save the user's last settings
        modRegistry.Save_Form_Settings(Me)

        ' Saved as "0" or "1", the same text the load handler compares against "1".
        SaveSetting(modGlobalSettings.pstrAppTitle, "Settings", Me.Name & "_ContactList", cboContactList.SelectedIndex.ToString)

    End Sub
#End Region

#Region "Contacts List"
    Private Sub cboContactList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboContactList.SelectedIndexChanged

        Fill_Contact_Grid()
        'Only allow deletion of contacts if user is using my contact list not an Outlook contact list?
        If cboContactList.SelectedIndex = 0 Then
            ' Delete is offered only for index 0.
            mnuGrdContacts_Delete.Visible = True
        Else
            mnuGrdContacts_Delete.Visible = False
        End If

    End Sub
    Private Sub Fill_Contact_Grid()

        Cursor.Current = Cursors.WaitCursor

        Dim strSQL As String

        Try
            ' Both choices run the same query.
            If cboContactList.SelectedIndex = 0 Then
                strSQL = "SELECT Name, Email, ID FROM tblMyContacts WHERE Deactivate=0 ORDER BY Name"
            Else
                strSQL = "SELECT Name, Email, ID FROM tblMyContacts WHERE Deactivate=0 ORDER BY Name"
            End If

            Dim clsDatabase As New BradaTo_Common.clsDatabase
            Dim adpTEMP As New SqlCeDataAdapter(strSQL, clsDatabase.ReportSDF)
            Dim dtbTEMP As New DataTable
            adpTEMP.Fill(dtbTEMP)

            ' Cleared only after Fill succeeds, so a failed query leaves the previous rows in
            ' place.
            grdContacts.Rows.Clear()
            For Each R As DataRow In dtbTEMP.Rows
                ' Column order matters: cell 0 is the name searched by txtSearchText, cell 1 is
                ' the address taken by Add_Contact, and cell 2 is the ID used by the delete.
                grdContacts.Rows.Add(R(0).ToString, R(1).ToString, R(2).ToString)
            Next

        Catch excThisException As Exception

            Dim clsError As New clsException(excThisException, True, True, ToString)

        End Try

        ' Runs even after a failure, because the Catch swallows the exception.
        Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region "OK, Cancel, Reset, To, Cc, Bcc"
    'Create a routine to add email addresses to the calling form
    Private Function BuildEmails(ByRef lstListBox As ListBox, ByVal strExisting As String) As String

        Dim strEmails As New StringBuilder
        ' Because the existing text is appended first, the first list item gets a "; " prefix
        ' whenever the field already held text.
        If strExisting <> "" Then strEmails.Append(strExisting)

        For Each strEmail As String In lstListBox.Items
            If strEmails.Length = 0 Then
                strEmails.Append(strEmail)
            Else
                strEmails.Append("; " & strEmail)
            End If

        Next

        Return strEmails.ToString

    End Function
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Try

            ' Any other value writes nothing, but the dialog still closes.
            Select Case pintForm
                Case 0 'Main Form
                    ' Writes to the default form instance, so the text it already holds is kept
                    ' and extended, not replaced.
                    With frmMain
                        .txtSched_Email_To.Text = BuildEmails(lstTo, .txtSched_Email_To.Text)
                        .txtSched_Email_Cc.Text = BuildEmails(lstCc, .txtSched_Email_Cc.Text)
                        .txtSched_Email_Bcc.Text = BuildEmails(lstBcc, .txtSched_Email_Bcc.Text)
                    End With

                Case 1 'Email message from within saved reports
                    With frmEmailMessage
                        .txtTo.Text = BuildEmails(lstTo, .txtTo.Text)
                        .txtCc.Text = BuildEmails(lstCc, .txtCc.Text)
                        .strBcc = BuildEmails(lstBcc, .strBcc)
                    End With
                Case 2, 3 'Command Wizard, Selectl Address Book Group
                    With frmCommandWizard
                        .cboEmail_To.Text = BuildEmails(lstTo, .cboEmail_To.Text)
                        .cboEmail_Cc.Text = BuildEmails(lstCc, .cboEmail_Cc.Text)
                        .cboEmail_Bcc.Text = BuildEmails(lstBcc, .cboEmail_Bcc.Text)
                    End With
            End Select

        Catch excThisException As Exception

            Dim clsError As New clsException(excThisException, True, True, ToString)

        End Try

        ' Reached even when writing to the caller failed, because the Catch only reports the
        ' error.
        Me.Close()

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        ResetForm()
    End Sub
    Private Sub ResetForm()
        lstTo.Items.Clear()
        lstCc.Items.Clear()
        lstBcc.Items.Clear()
        ' Clearing the search text raises TextChanged, which makes every grid row visible again.
        txtSearchText.Text = Nothing

        ' Safe to disable without checking, because all three lists were just emptied.
        cmdOK.Enabled = False
    End Sub
    'Add To, Cc, Bcc fields
    Private Sub cmdTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTo.Click

        ' Must be set before Add_Contact, which reads it to choose the target list.
        pintMode = 0 '0 is To list
        Add_Contact()

    End Sub
    Private Sub cmdCc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCc.Click
        pintMode = 1 '1 is Cc list
        Add_Contact()
    End Sub
    Private Sub cmdBcc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBcc.Click
        pintMode = 2 '2 is Bcc list
        Add_Contact()
    End Sub
#End Region

#Region "Right-Click Menu: Delete, To, Cc, Bcc"
    Public Sub mnuGrdContacts_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGrdContacts_Delete.Click

        Try

            Dim clsLanguage As New BradaTo_Common.clsLanguage
            Dim strMsg As String = clsLanguage.MsgStringFrm(Me, "DelRec", "Do you want to permanently delete this contact?")
            Dim strTitle As String = clsLanguage.MsgTitleFrm(Me, "Confirm", "Confirm Delete")

            If MessageBox.Show(strMsg, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                'Delete the contact
                Dim clsDatabase As New BradaTo_Common.clsDatabase
                ' The ID comes from cell 2 of the first selected row. With no row selected,
                ' SelectedRows(0) throws and the Catch reports it. Addresses already moved into
                ' the lists are not removed.
                clsDatabase.ExecuteSQL_CE(clsDatabase.ReportSDF, "DELETE FROM tblMyContacts WHERE ID=" & Me.grdContacts.SelectedRows(0).Cells(2).Value.ToString)
                'Refresh the contact list on this form
                Fill_Contact_Grid()

            End If

        Catch excThisException As Exception

            Dim clsError As New clsException(excThisException, True, True, ToString)

        End Try


    End Sub
    'To
    Public Sub mnuGrdContacts_To_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGrdContacts_To.Click
        ' The menu items reuse the button handlers so that pintMode is set the same way.
        cmdTo_Click(cmdTo, New System.EventArgs)
    End Sub
    'Cc
    Public Sub mnuGrdContacts_Cc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGrdContacts_Cc.Click
        cmdCc_Click(cmdCc, New System.EventArgs)
    End Sub
    Public Sub mnuGrdContacts_Bcc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGrdContacts_Bcc.Click
        cmdBcc_Click(cmdBcc, New System.EventArgs)
    End Sub
    Private Sub grdContacts_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdContacts.CellMouseDoubleClick
        ' Does not set pintMode, so the contact goes to the list last chosen by a button or menu,
        ' or to To if none was chosen yet.
        Add_Contact()
    End Sub
    Private Sub Add_Contact()

        Try
            Dim clsLanguage As New BradaTo_Common.clsLanguage
            ' Only the first selected row is used, and only its address cell.
            Dim strContact As String = grdContacts.SelectedRows(0).Cells(1).Value.ToString
            Dim strMsg As String
            Dim strTitle As String

            'Check the contacts to see if contact has already been added to the list
            Dim bflgFoundMatch As Boolean = False

            ' All three lists are checked because one address may appear in only one list. The
            ' loops do not stop at the first match, but the result is the same.
            For Each strEmail As String In lstTo.Items
                If strEmail = strContact Then
                    bflgFoundMatch = True
                End If
            Next

            For Each strEmail As String In lstCc.Items
                If strEmail = strContact Then
                    bflgFoundMatch = True
                End If
            Next

            For Each strEmail As String In lstBcc.Items
                If strEmail = strContact Then
                    bflgFoundMatch = True
                End If
            Next

            'Add contacts to one of three listboxes.
            'Check for duplicates.
            If Not bflgFoundMatch Then
                Select Case pintMode
                    Case 0 'To
                        lstTo.Items.Add(strContact)
                    Case 1 'Cc
                        lstCc.Items.Add(strContact)
                    Case 2 'Bcc
                        lstBcc.Items.Add(strContact)
                End Select
            Else
                strMsg = clsLanguage.MsgStringFrm(Me, "Matching1", "The email address:")
                strMsg = strMsg & " " & strContact & " "
                strMsg = strMsg & clsLanguage.MsgStringFrm(Me, "Matching2", "is already on the list of email recipients.")
                strTitle = clsLanguage.MsgTitleFrm(Me, "Matching", "Matching email")
                MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Called on both paths, so OK reflects the lists even after a duplicate is refused.
            Enable_OK()


        Catch excThisException As Exception

            Dim clsError As New clsException(excThisException, True, True, ToString)

        End Try

    End Sub
    Private Sub Enable_OK()
        ' OK is enabled while any list has at least one entry.
        If lstTo.Items.Count > 0 Or lstCc.Items.Count > 0 Or lstBcc.Items.Count > 0 Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If
    End Sub
    'Right-click mouse events.
    Private Sub lstTo_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstTo.MouseUp
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            ' The menu appears only when an item is selected, since Remove_From_List acts only on
            ' selected items.
            If lstTo.SelectedItems.Count > 0 Then mnuPop_To.Show(Cursor.Position)
        End If

    End Sub
    Private Sub lstCc_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstCc.MouseUp
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            If lstCc.SelectedItems.Count > 0 Then mnuPop_Cc.Show(Cursor.Position)
        End If

    End Sub
    Private Sub lstBcc_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstBcc.MouseUp
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            If lstBcc.SelectedItems.Count > 0 Then mnuPop_Bcc.Show(Cursor.Position)
        End If

    End Sub
    'Remove item from the to, cc, bcc button.
    Public Sub mnuLstTo_Remove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLstTo_Remove.Click
        Remove_From_List(lstTo)
    End Sub
    Public Sub mnuLstCc_Remove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLstCc_Remove1.Click
        Remove_From_List(lstCc)
    End Sub
    Public Sub mnuLstBcc_Remove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLstBcc_Remove1.Click
        Remove_From_List(lstBcc)
    End Sub
    Private Sub Remove_From_List(ByRef lstListBox As ListBox)

        Try

            ' Walks backwards so that removing an item does not shift items not yet visited. For
            ' example, with items 1 and 2 selected, removing 2 first leaves item 1 at its index,
            ' whereas a forward walk would skip the item that slid into a removed slot.
            For I As Integer = lstListBox.Items.Count - 1 To 0 Step -1
                If lstListBox.GetSelected(I) Then
                    lstListBox.Items.RemoveAt(I)
                End If
            Next
            ' Rechecked because removing the last entry must disable OK.
            Enable_OK()

        Catch excThisException As Exception

            Dim clsError As New clsException(excThisException, True, True, ToString)

        End Try

    End Sub
#End Region

    Private Sub txtSearchText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearchText.TextChanged

        Try
            'Check text

            If txtSearchText.Text <> "" Then
                For J As Integer = 0 To grdContacts.Rows.Count - 1
                    ' The match ignores case by upper-casing both sides, and it looks at the name
                    ' and address cells. Rows are only hidden, never removed, so the grid and its
                    ' IDs stay intact for later searches.
                    If grdContacts.Rows(J).Cells(0).Value.ToString.ToUpper.Contains(txtSearchText.Text.ToUpper) Or grdContacts.Rows(J).Cells(1).Value.ToString.ToUpper.Contains(txtSearchText.Text.ToUpper) Then
                        grdContacts.Rows(J).Visible = True
                    Else
                        grdContacts.Rows(J).Visible = False
                    End If
                Next
            Else
                ' An empty search shows every row.
                For J As Integer = 0 To grdContacts.Rows.Count - 1
                    grdContacts.Rows(J).Visible = True
                Next
            End If

        Catch excThisException As Exception

            Dim clsError As New clsException(excThisException, True, True, ToString)

        End Try

    End Sub
End Class
