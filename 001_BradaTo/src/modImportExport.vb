' Exports the saved report schedules, with their parameters and export options, to an INI-style
' .evs text file, and imports such a file back into the SQL Server CE report database.
' Export_Schedules writes a [Main] section holding Version=3 and SchedCount, then one section per
' schedule named by its zero-based position. The two private export helpers append parameter and
' export-option keys to that same section. Import_Schedules reads the sections back through
' clsINI, matches schedules by SchedName to insert or update a row, and then hands that row's ID
' to the two import helpers, which replace its child rows. Both directions use the same column
' list, so a column added to one list must also be added to the other.
Imports BradaTo_Common
Imports System.Data.SqlServerCe

Module modImportExport
#Region "Schedules"
#Region "Export"
    Public Sub Export_Schedules()
        Try
            Dim strFile As String = ""
            Dim sbExp As New Text.StringBuilder
            Dim MISC As New clsMiscFunctions
            ' The user picks the target file first; on Cancel strFile stays empty and the whole
            ' export is skipped.
            With frmMain.cdlExportFileSave
                .Filter = "Report schedules (*.evs)|*.evs|All Files (*.*)|*.*"
                .InitialDirectory = pstrDataPath
                .Title = "Export File"
                If .ShowDialog <> DialogResult.Cancel Then strFile = .FileName
            End With
            If strFile <> "" Then
                Cursor.Current = Cursors.WaitCursor
                'Get the non-system schedules
                Dim strFields As String = "ID,SchedName,SchedTypeID,SchedUnitID,SchedIncrement,"
                strFields &= "Day_Sun,Day_Mon,Day_Tue,Day_Wed,Day_Thu,Day_Fri,Day_Sat,"
                strFields &= "StartTime,MinPastHr,StartDate,ReportFile,"
                strFields &= "ExportFile,ExportFormatID,OverwriteFile,[Print],PrintCopies,"
                strFields &= "Email_File,Email_To,Email_Cc,Email_Bcc,Email_Subject,"
                strFields &= "Email_Text,Email_Type,Enabled,Notes,DB_UserName,DB_Password,"
                strFields &= "ExportFileDelete,Printer,HTML_EmbedEmail,UserName,EncryptFile,AttachFile"
                Dim strSQL As String = "SELECT " & strFields & " FROM tblSchedule ORDER BY SchedName"
                Dim DB As New clsDatabase
                Dim daSched As New SqlCeDataAdapter(strSQL, DB.ReportSDF)
                Dim dtSched As New DataTable
                daSched.Fill(dtSched)
                'If we have schedules, export them
                If dtSched.Rows.Count > 0 Then
                    Prog_Start(dtSched.Rows.Count, "", "")
                    sbExp.AppendLine("[Main]")
                    sbExp.AppendLine("Version=3")
                    sbExp.AppendLine("SchedCount=" & dtSched.Rows.Count.ToString)
                    Dim intRow, intCol As Integer
                    Dim strVal, strCol As String
                    Dim rowSched As DataRow
                    Dim objExportProps As clsReportExportProperties
                    ' intRow names each section [0], [1] and so on. Import_Schedules loops from 0
                    ' to SchedCount - 1, so these names must stay contiguous and match the count
                    ' written in [Main].
                    intRow = 0
                    For Each rowSched In dtSched.Rows
                        Prog_Cap("Exporting: " & rowSched.Item("SchedName").ToString)
                        sbExp.AppendLine("[" & intRow.ToString & "]")
                        For intCol = 0 To dtSched.Columns.Count - 1
                            ' Empty and DBNull values are skipped, so the key is absent from the
                            ' file. On import a missing key reads back as "", which leaves that
                            ' column unchanged, except for AttachFile, EncryptFile and
                            ' HTML_EmbedEmail, which get defaults.
                            If rowSched.Item(dtSched.Columns(intCol).ColumnName).ToString <> "" Then
                                strVal = rowSched.Item(dtSched.Columns(intCol).ColumnName).ToString
                                strCol = dtSched.Columns(intCol).ColumnName
                                Select Case strCol
                                    Case "ID"
                                        'do nothing
                                    Case "SchedTypeID"
                                        Select Case strVal
                                            Case "0" : sbExp.AppendLine("SchedType=Preview")
                                            Case "1" : sbExp.AppendLine("SchedType=Quick Print")
                                            Case "2" : sbExp.AppendLine("SchedType=Export")
                                        End Select
                                        sbExp.AppendLine("SchedTypeID=" & strVal)
                                    ' The format name is looked up through
                                    ' clsReportExportProperties for the same reason: older
                                    ' importers read ExportFormat as text, while version 3 reads
                                    ' ExportFormatID.
                                    Case "ExportFormatID"
                                        objExportProps = New clsReportExportProperties(CInt(strVal))
                                        sbExp.AppendLine("ExportFormat=" & objExportProps.ExportFormatText)
                                        sbExp.AppendLine("ExportFormatID=" & strVal)
                                    ' For example, a stored 3 writes SchedUnit=Weekly followed by
                                    ' SchedUnitID=3. An ID outside 0 to 9 writes only the numeric
                                    ' line.
                                    Case "SchedUnitID"
                                        Select Case strVal
                                            Case "0" : sbExp.AppendLine("SchedUnit=Minute")
                                            Case "1" : sbExp.AppendLine("SchedUnit=Hourly")
                                            Case "2" : sbExp.AppendLine("SchedUnit=Daily")
                                            Case "3" : sbExp.AppendLine("SchedUnit=Weekly")
                                            Case "4" : sbExp.AppendLine("SchedUnit=Bi-Weekly")
                                            Case "5" : sbExp.AppendLine("SchedUnit=Monthly")
                                            Case "6" : sbExp.AppendLine("SchedUnit=Bi-Monthly")
                                            Case "7" : sbExp.AppendLine("SchedUnit=Quarterly")
                                            Case "8" : sbExp.AppendLine("SchedUnit=Annually")
                                            Case "9" : sbExp.AppendLine("SchedUnit=Once")
                                        End Select
                                        sbExp.AppendLine("SchedUnitID=" & strVal)
                                    Case Else
                                        ' Each value must fit on one INI line. The converted
                                        ' string may end in a "<br>" marker, which is removed so
                                        ' the value does not gain a trailing break when it is read
                                        ' back. Import reverses the conversion only when "<br>"
                                        ' appears.
                                        strVal = MISC.MultiLine_to_SingleLine(strVal, "")
                                        If strVal.EndsWith("<br>") = True Then strVal = strVal.Substring(0, strVal.Length - 4)
                                        sbExp.AppendLine(dtSched.Columns(intCol).ColumnName & "=" & strVal)
                                End Select
                            End If
                        Next
                        'Add parameters for this schedule
                        Export_Schedule_Parameters(sbExp, CShort(rowSched.Item("ID")))
                        'Add export options for this schedule
                        Export_Export_Options(sbExp, CShort(rowSched.Item("ID")))
                        Prog_Inc(1, "")
                        intRow += 1
                    Next
                    ' The file is written only after every row has been built, so a failure
                    ' part-way leaves any existing file untouched. False overwrites rather than
                    ' appends.
                    My.Computer.FileSystem.WriteAllText(strFile, sbExp.ToString, False)
                    Prog_Stop()
                End If
            End If
        Catch ex As Exception
            Dim EX_ As New clsException(ex, True, True, "BradaTo.modImportExport")
        End Try
        ' This runs after the Try or Catch, so the wait cursor is cleared even when the export
        ' fails or is cancelled.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Appends ParamCount and then one ParamNumN/ParamValN pair per parameter row for schedule
    ''' intID. N is the zero-based row index, so the second row gives ParamNum1 and ParamVal1. A
    ''' schedule without parameters still gets ParamCount=0, which the importer needs because it
    ''' converts that key with CInt.
    ''' </summary>
    Private Sub Export_Schedule_Parameters(ByRef sbExp As Text.StringBuilder, ByVal intID As Short)
        Try
            Dim DB As New clsDatabase
            Dim daParams As New SqlCeDataAdapter("SELECT ParamNum,ParamVal FROM tblReportParameters WHERE SchedID=" & intID, DB.ReportSDF)
            Dim dtParams As New DataTable
            daParams.Fill(dtParams)
            sbExp.AppendLine("ParamCount=" & dtParams.Rows.Count.ToString)
            If dtParams.Rows.Count > 0 Then
                Dim intRow, intCol As Integer
                Dim strVal As String
                Dim rowParam As DataRow
                intRow = 0
                For Each rowParam In dtParams.Rows
                    For intCol = 0 To dtParams.Columns.Count - 1
                        If rowParam.Item(dtParams.Columns(intCol).ColumnName).ToString <> "" Then
                            strVal = rowParam.Item(dtParams.Columns(intCol).ColumnName).ToString
                            ' The key is the column name with the row index appended, so the
                            ' SELECT column order and names must match what
                            ' Import_Schedule_Parameters reads back.
                            sbExp.AppendLine(dtParams.Columns(intCol).ColumnName & intRow & "=" & strVal)
                        End If
                    Next
                    intRow += 1
                Next
            End If
        Catch ex As Exception
            Dim EX_ As New clsException(ex, True, True, "BradaTo.modImportExport")
        End Try
    End Sub
    ''' <summary>
    ''' This has the same shape as the parameter export, writing ExportOptionCount and then
    ''' PropTypeN/PropValueN pairs. The count line is written even when it is zero, because the
    ''' importer converts it with CInt.
    ''' </summary>
    Private Sub Export_Export_Options(ByRef sbExp As Text.StringBuilder, ByVal intID As Short)
        Try
            Dim DB As New clsDatabase
            Dim daOpts As New SqlCeDataAdapter("SELECT PropType,PropValue FROM tblScheduleExportOptions WHERE SchedID=" & intID, DB.ReportSDF)
            Dim dtOpts As New DataTable
            daOpts.Fill(dtOpts)
            sbExp.AppendLine("ExportOptionCount=" & dtOpts.Rows.Count.ToString)
            If dtOpts.Rows.Count > 0 Then
                Dim intRow, intCol As Integer
                Dim strVal As String
                Dim rowOpt As DataRow
                intRow = 0
                For Each rowOpt In dtOpts.Rows
                    For intCol = 0 To dtOpts.Columns.Count - 1
                        If rowOpt.Item(dtOpts.Columns(intCol).ColumnName).ToString <> "" Then
                            strVal = rowOpt.Item(dtOpts.Columns(intCol).ColumnName).ToString
                            sbExp.AppendLine(dtOpts.Columns(intCol).ColumnName & intRow & "=" & strVal)
                        End If
                    Next
                    intRow += 1
                Next
            End If
        Catch ex As Exception
            Dim EX_ As New clsException(ex, True, True, "BradaTo.modImportExport")
        End Try
    End Sub
#End Region
#Region "Import"
    ''' <summary>
    ''' Import first chooses between wiping all three schedule tables or merging by SchedName. Each
    ''' numbered section is then upserted, its child rows are rebuilt, and run times are
    ''' recalculated once at the end.
    ''' </summary>
    Public Sub Import_Schedules()
        Try
            Dim MISC As New clsMiscFunctions
            Dim LNG As New clsLanguage
            Dim INI As New clsINI
            'Get the file to import
            Dim strFile As String = ""
            Dim intFileVersion As Integer = 0
            With frmMain.cdlOpenReportOpen
                .InitialDirectory = pstrDataPath
                .Filter = "Report schedules (*.evs)|*.evs|All Files (*.*)|*.*"
                .Title = "Locate the file to import"
                If .ShowDialog <> DialogResult.Cancel Then strFile = .FileName
            End With
            If strFile <> "" Then
                'Ask if the user wants to get rid of existing schedules
                If MessageBox.Show(LNG.MsgStringMod("modImportExport", "DeleteSched", "Would you like to delete the schedules you currently have saved in the list?" & vbCrLf & vbCrLf & "If you select yes, all existing schedules and parameters will be deleted and new ones will be copied in from your imported file." & vbCrLf & vbCrLf & "If you select no, the schedules in the imported file will overwrite any matching schedules in the list. Other schedules will not be changed."), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim DBDelete As New clsDatabase
                    DBDelete.ExecuteSQL_CE(DBDelete.ReportSDF, "DELETE FROM tblSchedule")
                    DBDelete.ExecuteSQL_CE(DBDelete.ReportSDF, "DELETE FROM tblReportParameters")
                    DBDelete.ExecuteSQL_CE(DBDelete.ReportSDF, "DELETE FROM tblScheduleExportOptions")
                End If
                Cursor.Current = Cursors.WaitCursor
                'Determine the import file version if specified
                intFileVersion = CInt(INI.ReadINI(strFile, "Main", "Version", "0"))
                'Get the schedule count
                Dim intSched As Integer = CInt(INI.ReadINI(strFile, "Main", "SchedCount", ""))
                Prog_Start(intSched, "", "")
                'Add each schedule returned
                Dim intSection As Integer
                Dim intCol As Integer
                Dim strName, strField, strData As String
                Dim MR As clsReportScheduler
                Dim DB As clsDatabase
                Dim intRecID As Integer
                For intSection = 0 To intSched - 1
                    strName = INI.ReadINI(strFile, intSection.ToString, "SchedName", "")
                    ' A section without a SchedName is skipped. Its progress step is not counted,
                    ' and its children are not imported.
                    If strName <> "" Then
                        Prog_Cap("Importing: " & strName)
                        strData = "ID,SchedName,SchedTypeID,SchedUnitID,SchedIncrement,"
                        strData &= "Day_Sun,Day_Mon,Day_Tue,Day_Wed,Day_Thu,Day_Fri,Day_Sat,"
                        strData &= "StartTime,MinPastHr,StartDate,ReportFile,"
                        strData &= "ExportFile,ExportFormatID,OverwriteFile,[Print],PrintCopies,"
                        strData &= "Email_File,Email_To,Email_Cc,Email_Bcc,Email_Subject,"
                        strData &= "Email_Text,Email_Type,Enabled,Notes,DB_UserName,DB_Password,"
                        strData &= "ExportFileDelete,Printer,HTML_EmbedEmail,UserName,EncryptFile,AttachFile"
                        ' The name is the match key. Single quotes are doubled to fit inside the
                        ' N'' literal, so a schedule named O'Brien queries SchedName=N'O''Brien'.
                        Dim strSQL As String = "SELECT " & strData & " FROM tblSchedule WHERE SchedName=N'" & strName.Replace("'", "''") & "'"
                        DB = New clsDatabase
                        Dim da As New SqlCeDataAdapter(strSQL, DB.ReportSDF)
                        Dim dtSched As New DataTable
                        da.Fill(dtSched)
                        ' The command builder generates the INSERT and UPDATE that da.Update uses.
                        ' It works from this same SELECT, which includes the ID column needed to
                        ' identify existing rows.
                        Dim cb As New SqlCeCommandBuilder(da)
                        Dim dr As DataRow
                        ' If no row matches, a new row is added with only its name set. Otherwise
                        ' the existing row is edited in place, so columns whose keys are absent
                        ' from the file keep their current values.
                        If dtSched.Rows.Count = 0 Then
                            dr = dtSched.NewRow
                            dr("SchedName") = strName
                            dtSched.Rows.Add(dr)
                        Else
                            dr = dtSched.Rows(0)
                        End If
                        For intCol = 0 To dtSched.Columns.Count - 1
                            ' Every column is read under its own key. The branches below either
                            ' assign directly and blank strData, or leave strData for the generic
                            ' assignment at the end of the loop.
                            strData = INI.ReadINI(strFile, intSection.ToString, dtSched.Columns(intCol).ColumnName, "")
                            strField = dtSched.Columns(intCol).ColumnName
                            Select Case strField
                                Case "ID"
                                    ' The file's ID is never applied. The row keeps its database
                                    ' ID, or receives a new one when it is inserted.
                                    strData = ""
                                Case "SchedTypeID"
                                    If intFileVersion >= 3 Then
                                        dr("SchedTypeID") = strData
                                        strData = ""
                                    Else
                                        ' Pre-version-3 files are read by text name. For example,
                                        ' SchedType=Export sets 2. A name not listed here leaves
                                        ' the column as it was.
                                        strData = INI.ReadINI(strFile, intSection.ToString, "SchedType", "")
                                        Select Case strData
                                            Case "Preview" : dr("SchedTypeID") = 0
                                            Case "Quick Print" : dr("SchedTypeID") = 1
                                            Case "Export" : dr("SchedTypeID") = 2
                                        End Select
                                        strData = ""
                                    End If
                                Case "SchedUnitID"
                                    If intFileVersion >= 3 Then
                                        dr("SchedUnitID") = strData
                                        strData = ""
                                    Else
                                        strData = INI.ReadINI(strFile, intSection.ToString, "SchedUnit", "")
                                        Select Case strData
                                            Case "Minute" : dr("SchedUnitID") = 0
                                            Case "Hourly" : dr("SchedUnitID") = 1
                                            Case "Daily" : dr("SchedUnitID") = 2
                                            Case "Weekly" : dr("SchedUnitID") = 3
                                            Case "Bi-Weekly" : dr("SchedUnitID") = 4
                                            Case "Monthly" : dr("SchedUnitID") = 5
                                            Case "Bi-Monthly" : dr("SchedUnitID") = 6
                                            Case "Quarterly" : dr("SchedUnitID") = 7
                                            Case "Annually" : dr("SchedUnitID") = 8
                                            Case "Once" : dr("SchedUnitID") = 9
                                        End Select
                                        strData = ""
                                    End If
                                Case "ExportFormatID"
                                    If intFileVersion >= 3 Then
                                        If strData <> "" Then dr("ExportFormatID") = strData
                                        strData = ""
                                    Else
                                        strData = INI.ReadINI(strFile, intSection.ToString, "ExportFormat", "")
                                        ' The format name is set on a fresh object and the
                                        ' matching ID is read back from it, which reverses the
                                        ' lookup done during export.
                                        Dim fmt As New clsReportExportProperties(-1)
                                        fmt.ExportFormatText = strData
                                        dr("ExportFormatID") = fmt.ExportFormatID
                                        strData = ""
                                    End If
                                Case "AttachFile"
                                    ' A missing AttachFile key means True, while missing
                                    ' EncryptFile and HTML_EmbedEmail keys mean False. These
                                    ' defaults apply to both new and existing rows.
                                    If strData = "" Then
                                        dr("AttachFile") = True
                                    Else
                                        dr("AttachFile") = CBool(strData)
                                    End If
                                    strData = ""
                                Case "EncryptFile"
                                    If strData = "" Then
                                        dr("EncryptFile") = False
                                    Else
                                        dr("EncryptFile") = CBool(strData)
                                    End If
                                    strData = ""
                                Case "HTML_EmbedEmail"
                                    If strData = "" Then
                                        dr("HTML_EmbedEmail") = False
                                    Else
                                        dr("HTML_EmbedEmail") = CBool(strData)
                                    End If
                                    strData = ""
                                Case Else
                                    If strData.Contains("<br>") Then strData = MISC.SingleLine_to_MultiLine(strData, "")
                            End Select
                            ' Empty values are not written, so a blank in the file never clears an
                            ' existing column value.
                            If strData <> "" Then dr(dtSched.Columns(intCol).ColumnName) = strData
                        Next
                        ' Each schedule is saved on its own before its children are imported. A
                        ' later failure therefore leaves the earlier schedules committed.
                        da.Update(dtSched)
                        Dim RS As New clsRecordSet
                        ' An existing row already has its ID. A newly inserted row's ID is not
                        ' filled in by the update, so it is fetched from tblSchedule with
                        ' GetMaxRecordCE on the ID column.
                        If IsDBNull(dr("ID")) Then
                            intRecID = RS.GetMaxRecordCE(DB.ReportSDF, "tblSchedule", "ID")
                        Else
                            intRecID = CInt(dr("ID"))
                        End If
                        ' Both helpers read from the same numbered section, using the database ID
                        ' rather than the file's section number.
                        Import_Schedule_Parameters(intRecID, intSection.ToString, strFile)
                        Import_Export_Options(intRecID, intSection.ToString, strFile)
                        Prog_Inc(1, "")
                    End If
                Next
                MR = New clsReportScheduler
                ' This is called once, after every section has been saved, so run times are
                ' recalculated over the whole imported set.
                MR.Calc_All_Run_Times()
                Prog_Stop()
            End If
        Catch ex As Exception
            ' Errors here are reported. Schedules saved before the failure remain in the
            ' database.
            Prog_Stop()
            Dim EX_ As New clsException(ex, True, True, "BradaTo.modImportExport")
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Replaces every parameter of schedule intID with the ParamNumN/ParamValN pairs in section
    ''' strSection. The delete runs first, so a section without ParamCount leaves the schedule with
    ''' no parameters.
    ''' </summary>
    Private Sub Import_Schedule_Parameters(ByVal intID As Integer, ByVal strSection As String, ByVal strImportFile As String)
        Try
            Dim DB As New clsDatabase
            Dim INI As New clsINI
            DB.ExecuteSQL_CE(DB.ReportSDF, "DELETE FROM tblReportParameters WHERE SchedID=" & intID)
            Dim intParamCount As Integer = CInt(INI.ReadINI(strImportFile, strSection, "ParamCount", ""))
            Dim strNum, strVal As String
            Dim intRow As Integer
            For intRow = 0 To intParamCount - 1
                strNum = INI.ReadINI(strImportFile, strSection, "ParamNum" & intRow, "")
                strVal = INI.ReadINI(strImportFile, strSection, "ParamVal" & intRow, "")
                ' A pair is inserted only when both its number and its value are non-empty.
                If strNum <> "" And strVal <> "" Then
                    ' The values are quoted as N'' literals with single quotes doubled. SchedID
                    ' comes from the database, so it is inserted unquoted.
                    DB.ExecuteSQL_CE(DB.ReportSDF, "INSERT INTO tblReportParameters (SchedID,ParamNum,ParamVal) VALUES (" & intID & ",N'" & strNum.Replace("'", "''") & "',N'" & strVal.Replace("'", "''") & "')")
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the export options of schedule intID. Unlike parameters, each PropTypeN/PropValueN
    ''' pair is inserted even when its values are empty, up to ExportOptionCount.
    ''' </summary>
    Private Sub Import_Export_Options(ByVal intID As Integer, ByVal strSection As String, ByVal strImportFile As String)
        Try
            Dim DB As New clsDatabase
            Dim INI As New clsINI
            DB.ExecuteSQL_CE(DB.ReportSDF, "DELETE FROM tblScheduleExportOptions WHERE SchedID=" & intID)
            Dim intOptCount As Integer = CInt(INI.ReadINI(strImportFile, strSection, "ExportOptionCount", ""))
            Dim strNum, strVal As String
            Dim intRow As Integer
            For intRow = 0 To intOptCount - 1
                strNum = INI.ReadINI(strImportFile, strSection, "PropType" & intRow, "")
                strVal = INI.ReadINI(strImportFile, strSection, "PropValue" & intRow, "")
                DB.ExecuteSQL_CE(DB.ReportSDF, "INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue) VALUES (" & intID & ",N'" & strNum.Replace("'", "''") & "',N'" & strVal.Replace("'", "''") & "')")
            Next
        Catch ex As Exception
            ' An error here is reported but not rethrown, so Import_Schedules goes on with its
            ' remaining sections.
            Dim EX_ As New clsException(ex, True, True, "BradaTo.modImportExport")
        End Try
    End Sub
#End Region
#End Region
End Module
