''' <summary>
''' Collects, through a tabbed wizard, the options for running BradaTo.exe from a command line, and
''' can save them as an INI-style .clo file, load such a file back, show the equivalent command
''' line, copy it to the clipboard or make a shortcut to it. LoadSettingsFromFile and SaveFile
''' mirror each other through the same section and key names, while CommandLine turns the same
''' controls into comma-separated short tokens joined by CmdString and CommandOptions. The controls
''' hold most of the state; the parallel collections pcolExportKey and pcolExportValue hold only the
''' export-format options that differ from their defaults, and frmExportOptions edits them.
''' SetDefaults must run before a file is loaded because it fills the lists whose indexes the loader
''' assigns, and the indexes of cboType and cboExportFormat serve as the mode and the export-format
''' ID throughout.
''' </summary>
Public Class frmCommandWizard
    ''' <summary>
    ''' Parallel 1-based collections: item i of pcolExportKey is an enuScheduleFields value stored
    ''' as its integer string, and item i of pcolExportValue is that option's value.
    ''' LoadSettingsFromFile adds only values that differ from their defaults. The fields are
    ''' reassigned from frmExportOptions after its dialog closes, so code should read them through
    ''' these fields rather than keep its own reference.
    ''' </summary>
    Public pcolExportKey As New Collection
    Public pcolExportValue As New Collection
    ''' <summary>
    ''' Path of an options file that the caller sets before showing the form; when it is non-empty,
    ''' Load opens that file and jumps straight to tab 1.
    ''' </summary>
    Public pstrConfigFile As String
    ''' <summary>
    ''' Text a recipient combo held when its list was opened; Click_Email_Box joins it with the
    ''' picked list name and then empties it again.
    ''' </summary>
    Private pstrEmailAddressTmp As String

    ''' <summary>
    ''' Both delegates are used with BeginInvoke, so the recipient and parameter-variable edits are
    ''' queued and run only after the combo box's SelectedIndexChanged handler has returned, not
    ''' inside it.
    ''' </summary>
    Private Delegate Sub SelectEmailList()
    Private Delegate Sub SelectParamVar()

    Private Sub frmCommandWizard_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        ' Runs when the window handle is created, which happens before Load, so translated
        ' captions are in place before the defaults and any loaded file are applied.
        Dim oLanguage As New BradaTo_Common.clsLanguage

        oLanguage.Load_Language(Me, "")
    End Sub

    Private Sub frmCommandWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.BradaTo3_0

        ' SetDefaults comes first because it fills cboType and cboExportFormat; the SelectedIndex
        ' values assigned by LoadSettingsFromFile would be out of range on empty lists.
        SetDefaults()

        ' Preloads the caller's file, marks it as an existing file and skips the file-choice tab.
        If pstrConfigFile <> "" Then
            optExistingFile.Checked = True
            txtConfigFile.Text = pstrConfigFile
            LoadSettingsFromFile(txtConfigFile.Text)
            tabMain.SelectedIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Resets every wizard control, empties the export-option collections, refills the lists and
    ''' reapplies the type-dependent enabling. FillCombos clears cboType, so it has no selection
    ''' afterwards and ToggleReport takes its Case Else, disabling the report, export and schedule
    ''' controls until a type is chosen.
    ''' </summary>
    Private Sub SetDefaults()
        pcolExportKey.Clear()
        pcolExportValue.Clear()

        tabMain.SelectedIndex = 0
        cmdBack.Enabled = False
        optNewFile.Checked = True

        txtConfigFile.Text = ""
        txtReportFile.Text = ""
        txtExportFile.Text = ""

        ' Discard-saved-data starts checked to match the loader's default of "1"; SaveFile writes
        ' DiscardSavedData only when the box is unchecked.
        chkDiscardData.Checked = True
        chkOverwrite.Checked = False
        chkEmailFile.Checked = False
        chkEncryptFile.Checked = False
        chkDeleteFile.Checked = False

        chkPrint.Checked = False
        ' One copy is the neutral value: CommandLine emits a C= token only when the copy count is
        ' not 1.
        txtPrintCopies.Text = "1"

        ' Stays disabled until an export format with options is chosen in cboExportFormat.
        cmdExportOptions.Enabled = False

        txtServer.Text = ""
        txtDatabase.Text = ""
        txtUserName.Text = ""
        txtPassword.Text = ""

        cboParamName.Text = ""
        cboParamValue.Text = ""
        grdParameters.Rows.Clear()

        cboEmail_To.Text = ""
        cboEmail_Cc.Text = ""
        cboEmail_Bcc.Text = ""
        txtEmail_Subject.Text = ""
        txtEmail_Text.Text = ""

        txtCommandLine.Text = ""

        FillCombos()
        ToggleReport()
    End Sub

    ''' <summary>
    ''' Fills the choice lists from the language INI file and the report database. An exception
    ''' stops all remaining fills at that point and is passed to clsException.
    ''' </summary>
    Private Sub FillCombos()
        Try
            Dim oDB As New BradaTo_Common.clsDatabase
            Dim oLanguage As New BradaTo_Common.clsLanguage
            Dim oINI As New BradaTo_Common.clsINI

            Dim clsFill As clsPopulateObject


            ' The type list is the language file's SchedType section followed by "Saved Schedule".
            ' Its index, not its text, is what SaveFile and LoadSettingsFromFile map to the modes
            ' P, Q, E and S (indexes 0 to 3), so the list order carries that meaning.
            Dim colTypes As Collection = oINI.ReadINISection(oLanguage.LangFile(""), "SchedType")

            Dim oThing As Object

            cboType.Items.Clear()
            For Each oThing In colTypes
                cboType.Items.Add(oThing.ToString)
            Next
            cboType.Items.Add("Saved Schedule")

            ' The position of each format in this list is used as its format ID by
            ' clsReportExportProperties, the ExportFormatID key and the E= token, so the order of
            ' the section defines those IDs.
            Dim colExportFormat As Collection = oINI.ReadINISection(oLanguage.LangFile(""), "ExportFormat")

            cboExportFormat.Items.Clear()
            For Each oThing In colExportFormat
                cboExportFormat.Items.Add(oThing.ToString)
            Next

            ' Schedule names for the saved-schedule type, sorted by name.
            clsFill = New clsPopulateObject
            With clsFill
                .ComboBox = cboSched_Name
                .FieldName = "SchedName"
                .SQL_Statement = "SELECT SchedName FROM tblSchedule ORDER BY SchedName"
                .ConnectionCE = oDB.ReportSDF
                .Populate()
            End With
            clsFill = Nothing

            cboEmailType.Items.Clear()
            cboEmailType.Items.Add("MAPI")
            cboEmailType.Items.Add("SMTP")
            ' SMTP (index 1) is the default mail type; CommandLine emits only T=SMTP, so MAPI is
            ' expressed by that token being absent.
            cboEmailType.SelectedIndex = 1

            ' Active variables feed both cboParamValue, for report parameter values, and
            ' lstParamValues, the pick list for inserting variables into the e-mail body.
            clsFill = New clsPopulateObject
            With clsFill
                .FieldName = "VarName"
                .SQL_Statement = "SELECT VarName FROM tblVariables WHERE Deactivate=0 ORDER BY VarName"
                .ConnectionCE = oDB.ReportSDF
                .ComboBox = cboParamValue
                .Populate()
            End With
            clsFill = Nothing

            ' Loads e-mail list names into each recipient box; the text argument is replaced
            ' inside Fill_Email_Box, which keeps the box's current text.
            Fill_Email_Box(cboEmail_To, cboEmail_To.Text)
            Fill_Email_Box(cboEmail_Cc, cboEmail_Cc.Text)
            Fill_Email_Box(cboEmail_Bcc, cboEmail_Bcc.Text)

            clsFill = New clsPopulateObject
            With clsFill
                .ListBox = lstParamValues
                .FieldName = "VarName"
                .SQL_Statement = "SELECT VarName FROM tblVariables WHERE Deactivate=0 ORDER BY VarName"
                .ConnectionCE = oDB.ReportSDF()
                .Populate()
            End With
            clsFill = Nothing
        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub cmdSched_ConfigFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigFile.Click
        OpenConfigFile()
    End Sub

    ''' <summary>
    ''' Lets the user choose an options file, stores its name through Sub_Path_Var with the
    ''' "&lt;PATH&gt;" marker and loads it immediately; cancelling leaves the path and all controls
    ''' unchanged.
    ''' </summary>
    Private Sub OpenConfigFile()
        Dim oDia As New OpenFileDialog

        With oDia
            .Filter = "Command Line Options (*.clo)|*.clo|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            .Title = "Open Configuration file"
            If .ShowDialog() <> DialogResult.Cancel Then
                Dim oMisc As New BradaTo_Common.clsMiscFunctions
                txtConfigFile.Text = oMisc.Sub_Path_Var(.FileName, "", "<PATH>")
                LoadSettingsFromFile(txtConfigFile.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Tab 0 refuses to advance and focuses the path box when "existing file" is chosen without a
    ''' path. Tab 4 first commits any parameter still typed in the combos, then skips tab 5, the
    ''' e-mail tab, when e-mailing is off: from 4 with chkEmailFile unchecked it goes to 6.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case tabMain.SelectedIndex
            Case 0
                If optExistingFile.Checked And txtConfigFile.Text = "" Then
                    txtConfigFile.Focus()
                Else
                    tabMain.SelectedIndex += 1
                End If
            Case 4
                AddParam()
                If chkEmailFile.Checked Then
                    tabMain.SelectedIndex += 1
                Else
                    tabMain.SelectedIndex += 2
                End If
            Case Else
                tabMain.SelectedIndex += 1
        End Select
    End Sub

    ''' <summary>
    ''' Back mirrors Next: from tab 6 it returns to 4 when e-mailing is off, so the e-mail tab is
    ''' skipped in both directions.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case tabMain.SelectedIndex
            Case 6
                If chkEmailFile.Checked Then
                    tabMain.SelectedIndex -= 1
                Else
                    tabMain.SelectedIndex -= 2
                End If
            Case Else
                tabMain.SelectedIndex -= 1
        End Select
    End Sub

    ''' <summary>
    ''' Ties button availability to position: Back is off on the first tab, Next is off on the last,
    ''' and arriving on the last tab rebuilds the command line shown there.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        If tabMain.SelectedIndex = 0 Then
            cmdBack.Enabled = False
            cmdNext.Enabled = True
        ElseIf tabMain.SelectedIndex = tabMain.TabCount - 1 Then
            cmdBack.Enabled = True
            cmdNext.Enabled = False
            CommandLine()
        Else
            cmdBack.Enabled = True
            cmdNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reads an options file into the controls and the export collections. strConfigFile is ByRef
    ''' and receives txtConfigFile.Text, so VB copies the Rep_Path_Var result back into that text
    ''' box after the call. Keys missing from the file fall back to the default given in each
    ''' ReadINI call. Any exception stops loading at that point, leaving earlier fields set, and
    ''' goes to clsException.
    ''' </summary>
    Private Sub LoadSettingsFromFile(ByRef strConfigFile As String)
        Try
            Dim oMisc As New BradaTo_Common.clsMiscFunctions
            strConfigFile = oMisc.Rep_Path_Var(strConfigFile, "", "<PATH>")

            Dim oINI As New BradaTo_Common.clsINI

            ' A missing or empty path loads nothing and leaves the current settings in place.
            If strConfigFile <> "" And My.Computer.FileSystem.FileExists(oMisc.Rep_Path_Var(strConfigFile, "", "<PATH>")) Then
                Dim strMode As String
                Dim strSchedName As String
                Dim strExportFormat As String
                Dim strMailType As String

                Dim oRep As BradaTo_Common.clsReportExportProperties

                Dim colParam As Collection
                Dim colExport As Collection

                Dim oThing As Object

                strMode = oINI.ReadINI(strConfigFile, "Mode", "Mode", "")

                ' Mode letters map to cboType indexes 0 to 3, the reverse of SaveFile; an unknown
                ' or absent letter leaves the current selection.
                Select Case strMode
                    Case "P"
                        cboType.SelectedIndex = 0
                    Case "Q"
                        cboType.SelectedIndex = 1
                    Case "E"
                        cboType.SelectedIndex = 2
                    Case "S"
                        cboType.SelectedIndex = 3
                End Select

                ' The INI string converts implicitly to CheckState, so "0" unchecks and "1" checks
                ' the box; the other CheckState assignments below work the same way.
                chkDiscardData.CheckState = oINI.ReadINI(strConfigFile, "Mode", "DiscardSavedData", "1")

                strSchedName = oINI.ReadINI(strConfigFile, "Mode", "SchedName", "")
                ' An absent schedule name leaves the combo's current text instead of blanking it.
                If strSchedName <> "" Then
                    cboSched_Name.Text = strSchedName
                End If

                txtReportFile.Text = oINI.ReadINI(strConfigFile, "Files", "Report", "")

                ' A textual ExportFormat key wins: clsReportExportProperties turns the text into
                ' an ID that is used as the list index. Otherwise the numeric ExportFormatID key,
                ' the one SaveFile writes, is used directly and defaults to the first entry.
                strExportFormat = oINI.ReadINI(strConfigFile, "Files", "ExportFormat", "")
                If strExportFormat <> "" Then
                    oRep = New BradaTo_Common.clsReportExportProperties(-1)
                    oRep.ExportFormatText = strExportFormat
                    cboExportFormat.SelectedIndex = oRep.ExportFormatID
                Else
                    cboExportFormat.SelectedIndex = oINI.ReadINI(strConfigFile, "Files", "ExportFormatID", "0")
                End If

                txtExportFile.Text = oINI.ReadINI(strConfigFile, "Files", "ExportFile", "")
                chkOverwrite.CheckState = oINI.ReadINI(strConfigFile, "Files", "Overwrite", "0")
                chkEncryptFile.CheckState = oINI.ReadINI(strConfigFile, "Files", "Encrypt", "0")
                chkDeleteFile.CheckState = oINI.ReadINI(strConfigFile, "Files", "Delete", "0")

                chkPrint.CheckState = oINI.ReadINI(strConfigFile, "Printing", "Print", "0")
                txtPrintCopies.Text = oINI.ReadINI(strConfigFile, "Printing", "Copies", "1")

                strMailType = oINI.ReadINI(strConfigFile, "Mail", "Type", "")
                ' An absent mail type keeps the SMTP default set by FillCombos.
                If strMailType <> "" Then
                    cboEmailType.Text = strMailType
                End If
                chkEmailFile.CheckState = oINI.ReadINI(strConfigFile, "Mail", "Send", "0")
                cboEmail_To.Text = oINI.ReadINI(strConfigFile, "Mail", "To", "")
                cboEmail_Cc.Text = oINI.ReadINI(strConfigFile, "Mail", "Cc", "")
                cboEmail_Bcc.Text = oINI.ReadINI(strConfigFile, "Mail", "Bcc", "")
                txtEmail_Subject.Text = oINI.ReadINI(strConfigFile, "Mail", "Subject", "")
                ' The message is stored on one line; SingleLine_to_MultiLine restores its line
                ' breaks, pairing with MultiLine_to_SingleLine in SaveFile.
                txtEmail_Text.Text = oMisc.SingleLine_to_MultiLine(oINI.ReadINI(strConfigFile, "Mail", "Message", ""), "")

                txtServer.Text = oINI.ReadINI(strConfigFile, "Login", "Server", "")
                txtDatabase.Text = oINI.ReadINI(strConfigFile, "Login", "Database", "")
                txtUserName.Text = oINI.ReadINI(strConfigFile, "Login", "UserName", "")
                txtPassword.Text = oINI.ReadINI(strConfigFile, "Login", "UserPass", "")

                ' Grid and collections are emptied first so a second loaded file replaces, rather
                ' than adds to, the first file's parameters and export overrides.
                grdParameters.Rows.Clear()
                pcolExportKey.Clear()
                pcolExportValue.Clear()

                colParam = oINI.ReadINISectionLines(strConfigFile, "Param")

                ' Each line is split at its first "=", tabs are removed and both sides trimmed:
                ' "Region = North" becomes name "Region" and value "North". A line with no "="
                ' makes Substring throw, which ends the load in the Catch.
                For Each oThing In colParam
                    grdParameters.Rows.Add(oThing.ToString.Substring(0, oThing.ToString.IndexOf("=")).Replace(vbTab, "").Trim, oThing.ToString.Substring(oThing.ToString.IndexOf("=") + 1).Replace(vbTab, "").Trim)
                Next

                ' Lines from both [Param] and [Parameters] go into the same grid; SaveFile writes
                ' only [Parameters].
                colExport = oINI.ReadINISectionLines(strConfigFile, "Parameters")

                For Each oThing In colExport
                    grdParameters.Rows.Add(oThing.ToString.Substring(0, oThing.ToString.IndexOf("=")).Replace(vbTab, "").Trim, oThing.ToString.Substring(oThing.ToString.IndexOf("=") + 1).Replace(vbTab, "").Trim)
                Next

                ' A page range is recorded only when All is "0". ExportCertainPages is added
                ' before First and Last, which SaveFile relies on to write the [ExportPages]
                ' header ahead of those two keys.
                If oINI.ReadINI(strConfigFile, "ExportPages", "All", "1") = "0" Then
                    LoadExpSettings(BradaTo_Common.enuScheduleFields.ExportCertainPages, "0")
                    LoadExpSettings(BradaTo_Common.enuScheduleFields.FirstPageNumber, oINI.ReadINI(strConfigFile, "ExportPages", "First", "1"))
                    Debug.Print(oINI.ReadINI(strConfigFile, "ExportPages", "First", "1"))
                    LoadExpSettings(BradaTo_Common.enuScheduleFields.LastPageNumber, oINI.ReadINI(strConfigFile, "ExportPages", "Last", "1"))
                End If

                ' Each export option from here on is added only when it differs from the default
                ' named in its ReadINI call, so the collections hold only overrides; a boolean
                ' option whose default is "0" is stored only as "1".
                If oINI.ReadINI(strConfigFile, "PDF", "CreateBookmarksFromGroupTree", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.PDF_CreateBookmarksFromGroupTree, "1")
                If oINI.ReadINI(strConfigFile, "HTML", "MultiPage", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.HTML_SeparatePages, "1")
                If oINI.ReadINI(strConfigFile, "HTML", "PageNav", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.HTML_PageNavigator, "1")

                ' For example a CSV FieldDelimiter of ";" adds TEXT_FieldDelimiter with ";", while
                ' "," adds nothing; the same rule keeps text-format defaults of 12 characters per
                ' inch and 60 lines per page out of the collections.
                If oINI.ReadINI(strConfigFile, "CSV", "FieldDelimiter", ",") <> "," Then LoadExpSettings(BradaTo_Common.enuScheduleFields.TEXT_FieldDelimiter, oINI.ReadINI(strConfigFile, "CSV", "FieldDelimiter", ","))
                If oINI.ReadINI(strConfigFile, "CSV", "StringDelimiter", """") <> """" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.TEXT_StringDelimiter, oINI.ReadINI(strConfigFile, "CSV", "StringDelimiter", """"))
                If oINI.ReadINI(strConfigFile, "CSV", "GroupSection", "0") <> "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.CSV_ReportGroupOnSingleLine, oINI.ReadINI(strConfigFile, "CSV", "GroupSection", "0"))
                If oINI.ReadINI(strConfigFile, "CSV", "ReportSection", "0") <> "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.CSV_WhenReportGroupChangesSkipLines, oINI.ReadINI(strConfigFile, "CSV", "ReportSection", "0"))

                If oINI.ReadINI(strConfigFile, "TXT", "CharPerIn", "12") <> "12" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.TEXT_CharactersPerInch, oINI.ReadINI(strConfigFile, "TXT", "CharPerIn", "12"))
                If oINI.ReadINI(strConfigFile, "TXT", "LinesPerPage", "60") <> "60" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.TEXT_LinesBeforePageBreak, oINI.ReadINI(strConfigFile, "TXT", "LinesPerPage", "60"))

                ' Options whose default is "1", such as InsertPageBreaks here, are stored only as
                ' "0".
                If oINI.ReadINI(strConfigFile, "RTF", "InsertPageBreaks", "1") = "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.RTF_InsertPageBreaks, "0")

                If oINI.ReadINI(strConfigFile, "Excel", "UseConstantColumnWidth", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_SameColumnWidth, "1")
                ' ConstantColumnWidth and AreaType keep whatever non-default value the file holds,
                ' unlike the on/off Excel keys around them.
                If oINI.ReadINI(strConfigFile, "Excel", "ConstantColumnWidth", "48") <> "48" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_ColumnWidth, oINI.ReadINI(strConfigFile, "Excel", "ConstantColumnWidth", "48"))
                If oINI.ReadINI(strConfigFile, "Excel", "AreaType", "0") <> "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_CertainAreaType, oINI.ReadINI(strConfigFile, "Excel", "AreaType", "0"))
                If oINI.ReadINI(strConfigFile, "Excel", "TabHasColumnHeadings", "1") = "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_FirstRowColumnHeading, "0")
                If oINI.ReadINI(strConfigFile, "Excel", "PageBreaks", "1") = "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_PageBreaks, "0")
                If oINI.ReadINI(strConfigFile, "Excel", "ConvertDateToString", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_ConvertDatesToString, "1")
                If oINI.ReadINI(strConfigFile, "Excel", "ShowGridlines", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_ShowGridLines, "1")
                If oINI.ReadINI(strConfigFile, "Excel", "ExportImages", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_ExportImages, "1")
                If oINI.ReadINI(strConfigFile, "Excel", "ExportPageHeaderAndPageFooter", "1") = "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_ExportPageHeaderAndFooter, "0")
                If oINI.ReadINI(strConfigFile, "Excel", "MaintainColumnAlignment", "1") = "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_MaintainColumnAlignment, "0")
                If oINI.ReadINI(strConfigFile, "Excel", "UseWorksheetFunctionsForSummaries", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_UseWorksheetFunctions, "1")
                If oINI.ReadINI(strConfigFile, "Excel", "ExportObjectFormatting", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_ExportObjectFormatting, "1")
                If oINI.ReadINI(strConfigFile, "Excel", "SimplifyPageHeaders", "1") = "0" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_SimplifyPageHeaders, "0")
                If oINI.ReadINI(strConfigFile, "Excel", "MaintainRelativeObjectPosition", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_MaintainRelativeObjectPosition, "1")
                If oINI.ReadINI(strConfigFile, "Excel", "ShowGroupOutlines", "0") = "1" Then LoadExpSettings(BradaTo_Common.enuScheduleFields.XLS_ShowGroupOutlines, "1")
            End If
        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one override to both collections at the same position; there is no duplicate check,
    ''' so a key added twice is emitted twice by SaveFile and CommandOptions.
    ''' </summary>
    Private Sub LoadExpSettings(ByVal intKey As Integer, ByVal strVal As String)
        pcolExportKey.Add(intKey.ToString)
        pcolExportValue.Add(strVal)
    End Sub

    ''' <summary>
    ''' A type change reapplies both the file-field and the output-option enabling.
    ''' </summary>
    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        ToggleReport()
        ToggleOptions()
    End Sub

    ''' <summary>
    ''' Indexes 0 and 1 need only the report file; 2, the export type, also enables the format and
    ''' export file; 3, the saved schedule, shows the schedule name and disables report and export
    ''' fields; no selection disables them all.
    ''' </summary>
    Private Sub ToggleReport()
        Select Case cboType.SelectedIndex
            Case 0
                lblSchedName.Visible = False
                cboSched_Name.Visible = False

                lblFormat.Enabled = False
                cboExportFormat.Enabled = False

                cmdReportFile.Enabled = True
                txtReportFile.Enabled = True

                cmdExportFile.Enabled = False
                txtExportFile.Enabled = False
            Case 1
                lblSchedName.Visible = False
                cboSched_Name.Visible = False

                lblFormat.Enabled = False
                cboExportFormat.Enabled = False

                cmdReportFile.Enabled = True
                txtReportFile.Enabled = True

                cmdExportFile.Enabled = False
                txtExportFile.Enabled = False
            Case 2
                lblSchedName.Visible = False
                cboSched_Name.Visible = False

                lblFormat.Enabled = True
                cboExportFormat.Enabled = True

                cmdReportFile.Enabled = True
                txtReportFile.Enabled = True

                cmdExportFile.Enabled = True
                txtExportFile.Enabled = True
            Case 3

                'Saved Schedule
                lblSchedName.Visible = True
                cboSched_Name.Visible = True

                lblFormat.Enabled = False
                cboExportFormat.Enabled = False

                cmdReportFile.Enabled = False
                txtReportFile.Enabled = False

                cmdExportFile.Enabled = False
                txtExportFile.Enabled = False
            Case Else
                lblSchedName.Visible = False
                cboSched_Name.Visible = False

                lblFormat.Enabled = False
                cboExportFormat.Enabled = False

                cmdReportFile.Enabled = False
                txtReportFile.Enabled = False

                cmdExportFile.Enabled = False
                txtExportFile.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Overwrite, print and e-mail are available only for index 2; the copies field is also enabled
    ''' for index 1, whose [Printing] section SaveFile writes whether or not chkPrint is checked.
    ''' </summary>
    Private Sub ToggleOptions()
        Select Case cboType.SelectedIndex
            Case 0
                chkOverwrite.Enabled = False
                chkPrint.Enabled = False
                txtPrintCopies.Enabled = False
                lblCopies.Enabled = False
                chkEmailFile.Enabled = False
            Case 1
                chkOverwrite.Enabled = False
                chkPrint.Enabled = False
                txtPrintCopies.Enabled = True
                lblCopies.Enabled = True
                chkEmailFile.Enabled = False
            Case 2
                chkOverwrite.Enabled = True
                chkPrint.Enabled = True
                txtPrintCopies.Enabled = True
                lblCopies.Enabled = True
                chkEmailFile.Enabled = True
            Case 3
                chkOverwrite.Enabled = False
                chkPrint.Enabled = False
                txtPrintCopies.Enabled = False
                lblCopies.Enabled = False
                chkEmailFile.Enabled = False
            Case Else
                chkOverwrite.Enabled = False
                chkPrint.Enabled = False
                txtPrintCopies.Enabled = False
                lblCopies.Enabled = False
                chkEmailFile.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Validates first, asks for a path only when none is set (cancelling saves nothing), writes
    ''' the file and then switches to "existing file" so later saves reuse the same path without
    ''' asking.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If ValidateSettings() Then
                If txtConfigFile.Text = "" Then
                    Dim oDia As New SaveFileDialog

                    With oDia
                        .Filter = "Command Line Options (*.clo)|*.clo|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
                        .Title = "Open Configuration file"
                        If .ShowDialog() <> DialogResult.Cancel Then
                            Dim oMisc As New BradaTo_Common.clsMiscFunctions
                            txtConfigFile.Text = oMisc.Sub_Path_Var(.FileName, "", "<PATH>")
                        End If
                    End With
                End If

                If txtConfigFile.Text <> "" Then
                    SaveFile()
                    optExistingFile.Checked = True
                End If
            End If
        Catch ex As Exception
            Dim oEx As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Checks required fields in a fixed order; each test also requires ValidateSettings to still
    ''' be True, so only the first missing item is reported, with its tab selected and its control
    ''' focused. The report path is required for every type; export fields only while enabled, which
    ''' ToggleReport allows only for index 2; e-mail fields only when e-mailing is on. Any exception
    ''' returns False.
    ''' </summary>
    Private Function ValidateSettings() As Boolean
        Dim oLanguage As New BradaTo_Common.clsLanguage

        ValidateSettings = True

        Try
            If cboType.Text = "" And ValidateSettings Then
                MessageBox.Show(oLanguage.MsgStringFrm(Me, "MissingInfo", "Missing Info"), pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tabMain.SelectedIndex = 1
                cboType.DroppedDown = True

                ValidateSettings = False
            End If

            If txtReportFile.Text = "" And ValidateSettings Then
                MessageBox.Show(oLanguage.MsgStringFrm(Me, "MissingInfo", "Missing Info"), pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tabMain.SelectedIndex = 1
                txtReportFile.Focus()

                ValidateSettings = False
            End If

            If cboExportFormat.Enabled And cboExportFormat.Text = "" And ValidateSettings Then
                MessageBox.Show(oLanguage.MsgStringFrm(Me, "MissingInfo", "Missing Info"), pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tabMain.SelectedIndex = 1
                cboExportFormat.DroppedDown = True

                ValidateSettings = False
            End If

            If txtExportFile.Enabled And txtExportFile.Text = "" And ValidateSettings Then
                MessageBox.Show(oLanguage.MsgStringFrm(Me, "MissingInfo", "Missing Info"), pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tabMain.SelectedIndex = 1
                txtExportFile.Focus()

                ValidateSettings = False
            End If

            If chkEmailFile.Checked And cboEmail_To.Text = "" And ValidateSettings Then
                MessageBox.Show(oLanguage.MsgStringFrm(Me, "MissingInfo", "Missing Info"), pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tabMain.SelectedIndex = 5
                cboEmail_To.Focus()

                ValidateSettings = False
            End If

            If chkEmailFile.Checked And txtEmail_Subject.Text = "" And ValidateSettings Then
                MessageBox.Show(oLanguage.MsgStringFrm(Me, "MissingInfo", "Missing Info"), pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tabMain.SelectedIndex = 5
                txtEmail_Subject.Focus()

                ValidateSettings = False
            End If

            If chkEmailFile.Checked And txtEmail_Text.Text = "" And ValidateSettings Then
                MessageBox.Show(oLanguage.MsgStringFrm(Me, "MissingInfo", "Missing Info"), pstrAppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                tabMain.SelectedIndex = 5
                txtEmail_Text.Focus()

                ValidateSettings = False
            End If
        Catch ex As Exception
            ValidateSettings = False
        End Try
    End Function

    ''' <summary>
    ''' Writes the controls as INI text with the section and key names LoadSettingsFromFile reads,
    ''' then replaces the file at the Rep_Path_Var form of the stored path. Any failure, including a
    ''' write error, goes to clsException.
    ''' </summary>
    Private Sub SaveFile()
        Try
            Dim oMisc As New BradaTo_Common.clsMiscFunctions

            Dim strContent As New System.Text.StringBuilder

            strContent.AppendLine("[Mode]")
            ' Index 0 to 3 become P, Q, E and S; SchedName is written only for S, and no Mode line
            ' is written when nothing is selected.
            Select Case cboType.SelectedIndex
                Case 0
                    strContent.AppendLine("Mode=P")
                Case 1
                    strContent.AppendLine("Mode=Q")
                Case 2
                    strContent.AppendLine("Mode=E")
                Case 3
                    strContent.AppendLine("Mode=S")
                    strContent.AppendLine("SchedName=" & cboSched_Name.Text)
            End Select
            ' Written only when unchecked, because the loader's default for a missing key is "1".
            If chkDiscardData.Checked = False Then
                strContent.AppendLine("DiscardSavedData=" & ChkSt(chkDiscardData.CheckState))
            End If

            strContent.AppendLine("[Files]")
            strContent.AppendLine("Report=" & txtReportFile.Text)
            ' Export-only keys are written only for type index 2; the format goes out as its list
            ' index under ExportFormatID, the key the loader falls back to.
            If cboType.SelectedIndex = 2 Then
                strContent.AppendLine("ExportFormatID=" & cboExportFormat.SelectedIndex)
                strContent.AppendLine("ExportFile=" & txtExportFile.Text)
                strContent.AppendLine("Overwrite=" & ChkSt(chkOverwrite.CheckState))
                strContent.AppendLine("Encrypt=" & ChkSt(chkEncryptFile.CheckState))
                strContent.AppendLine("Delete=" & ChkSt(chkDeleteFile.CheckState))
            End If

            ' The [Printing] section appears when printing is checked or for type index 1, where
            ' Print is written from the box even though ToggleOptions disables it there.
            If chkPrint.Checked = True Or cboType.SelectedIndex = 1 Then
                strContent.AppendLine("[Printing]")
                strContent.AppendLine("Print=" & ChkSt(chkPrint.CheckState))
                strContent.AppendLine("Copies=" & txtPrintCopies.Text)
            End If

            ' The [Mail] section appears only when e-mailing; otherwise the loader's default for
            ' Send is "0".
            If chkEmailFile.Checked Then
                strContent.AppendLine("[Mail]")
                strContent.AppendLine("Type=" & cboEmailType.Text)
                strContent.AppendLine("Send=" & ChkSt(chkEmailFile.CheckState))
                strContent.AppendLine("To=" & cboEmail_To.Text)
                strContent.AppendLine("Cc=" & cboEmail_Cc.Text)
                strContent.AppendLine("Bcc=" & cboEmail_Bcc.Text)
                strContent.AppendLine("Subject=" & txtEmail_Subject.Text)
                strContent.AppendLine("Message=" & oMisc.MultiLine_to_SingleLine(txtEmail_Text.Text, ""))
            End If

            ' The [Login] section is always written, including empty values.
            strContent.AppendLine("[Login]")
            strContent.AppendLine("Server=" & txtServer.Text)
            strContent.AppendLine("Database=" & txtDatabase.Text)
            strContent.AppendLine("UserName=" & txtUserName.Text)
            strContent.AppendLine("UserPass=" & txtPassword.Text)

            ' The last grid row is skipped; when the grid lets users add rows, that row is the
            ' empty new-row placeholder. A grid with only that row writes just the header.
            If grdParameters.RowCount > 0 Then
                strContent.AppendLine("[Parameters]")
                For i As Integer = 0 To grdParameters.RowCount - 2
                    strContent.AppendLine(grdParameters.Rows.Item(i).Cells(0).Value.ToString & "=" & grdParameters.Rows.Item(i).Cells(1).Value.ToString)
                Next
            End If

            ' Export overrides are saved only when the selected format has options. The first pass
            ' writes only the page-range keys; the [ExportPages] header comes from the
            ' ExportCertainPages entry, which LoadSettingsFromFile adds ahead of First and Last.
            Dim oRep As New BradaTo_Common.clsReportExportProperties(cboExportFormat.SelectedIndex)

            If oRep.HasOptions Then
                For i As Integer = 1 To pcolExportKey.Count
                    Select Case CInt(pcolExportKey(i))
                        ' ExportAllPages is matched so that it produces no line.
                        Case BradaTo_Common.enuScheduleFields.ExportAllPages
                        Case BradaTo_Common.enuScheduleFields.ExportCertainPages
                            strContent.AppendLine("[ExportPages]")
                            strContent.AppendLine("All=0")
                        Case BradaTo_Common.enuScheduleFields.FirstPageNumber
                            strContent.AppendLine("First=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.LastPageNumber
                            strContent.AppendLine("Last=" & pcolExportValue(i).ToString)
                    End Select
                Next
                ' The section named by CloSection for the selected format receives every remaining
                ' override in the collections, whichever format it was recorded for.
                strContent.AppendLine("[" & oRep.CloSection & "]")

                For i As Integer = 1 To pcolExportKey.Count
                    Select Case CInt(pcolExportKey(i))
                        'HTML
                        Case BradaTo_Common.enuScheduleFields.HTML_SeparatePages
                            strContent.AppendLine("MultiPage=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.HTML_PageNavigator
                            strContent.AppendLine("PageNav=" & pcolExportValue(i).ToString)
                        ' Keys matched with no output (also HTML_ImagePath, XLS_FillEmptyColumns
                        ' and XLS_FillEmptyColumnsWith) are left out of the file.
                        Case BradaTo_Common.enuScheduleFields.XML_AllowMultipleFiles

                        Case BradaTo_Common.enuScheduleFields.TEXT_CharactersPerInch
                            strContent.AppendLine("CharPerIn=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.TEXT_LinesBeforePageBreak
                            strContent.AppendLine("LinesPerPage=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.TEXT_FieldDelimiter
                            strContent.AppendLine("FieldDelimiter=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.TEXT_StringDelimiter
                            strContent.AppendLine("StringDelimiter=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.CSV_ReportGroupOnSingleLine
                            strContent.AppendLine("GroupSection=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.CSV_WhenReportGroupChangesSkipLines
                            strContent.AppendLine("ReportSection=" & pcolExportValue(i).ToString)

                        Case BradaTo_Common.enuScheduleFields.HTML_ImagePath

                        Case BradaTo_Common.enuScheduleFields.XLS_SameColumnWidth
                            strContent.AppendLine("UseConstantColumnWidth=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_ColumnWidth
                            strContent.AppendLine("ConstantColumnWidth=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_CertainAreaType
                            strContent.AppendLine("AreaType=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_FirstRowColumnHeading
                            strContent.AppendLine("TabHasColumnHeadings=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_FillEmptyColumns

                        Case BradaTo_Common.enuScheduleFields.XLS_FillEmptyColumnsWith

                        Case BradaTo_Common.enuScheduleFields.XLS_PageBreaks
                            strContent.AppendLine("PageBreaks=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_ConvertDatesToString
                            strContent.AppendLine("ConvertDateToString=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_ShowGridLines
                            strContent.AppendLine("ShowGridlines=" & pcolExportValue(i).ToString)

                        Case BradaTo_Common.enuScheduleFields.XLS_HeadingFooterOnEachPage
                            strContent.AppendLine("HeaderFooter=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_ExportImages
                            strContent.AppendLine("ExportImages=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_ExportPageHeaderAndFooter
                            strContent.AppendLine("ExportPageHeaderAndPageFooter=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_MaintainColumnAlignment
                            strContent.AppendLine("MaintainColumnAlignment=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_UseWorksheetFunctions
                            strContent.AppendLine("UseWorksheetFunctionsForSummaries=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_ExportObjectFormatting
                            strContent.AppendLine("ExportObjectFormatting=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_SimplifyPageHeaders
                            strContent.AppendLine("SimplifyPageHeaders=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_MaintainRelativeObjectPosition
                            strContent.AppendLine("MaintainRelativeObjectPosition=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.XLS_ShowGroupOutlines
                            strContent.AppendLine("ShowGroupOutlines=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.PDF_CreateBookmarksFromGroupTree
                            strContent.AppendLine("CreateBookmarksFromGroupTree=" & pcolExportValue(i).ToString)
                        Case BradaTo_Common.enuScheduleFields.RTF_InsertPageBreaks
                            strContent.AppendLine("InsertPageBreaks=" & pcolExportValue(i).ToString)
                    End Select
                Next
            End If

            ' The False argument makes WriteAllText replace the file's contents rather than append
            ' to them.
            My.Computer.FileSystem.WriteAllText(oMisc.Rep_Path_Var(txtConfigFile.Text, "", "<PATH>"), strContent.ToString, False)
        Catch ex As Exception
            Dim oEx As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The chosen report path is stored as picked, without "&lt;PATH&gt;" substitution; the
    ''' resulting TextChanged event then refreshes the parameter-name list.
    ''' </summary>
    Private Sub cmdReportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReportFile.Click
        Dim oDia As OpenFileDialog

        oDia = New OpenFileDialog

        With oDia
            .Filter = "Report Files (*.rpt)|*.rpt|All Files (*.*)|*.*"
            .Title = "Open Report file"
            If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                txtReportFile.Text = .FileName
            End If
        End With
    End Sub

    Private Sub cmdExportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportFile.Click
        Dim oDia As SaveFileDialog

        oDia = New SaveFileDialog

        With oDia
            .Filter = "All Files (*.*)|*.*"
            .Title = "Export file"
            If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                txtExportFile.Text = .FileName
            End If
        End With
    End Sub

    Private Sub cmdAddParam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddParam.Click
        AddParam()
    End Sub

    ''' <summary>
    ''' Adds a row only when a parameter name is present, then clears both combos for the next
    ''' entry; a value typed without a name is ignored, and errors are swallowed.
    ''' </summary>
    Private Sub AddParam()
        Try
            If cboParamName.Text <> "" Then
                grdParameters.Rows.Add(cboParamName.Text, cboParamValue.Text)
                cboParamName.Text = ""
                cboParamValue.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub optExistingFile_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optExistingFile.MouseUp
        ' Choosing "existing file" with the mouse while no path is set opens the file picker
        ' straight away.
        If optExistingFile.Checked = True And txtConfigFile.Text = "" Then OpenConfigFile()
    End Sub

    ''' <summary>
    ''' The three recipient buttons open frmEmailAddress modally with the same pintForm value 3 and
    ''' pintMode 0, 1 and 2 for To, Cc and Bcc.
    ''' </summary>
    Private Sub cmdSched_To_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSched_To.Click
        With frmEmailAddress
            .pintForm = 3
            .pintMode = 0
            .ShowDialog()
        End With
    End Sub

    Private Sub cmdSched_Cc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSched_Cc.Click
        With frmEmailAddress
            .pintForm = 3
            .pintMode = 1
            .ShowDialog()
        End With
    End Sub

    Private Sub cmdSched_Bcc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSched_Bcc.Click
        With frmEmailAddress
            .pintForm = 3
            .pintMode = 2
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Refills a recipient combo with e-mail list names from tblEmailListMain, but only while it is
    ''' enabled. The strTemp argument is overwritten with the box's own text, which is put back
    ''' after Populate so refilling keeps the current entry.
    ''' </summary>
    Private Sub Fill_Email_Box(ByRef cboCombo As ComboBox, ByVal strTemp As String)
        Try
            Dim oDB As New BradaTo_Common.clsDatabase

            If cboCombo.Enabled = True Then
                'Save Name
                strTemp = cboCombo.Text

                Dim clsFill As clsPopulateObject

                clsFill = New clsPopulateObject
                With clsFill
                    .ComboBox = cboCombo
                    .FieldName = "ListName"
                    .SQL_Statement = "SELECT ListName FROM tblEmailListMain"
                    .ConnectionCE = oDB.ReportSDF()
                    .Populate()
                End With
                clsFill = Nothing
                cboCombo.Text = strTemp
            End If
        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub cboEmail_To_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmail_To.DropDown
        ' The DropDown handlers record the box's text before a selection replaces it, for
        ' Click_Email_Box to use.
        pstrEmailAddressTmp = cboEmail_To.Text
    End Sub

    Private Sub cboEmail_Cc_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmail_Cc.DropDown
        pstrEmailAddressTmp = cboEmail_Cc.Text
    End Sub

    Private Sub cboEmail_Bcc_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmail_Bcc.DropDown
        pstrEmailAddressTmp = cboEmail_Bcc.Text
    End Sub

    Private Sub cboEmail_To_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmail_To.SelectedIndexChanged
        ' Deferred through BeginInvoke so Click_Email_Box edits the text after the combo has
        ' finished applying the selected item.
        BeginInvoke(New SelectEmailList(AddressOf ClickTo))
    End Sub

    Private Sub cboEmail_Cc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmail_Cc.SelectedIndexChanged
        BeginInvoke(New SelectEmailList(AddressOf ClickCc))
    End Sub

    Private Sub cboEmail_Bcc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmail_Bcc.SelectedIndexChanged
        BeginInvoke(New SelectEmailList(AddressOf ClickBcc))
    End Sub

    Private Sub ClickTo()
        Click_Email_Box(cboEmail_To)
    End Sub

    Private Sub ClickCc()
        Click_Email_Box(cboEmail_Cc)
    End Sub

    Private Sub ClickBcc()
        Click_Email_Box(cboEmail_Bcc)
    End Sub

    ''' <summary>
    ''' Turns a picked list name into a bracketed reference. If the last item is chosen and its text
    ''' begins with "[", the earlier text is restored and frmEmailList opens. Otherwise the name is
    ''' wrapped: with nothing before, "Sales" becomes "[Sales]"; after "[Staff]" it becomes
    ''' "[Staff];[Sales]". The saved text is cleared in every case.
    ''' </summary>
    Private Sub Click_Email_Box(ByRef cboCombo As ComboBox)
        Try
            If cboCombo.Enabled = True Then

                If cboCombo.SelectedIndex = cboCombo.Items.Count - 1 And cboCombo.Text.StartsWith("[") Then
                    cboCombo.Text = pstrEmailAddressTmp
                    frmEmailList.ShowDialog()
                ElseIf pstrEmailAddressTmp = "" Then
                    cboCombo.Text = "[" & cboCombo.Text & "]"
                Else
                    cboCombo.Text = pstrEmailAddressTmp & ";[" & cboCombo.Text & "]"
                End If
            End If
            pstrEmailAddressTmp = ""
        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub cboParamValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParamValue.SelectedIndexChanged
        ' Picking a variable for a parameter value wraps it as "<Name>" once the selection has
        ' been applied; CommandLine later turns the brackets into "(Name)".
        BeginInvoke(New SelectParamVar(AddressOf ClickParam))
    End Sub

    Private Sub ClickParam()
        cboParamValue.Text = "<" & cboParamValue.Text & ">"
    End Sub

    Private Sub txtReportFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportFile.TextChanged
        ' Every change of the report path that leaves it non-empty tries to reload the parameter
        ' names, guarded by the file-exists check in Fill_Param_List.
        If txtReportFile.Text <> "" Then
            Fill_Param_List(txtReportFile.Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens the Crystal Reports document only to list its parameter field names in cboParamName;
    ''' Using disposes it. A missing file leaves the list as it was, and load errors are ignored.
    ''' </summary>
    Public Sub Fill_Param_List(ByVal strReportPath As String)
        Try
            If My.Computer.FileSystem.FileExists(strReportPath) Then
                Using rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument

                    rptDoc.Load(strReportPath)

                    cboParamName.Items.Clear()

                    For Each oCRList As CrystalDecisions.Shared.ParameterField In rptDoc.ParameterFields
                        cboParamName.Items.Add(oCRList.Name)
                    Next
                    rptDoc.Close()
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub optNewFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNewFile.CheckedChanged
        ' The path box and its button are usable only for "existing file".
        If optNewFile.Checked Then
            cmdConfigFile.Enabled = False
            txtConfigFile.Enabled = False
        Else
            cmdConfigFile.Enabled = True
            txtConfigFile.Enabled = True
        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        CommandLine()
    End Sub

    ''' <summary>
    ''' Builds the text: the quoted exe path, " CMD ", then comma-separated KEY=value tokens, mostly
    ''' only for values that differ from their defaults. An empty report path clears the box
    ''' instead. Errors go to clsException.
    ''' </summary>
    Private Sub CommandLine()
        Try
            If txtReportFile.Text <> "" Then

                Dim strCurrent As String
                Dim i As Integer

                strCurrent = """" & pstrAppPath & "\BradaTo.exe"" CMD "

                ' Index 0 adds no M token, so that mode is expressed by the token's absence.
                Select Case cboType.SelectedIndex
                    Case 1
                        strCurrent = CmdString(strCurrent, "M=Q")
                    Case 2
                        strCurrent = CmdString(strCurrent, "M=E")
                    Case 3
                        strCurrent = CmdString(strCurrent, "M=S")
                End Select

                ' DD=0 appears only when discarding saved data is unchecked.
                If chkDiscardData.CheckState = CheckState.Unchecked Then strCurrent = CmdString(strCurrent, "DD=0")

                If cboSched_Name.Text <> "" Then strCurrent = CmdString(strCurrent, "SN=" & cboSched_Name.Text)

                If txtReportFile.Text <> "" Then strCurrent = CmdString(strCurrent, "R=" & txtReportFile.Text)
                If cboExportFormat.Text <> "" Then strCurrent = CmdString(strCurrent, "E=" & cboExportFormat.SelectedIndex)
                If txtExportFile.Text <> "" Then strCurrent = CmdString(strCurrent, "F=" & txtExportFile.Text)

                If chkOverwrite.CheckState = CheckState.Checked Then strCurrent = CmdString(strCurrent, "O=1")
                If chkDeleteFile.CheckState = CheckState.Checked Then strCurrent = CmdString(strCurrent, "DEL=1")
                If chkEncryptFile.CheckState = CheckState.Checked Then strCurrent = CmdString(strCurrent, "ENC=1")

                If chkPrint.CheckState = CheckState.Checked Then
                    strCurrent = CmdString(strCurrent, "P=1")
                    ' C= appears only when printing and the count is not 1; non-numeric text makes
                    ' CInt throw, which lands in the Catch and leaves the box's previous command
                    ' line in place.
                    If txtPrintCopies.Text <> "" AndAlso CInt(txtPrintCopies.Text) <> 1 Then strCurrent = CmdString(strCurrent, "C=" & txtPrintCopies.Text)
                End If

                If chkEmailFile.CheckState = CheckState.Checked Then
                    strCurrent = CmdString(strCurrent, "S=1")

                    If cboEmail_To.Text <> "" Then strCurrent = CmdString(strCurrent, "TO=" & cboEmail_To.Text)
                    If cboEmail_Cc.Text <> "" Then strCurrent = CmdString(strCurrent, "CC=" & cboEmail_Cc.Text)
                    If cboEmail_Bcc.Text <> "" Then strCurrent = CmdString(strCurrent, "BCC=" & cboEmail_Bcc.Text)

                    ' Commas separate tokens, so commas in the subject and body become "/c" and
                    ' body line breaks "/n": "Hi, all" followed by a new line and "Bye" gives
                    ' "MSG=Hi/c all/nBye".
                    If txtEmail_Subject.Text <> "" Then strCurrent = CmdString(strCurrent, "SUB=" & Replace(txtEmail_Subject.Text, ",", "/c"))
                    If txtEmail_Text.Text <> "" Then strCurrent = CmdString(strCurrent, "MSG=" & txtEmail_Text.Text.Replace(vbCrLf, "/n").Replace(",", "/c"))

                    If cboEmailType.Text = "SMTP" Then strCurrent = CmdString(strCurrent, "T=SMTP")
                End If

                ' Login values are emitted only when filled in, unlike the file, which always has
                ' a [Login] section.
                If txtServer.Text <> "" Then strCurrent = CmdString(strCurrent, "SV=" & txtServer.Text)
                If txtDatabase.Text <> "" Then strCurrent = CmdString(strCurrent, "DB=" & txtDatabase.Text)
                If txtUserName.Text <> "" Then strCurrent = CmdString(strCurrent, "UN=" & txtUserName.Text)
                If txtPassword.Text <> "" Then strCurrent = CmdString(strCurrent, "PW=" & txtPassword.Text)

                ' Numeric parameter names give positional tokens such as "P1=value", others
                ' "P[Name]=value"; angle brackets in values become parentheses, so "<Today>"
                ' becomes "(Today)". The last grid row is skipped as in SaveFile.
                For i = 0 To grdParameters.RowCount - 2
                    If IsNumeric(grdParameters.Rows.Item(i).Cells(0).Value) Then
                        strCurrent = CmdString(strCurrent, "P" & grdParameters.Rows.Item(i).Cells(0).Value.ToString & "=" & grdParameters.Rows.Item(i).Cells(1).Value.ToString.Replace("<", "(").Replace(">", ")"))
                    Else
                        strCurrent = CmdString(strCurrent, "P[" & grdParameters.Rows.Item(i).Cells(0).Value.ToString & "]=" & grdParameters.Rows.Item(i).Cells(1).Value.ToString.Replace("<", "(").Replace(">", ")"))
                    End If
                Next

                ' Export overrides follow in collection order; CommandOptions uses 1-based
                ' indexes, as the Collection type does.
                For i = 1 To pcolExportKey.Count
                    strCurrent = CommandOptions(i, strCurrent)
                Next
                ' "<PATH>" markers are replaced by pstrAppPath before the remaining angle brackets
                ' become parentheses; in the other order the marker would turn into "(PATH)" and
                ' never be expanded.
                txtCommandLine.Text = strCurrent.Replace("<PATH>", pstrAppPath).Replace("<", "(").Replace(">", ")")
            Else
                txtCommandLine.Text = ""
            End If
        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Maps item i of the export collections to a short token. Keys with no token
    ''' (XML_AllowMultipleFiles, HTML_ImagePath, XLS_FillEmptyColumns, XLS_FillEmptyColumnsWith),
    ''' unknown keys and any error return strCurrent unchanged.
    ''' </summary>
    Private Function CommandOptions(ByVal i As Integer, ByVal strCurrent As String) As String
        Try
            Dim strAppend As String = ""

            Select Case CInt(pcolExportKey(i))
                Case BradaTo_Common.enuScheduleFields.ExportCertainPages
                    strAppend = "AP=0"
                Case BradaTo_Common.enuScheduleFields.FirstPageNumber
                    strAppend = "FP=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.LastPageNumber
                    strAppend = "LP=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.HTML_SeparatePages
                    strAppend = "HM=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.HTML_PageNavigator
                    strAppend = "HN=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XML_AllowMultipleFiles

                Case BradaTo_Common.enuScheduleFields.TEXT_CharactersPerInch
                    strAppend = "TCPI=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.TEXT_LinesBeforePageBreak
                    strAppend = "TLPP=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.TEXT_FieldDelimiter
                    strAppend = "CFD=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.TEXT_StringDelimiter
                    strAppend = "CSD=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.CSV_ReportGroupOnSingleLine
                    strAppend = "CGS=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.CSV_WhenReportGroupChangesSkipLines
                    strAppend = "CRS=" & pcolExportValue(i).ToString

                Case BradaTo_Common.enuScheduleFields.HTML_ImagePath

                Case BradaTo_Common.enuScheduleFields.XLS_SameColumnWidth
                    strAppend = "EC=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_ColumnWidth
                    strAppend = "EW=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_CertainAreaType
                    strAppend = "EA=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_FirstRowColumnHeading
                    strAppend = "EH=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_FillEmptyColumns

                Case BradaTo_Common.enuScheduleFields.XLS_FillEmptyColumnsWith

                Case BradaTo_Common.enuScheduleFields.XLS_PageBreaks
                    strAppend = "EP=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_ConvertDatesToString
                    strAppend = "ED=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_ShowGridLines
                    strAppend = "EG=" & pcolExportValue(i).ToString

                Case BradaTo_Common.enuScheduleFields.XLS_HeadingFooterOnEachPage
                    strAppend = "EHF=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_ExportImages
                    strAppend = "EEI=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_ExportPageHeaderAndFooter
                    strAppend = "EEHF=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_MaintainColumnAlignment
                    strAppend = "EMCA=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_UseWorksheetFunctions
                    strAppend = "EUWF=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_ExportObjectFormatting
                    strAppend = "EEOF=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_SimplifyPageHeaders
                    strAppend = "ESPH=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_MaintainRelativeObjectPosition
                    strAppend = "EMRP=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.XLS_ShowGroupOutlines
                    strAppend = "ESGO=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.PDF_CreateBookmarksFromGroupTree
                    strAppend = "PCB=" & pcolExportValue(i).ToString
                Case BradaTo_Common.enuScheduleFields.RTF_InsertPageBreaks
                    strAppend = "RPB=" & pcolExportValue(i).ToString
            End Select

            If strAppend = "" Then
                CommandOptions = strCurrent
            Else
                CommandOptions = CmdString(strCurrent, strAppend)
            End If
        Catch ex As Exception
            CommandOptions = strCurrent
        End Try
    End Function

    Private Function CmdString(ByVal strCurrent As String, ByVal strAppend As String) As String
        ' Adds a comma separator unless the string already ends with a comma or, trimmed, ends
        ' with "CMD". Trace: appending "M=E" to '"...\BradaTo.exe" CMD ' gives '... CMD M=E';
        ' appending "R=a.rpt" then gives '... CMD M=E,R=a.rpt'.
        If strCurrent.Substring(strCurrent.Length - 1) <> "," And strCurrent.Trim.Substring(strCurrent.Trim.Length - 3) <> "CMD" Then strCurrent = strCurrent & ","
        Return strCurrent & strAppend
    End Function

    Private Sub cmdCopyToClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyToClip.Click
        ' Regenerates first so the clipboard matches the current fields even if the last tab was
        ' not revisited.
        CommandLine()
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(txtCommandLine.Text)
    End Sub

    ''' <summary>
    ''' Suggests the options file's name for the shortcut, converts the chosen path with
    ''' Rep_Path_Var, and passes CreateShortcut the exe, that path, the argument string "CMD File="
    ''' plus the options path, and a description stamped with the current time.
    ''' </summary>
    Private Sub cmdShortcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShortcut.Click
        Dim strShortcut As String = ""

        Dim oSave As New SaveFileDialog

        With oSave
            .Filter = "Shortcuts (*.lnk)|*.lnk|All Files (*.*)|*.*"
            If txtConfigFile.Text <> "" Then
                Dim oMisc As New BradaTo_Common.clsMiscFunctions
                .FileName = oMisc.GetFileName(txtConfigFile.Text, True)
            End If
            .Title = "Save Shortcut"
            If .ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Dim oMisc As New BradaTo_Common.clsMiscFunctions
                strShortcut = oMisc.Rep_Path_Var(.FileName, "", "<PATH>")

                CreateShortcut(pstrAppPath & "\BradaTo.exe", strShortcut, "CMD File=" & txtConfigFile.Text, "Created automatically at " & Now, "", FormWindowState.Normal)
            End If
        End With

    End Sub

    Private Sub txtEmail_Text_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail_Text.Click
        ' Clicking back into the message hides the variable pick list and restores the white
        ' background that KeyUp greyed out.
        lstParamValues.Visible = False
        txtEmail_Text.BackColor = Color.White
    End Sub

    Private Sub txtEmail_Text_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail_Text.KeyUp
        Try
            ' The pick list opens when Ctrl is released on its own or the character just before
            ' the caret is "<"; any other key hides it.
            If e.KeyData = Keys.ControlKey OrElse _
               (txtEmail_Text.SelectionStart > 0 AndAlso txtEmail_Text.Text.Substring(txtEmail_Text.SelectionStart - 1, 1) = "<") Then

                ' The list sits 26 units below the text box's top, as tall as the box, and starts
                ' 15 units from its left edge plus 6 per character before the caret on the current
                ' line.
                lstParamValues.Top = txtEmail_Text.Top + 26
                lstParamValues.Height = txtEmail_Text.Height

                Dim strFirst As String

                strFirst = txtEmail_Text.Text.Substring(0, txtEmail_Text.SelectionStart)
                ' On later lines the substring from the last CR still holds the CR and LF, hence
                ' the minus 2: caret after "Dear <" on line two gives length 8, (8 - 2) * 6 = 36,
                ' so Left is the box's Left + 15 + 36.
                If strFirst.Contains(vbCrLf) Then
                    strFirst = strFirst.Substring(strFirst.LastIndexOf(vbCr))
                    lstParamValues.Left = txtEmail_Text.Left + 15 + ((strFirst.Length() - 2) * 6)
                Else
                    lstParamValues.Left = txtEmail_Text.Left + 15 + (strFirst.Length() * 6)
                End If

                ' If the list would pass the form's right edge, it is aligned with the text box's
                ' right edge instead.
                If lstParamValues.Left + lstParamValues.Width > Me.Width Then lstParamValues.Left = txtEmail_Text.Left + txtEmail_Text.Width - lstParamValues.Width

                lstParamValues.Visible = True
                ' Focus moves to the list so it can be clicked or navigated; the grey background
                ' shows that the message box is waiting for a pick.
                lstParamValues.Focus()

                txtEmail_Text.BackColor = SystemColors.Control
            Else
                lstParamValues.Visible = False
            End If
        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub lstParamValues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstParamValues.Click
        MailBody()
    End Sub

    ''' <summary>
    ''' Inserts the picked variable at the caret as "&lt;Name&gt;", reusing a "&lt;" just before or
    ''' a "&gt;" just after the caret instead of doubling them. Trace: "Hi &lt;" with the caret at
    ''' the end gives section "Hi &lt;" and after "&gt;", so the text becomes "Hi &lt;Date&gt;" and
    ''' the caret goes to 4 + 4 + 1 = 9, just past "&gt;".
    ''' </summary>
    Private Sub MailBody()
        Try
            Dim strSection As String
            Dim strAfter As String

            strSection = txtEmail_Text.Text.Substring(0, txtEmail_Text.SelectionStart)
            strAfter = txtEmail_Text.Text.Substring(txtEmail_Text.SelectionStart)

            If Not strSection.EndsWith("<") Then
                strSection = strSection & "<"
            End If

            If Not strAfter.StartsWith(">") Then
                strAfter = ">" & strAfter
            End If

            txtEmail_Text.Text = strSection & lstParamValues.Text & strAfter

            lstParamValues.Visible = False
            txtEmail_Text.Focus()
            txtEmail_Text.SelectionStart = strSection.Length() + lstParamValues.Text.Length() + 1
            txtEmail_Text.SelectionLength = 0

            txtEmail_Text.BackColor = Color.White
        Catch ex As Exception
            Dim clsException As New BradaTo_Common.clsException(ex, True, True, ToString)
        End Try
    End Sub

    Private Sub cboExportFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExportFormat.SelectedIndexChanged
        ' The options button follows the same HasOptions test that SaveFile uses to decide whether
        ' overrides are written.
        Dim oRep As New BradaTo_Common.clsReportExportProperties(cboExportFormat.SelectedIndex)

        If oRep.HasOptions Then
            cmdExportOptions.Enabled = True
        Else
            cmdExportOptions.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Hands the collections to frmExportOptions with schedule ID -1 and the format's list index,
    ''' shows it modally and reads them back afterwards, so both in-place edits and replaced
    ''' collections are picked up.
    ''' </summary>
    Private Sub cmdExportOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportOptions.Click
        With frmExportOptions
            .pintSchedID = -1
            .pintReportType = cboExportFormat.SelectedIndex
            .pcolExportKey = pcolExportKey
            .pcolExportValue = pcolExportValue
            .ShowDialog()
            pcolExportKey = .pcolExportKey
            pcolExportValue = .pcolExportValue
        End With
    End Sub

End Class
