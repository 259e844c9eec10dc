' Edits the bar code scanner INI file, in which each section is named after a report and holds
' ParamName, BreakOn and Sound values. On load, every section becomes a list box entry, and its
' three values go into three Collections keyed by the section name. Selecting an entry copies the
' stored values into the controls, and the change handlers write control values back by removing
' the key and adding it again, because a Collection item cannot be replaced in place. SaveFile
' rebuilds the whole file from a fixed header plus the listed sections, and boolDataChanged
' decides whether closing asks to save.
Imports BradaTo_Common

Public Class frmBarcodeConfig

    ''' <summary>
    ''' The path is built from pstrDataPath when the form is constructed, so that variable must
    ''' already be set by then.
    ''' </summary>
    Private strScannerFile As String = pstrDataPath & "\Scanner.ini"
    ''' <summary>
    ''' colParamName, colBreakOn and colSound all use the report name as key and must hold one entry
    ''' for each list item. Collection.Add throws on a duplicate key, so adding a report already
    ''' listed fails at the first Add and nothing is added.
    ''' </summary>
    Private colParamName As New Collection
    Private colBreakOn As New Collection
    Private colSound As New Collection
    ''' <summary>
    ''' Set by every edit handler and cleared after loading and saving; cmdClose_Click reads it to
    ''' decide whether to prompt.
    ''' </summary>
    Private boolDataChanged As Boolean


    Private Sub frmBarcodeConfig_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        Dim lngL As New clsLanguage

        lngL.Load_Language(Me, "")
    End Sub

    Private Sub frmBarcodeConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strReport As String
            Dim iniF As New clsINI

            lstSections.Items.Clear()
            ' Keys missing from a section are read as empty strings, and the selection handler
            ' gives those empty values their own meaning.
            For Each strReport In iniF.INISectionList(strScannerFile)
                lstSections.Items.Add(strReport)
                colParamName.Add(iniF.ReadINI(strScannerFile, strReport, "ParamName", ""), strReport)
                colBreakOn.Add(iniF.ReadINI(strScannerFile, strReport, "BreakOn", ""), strReport)
                colSound.Add(iniF.ReadINI(strScannerFile, strReport, "Sound", ""), strReport)
            Next
            ' Setting SelectedIndex fires lstSections_SelectedIndexChanged, which fills the
            ' controls; their change handlers mark data as changed, which is why the flag is
            ' cleared afterwards.
            If lstSections.Items.Count > 0 Then
                lstSections.SelectedIndex = 0
            End If
            boolDataChanged = False

        Catch ex As Exception
            Dim lngE As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Sub lstSections_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSections.SelectedIndexChanged
        If lstSections.SelectedIndex < 0 Then Exit Sub
        Try
            ' Filling the controls fires TextChanged and CheckedChanged handlers that set
            ' boolDataChanged, so the flag is saved here and restored at the end. Merely browsing
            ' entries then does not count as an edit.
            Dim val As Boolean = boolDataChanged


            txtParamName.Text = colParamName.Item(lstSections.Text).ToString
            ' "CR" and "CRLF" select their option, and an empty value is shown as CRLF. Any other
            ' value is taken as a maximum length, e.g. "10" puts 10 in the length box and checks
            ' optLength.
            Select Case colBreakOn.Item(lstSections.Text).ToString
                Case "CR"
                    txtLength.Text = ""
                    optCR.Checked = True
                Case "CRLF"
                    txtLength.Text = ""
                    optCRLF.Checked = True
                Case ""
                    txtLength.Text = ""
                    optCRLF.Checked = True
                Case Else
                    txtLength.Text = colBreakOn.Item(lstSections.Text).ToString
                    optLength.Checked = True
            End Select

            ' "" or "0" means no sound; any other value, such as "1" or a wav file path, checks
            ' the box.
            If colSound.Item(lstSections.Text).ToString = "" Or colSound.Item(lstSections.Text).ToString = "0" Then
                chkPlaySound.Checked = False
            Else
                chkPlaySound.Checked = True
            End If
            boolDataChanged = val

        Catch ex As Exception
            Dim lngE As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        Try
            Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog
            Dim strReport As String

            With OpenFileDialog1
                ' The starting folder comes from the registry through GetSetting and falls back to
                ' the Example Reports folder under the application path.
                .InitialDirectory = GetSetting(pstrAppTitle, "Settings", Me.Name & "_FileOpenDir", pstrAppPath & "\Example Reports")
                .Filter = "Report Files (*.rpt)|*.rpt|All Files (*.*)|*.*"
                .Title = "Locate the report file"
                If .ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                    Dim ff As New clsMiscFunctions

                    ' The name returned by GetFileName becomes the section name and the key in all
                    ' three collections.
                    strReport = ff.GetFileName(.FileName, True)
                    'Read the parameter name
                    colParamName.Add(GetParamName(.FileName), strReport)
                    'Set the defaults
                    colBreakOn.Add("CRLF", strReport)
                    ' "1" is the header's code for the default sound.
                    colSound.Add("1", strReport)
                    lstSections.Items.Add(strReport)
                    ' Selecting the new entry fills the controls from the defaults just stored.
                    lstSections.SelectedIndex = lstSections.Items.Count - 1

                    ' Set after the selection, because the selection handler restores the flag it
                    ' found on entry.
                    boolDataChanged = True
                End If
            End With
        Catch ex As Exception
            Dim lngE As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Function GetParamName(ByVal strReportFile As String) As String
        ' Stays empty when the report has no parameters or fails to load.
        GetParamName = ""

        Try
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            Dim MyReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            MyReport.Load(strReportFile)
            If MyReport.ParameterFields.Count > 0 Then
                ' Only the first parameter of the report is used as the bar code parameter.
                GetParamName = MyReport.ParameterFields.Item(0).Name.ToString
            End If
            MyReport.Close()
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Catch ex As Exception
            Dim lngE As New clsException(ex, True, True, Me.ToString)
        End Try
    End Function

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lstSections.SelectedIndex >= 0 Then
            ' The list entry and its values in the collections are removed. SaveFile
            ' writes just the reports still listed.
            Dim strReport As String = lstSections.Text
            ' The key was read from lstSections.Text before this line, because removing the item
            ' changes the selection and so the text.
            lstSections.Items.RemoveAt(lstSections.SelectedIndex)
            colParamName.Remove(strReport)
            colBreakOn.Remove(strReport)
            colSound.Remove(strReport)
            boolDataChanged = True
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveFile()
    End Sub

    Private Sub SaveFile()
        Try
            Dim strText As New System.Text.StringBuilder

            ' The header is written fresh on every save, since the file is rebuilt from scratch;
            ' any other comments in the old file are lost.
            strText.AppendLine("##############################################################################################")
            strText.AppendLine("#")
            strText.AppendLine("# This file is used to configure the Bar Code Scanner parameter screen")
            strText.AppendLine("# Example:")
            strText.AppendLine("# [ReportFileName]" & ChrW(9) & ChrW(9) & ChrW(9) & "#Name of report file (no extension)")
            strText.AppendLine("# ParamName=Param1" & ChrW(9) & ChrW(9) & ChrW(9) & "#Name of the bar code parameter in the report file")
            strText.AppendLine("# Sound=C:\Windows\Media\ding.wav" & ChrW(9) & "#Path to wav file for scan sound (1 for default sound, 0 for no sound)")
            strText.AppendLine("# BreakOn=10                           #Enter CR, CRLF or max length of string")
            strText.AppendLine("#")
            strText.AppendLine("# Notes:")
            strText.AppendLine("#" & ChrW(9) & "This file ""Scanner.ini"" must be located in the BradaTo data directory.")
            strText.AppendLine("#" & ChrW(9) & "The top box must be green before you use the bar code scanner")
            strText.AppendLine("#" & ChrW(9) & "For manual entry, type in the value and press ENTER.")
            strText.AppendLine("#" & ChrW(9) & "Pressing DELETE will delete the last value in the list.")
            strText.AppendLine("#" & ChrW(9) & "Select an item in the list and press DELETE to remove a specific item from the list.")
            strText.AppendLine("#" & ChrW(9) & "Pressing ENTER when the scan box is empty will submit the parameter values.")
            strText.AppendLine("#")
            strText.AppendLine("##############################################################################################")
            strText.AppendLine("")

            ' Sections are written in list order, and each value is looked up by report name.
            For Each strReport As String In lstSections.Items
                strText.AppendLine("[" & strReport & "]")
                strText.AppendLine("ParamName=" & colParamName.Item(strReport).ToString)
                strText.AppendLine("BreakOn=" & colBreakOn.Item(strReport).ToString)
                strText.AppendLine("Sound=" & colSound.Item(strReport).ToString)
                strText.AppendLine("")
            Next

            ' False overwrites the file instead of appending to it.
            My.Computer.FileSystem.WriteAllText(strScannerFile, strText.ToString, False)
            boolDataChanged = False
        Catch ex As Exception
            Dim lngE As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    Private Sub txtParamName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParamName.TextChanged
        If lstSections.SelectedIndex < 0 Then Exit Sub
        ' Remove then Add replaces the value under the same key, because Collection items cannot
        ' be assigned.
        colParamName.Remove(lstSections.Text)
        colParamName.Add(txtParamName.Text, lstSections.Text)
        boolDataChanged = True
    End Sub

    Private Sub optCRLF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCRLF.CheckedChanged
        ChangeBreakOn()
    End Sub

    Private Sub optCR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCR.CheckedChanged
        ChangeBreakOn()
    End Sub

    Private Sub optLength_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLength.CheckedChanged
        ChangeBreakOn()
    End Sub

    Private Sub optLength_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optLength.MouseUp
        If optLength.Checked Then
            txtLength.Focus()
        End If
    End Sub

    Private Sub txtLength_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLength.TextChanged
        ' Typing a length selects the length option, which calls ChangeBreakOn through its
        ' CheckedChanged event.
        If txtLength.Text <> "" Then
            optLength.Checked = True
        End If
        ChangeBreakOn()
    End Sub

    ''' <summary>
    ''' Stores the BreakOn value of the checked option for the selected report. With optLength, the
    ''' box text is stored unchanged. Clearing txtLength in the CR and CRLF branches fires
    ''' txtLength_TextChanged, which runs this method again in full before the outer call goes on.
    ''' </summary>
    Private Sub ChangeBreakOn()
        If lstSections.SelectedIndex < 0 Then Exit Sub
        colBreakOn.Remove(lstSections.Text)
        If optCRLF.Checked Then
            colBreakOn.Add("CRLF", lstSections.Text)
            txtLength.Text = ""
        End If
        If optCR.Checked Then
            colBreakOn.Add("CR", lstSections.Text)
            txtLength.Text = ""
        End If
        If optLength.Checked Then
            colBreakOn.Add(txtLength.Text, lstSections.Text)
        End If
        boolDataChanged = True
    End Sub

    Private Sub chkPlaySound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlaySound.CheckedChanged
        If lstSections.SelectedIndex < 0 Then Exit Sub
        ' When the box is checked and the stored value already turns sound on, for example a wav
        ' path, the value is kept. This stops a custom sound path from being replaced with the
        ' check-state value when an entry is selected.
        If chkPlaySound.Checked AndAlso colSound.Item(lstSections.Text).ToString <> "" AndAlso colSound.Item(lstSections.Text).ToString <> "0" Then Exit Sub
        colSound.Remove(lstSections.Text)
        ' Stores the value ChkSt gives for the current check state.
        colSound.Add(ChkSt(chkPlaySound.CheckState), lstSections.Text)
        boolDataChanged = True
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' The user is asked only if something changed since the last load or save.
        If boolDataChanged Then
            Dim lngL As New clsLanguage
            If MessageBox.Show(lngL.MsgStringFrm(Me, "Save", "Do you want to save your changes?"), pstrAppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                SaveFile()
            End If
        End If
        ' The form closes whether or not the user chose to save.
        Me.Close()
    End Sub

    Private Sub frmBarcodeConfig_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clears the three collections when the form closes.
        colParamName.Clear()
        colBreakOn.Clear()
        colSound.Clear()
    End Sub


End Class
