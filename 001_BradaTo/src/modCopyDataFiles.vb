' Moves a user's data from an older Access database (Report.mdb, read through OLE DB) into the SQL
' Server Compact database, table by table. CopyDataFiles runs once, guarded by the
' Versions/CopiedOldData flag in the settings INI, and looks for the old install in a sibling
' BradaTo folder. CopyDataFilesManual takes an explicit MDB path instead. Both put the chosen file
' at the data folder's Report.mdb, run Check_DBversion, then call CopyOldData, which reads from
' clsDatabase.ReportMDB and writes to ReportSDF. CopyOldData copies tables in a fixed order,
' because the email-list and schedule-detail steps rebuild parent/child links from IDs that exist
' only once their parent tables have been copied.
Imports System.Data.OleDb

Module modCopyDataFiles

    Public Sub CopyDataFiles()
        Dim clsI As New BradaTo_Common.clsINI
        Dim clsL As New BradaTo_Common.clsLanguage

        Try
            ' A missing CopiedOldData key reads as "0", so a settings file that has never recorded
            ' a migration counts as not yet done.
            If clsI.ReadINI(pstrSettings, "Versions", "CopiedOldData", "0") = "0" Then
                Dim boolCopied As Boolean
                Dim strF As String
                Dim oldDB As BradaTo_Common.clsDbUpdatesMDB


                boolCopied = False

                ' Looks for the previous install beside the application folder. For example,
                ' "C:\Apps\BradaTo3" gives "C:\Apps\BradaTo\".
                strF = pstrAppPath.Substring(0, pstrAppPath.LastIndexOf("\")) + "\BradaTo\"
                ' The prompt appears only when the old install has a Report.mdb and no
                ' SettingsV3Original.ini exists, since that backup is left behind by an earlier
                ' copy of the settings. Otherwise the flag is set without asking.
                If My.Computer.FileSystem.FileExists(strF & "Report.mdb") And Not My.Computer.FileSystem.FileExists(pstrDataPath & "\SettingsV3Original.ini") Then
                    If MessageBox.Show(clsL.MsgStringMod("modCopyDataFiles", "CopyNow", "Would you like to copy your data over from your previous installation of BradaTo?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' The current database is kept as ReportV3Original.mdb before it is
                        ' overwritten. Any older backup of that name is deleted first because
                        ' RenameFile throws when the target name already exists.
                        If My.Computer.FileSystem.FileExists(pstrDataPath & "\ReportV3Original.mdb") Then
                            My.Computer.FileSystem.DeleteFile(pstrDataPath & "\ReportV3Original.mdb")
                        End If
                        If My.Computer.FileSystem.FileExists(pstrDataPath & "\Report.mdb") Then
                            My.Computer.FileSystem.RenameFile(pstrDataPath & "\Report.mdb", "ReportV3Original.mdb")
                        End If
                        My.Computer.FileSystem.CopyFile(strF & "Report.mdb", pstrDataPath & "\Report.mdb", True)
                        ' Settings are brought over only when the old install has a Settings.ini,
                        ' using the same delete-backup, rename, copy sequence as the database.
                        If My.Computer.FileSystem.FileExists(strF & "\Settings.ini") Then
                            If My.Computer.FileSystem.FileExists(pstrDataPath & "\SettingsV3Original.ini") Then
                                My.Computer.FileSystem.DeleteFile(pstrDataPath & "\SettingsV3Original.ini")
                            End If
                            If My.Computer.FileSystem.FileExists(pstrDataPath & "\Settings.ini") Then
                                My.Computer.FileSystem.RenameFile(pstrDataPath & "\Settings.ini", "SettingsV3Original.ini")
                            End If
                            My.Computer.FileSystem.CopyFile(strF & "Settings.ini", pstrDataPath & "\Settings.ini", True)
                        End If
                        oldDB = New BradaTo_Common.clsDbUpdatesMDB
                        oldDB.Check_DBversion()
                        CopyOldData()
                        MessageBox.Show(clsL.MsgStringMod("modCopyDataFiles", "CopyDone", "The update is complete."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        boolCopied = True
                    Else
                        boolCopied = True
                    End If
                Else
                    boolCopied = True
                End If
                ' boolCopied is set on every path that finishes: after a copy, when the user
                ' declines, and when there is no old install. The question is therefore asked
                ' once. An exception skips WriteINI, leaving the flag at "0" so the next run tries
                ' again.
                If boolCopied Then
                    clsI.WriteINI(pstrSettings, "Versions", "CopiedOldData", "1")
                End If
            End If
        Catch ex As Exception
            ' Any failure in the file moves or the table copies ends up here with one generic
            ' message. Files already renamed or copied stay as they are.
            MessageBox.Show(clsL.MsgStringMod("modCopyDataFiles", "CopyError", "There was an error during the update."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when strOldDB is empty or is not an existing file. Unlike CopyDataFiles, it
    ''' neither reads nor writes the CopiedOldData flag and never touches Settings.ini.
    ''' </summary>
    Public Sub CopyDataFilesManual(Optional ByVal strOldDB As String = "")
        Dim clsL As New BradaTo_Common.clsLanguage

        Try
            If My.Computer.FileSystem.FileExists(strOldDB) Then
                If MessageBox.Show(clsL.MsgStringMod("modCopyDataFiles", "CopyNow", "Would you like to copy your data over from your previous installation of BradaTo?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    If My.Computer.FileSystem.FileExists(pstrDataPath & "\ReportV3Original.mdb") Then
                        My.Computer.FileSystem.DeleteFile(pstrDataPath & "\ReportV3Original.mdb")
                    End If
                    If My.Computer.FileSystem.FileExists(pstrDataPath & "\Report.mdb") Then
                        My.Computer.FileSystem.RenameFile(pstrDataPath & "\Report.mdb", "ReportV3Original.mdb")
                    End If
                    ' If the user picked the current Report.mdb itself, that file has just been
                    ' renamed to ReportV3Original.mdb, so the copy is taken from the backup.
                    If strOldDB = pstrDataPath & "\Report.mdb" Then
                        My.Computer.FileSystem.CopyFile(pstrDataPath & "\ReportV3Original.mdb", pstrDataPath & "\Report.mdb", True)
                    Else
                        My.Computer.FileSystem.CopyFile(strOldDB, pstrDataPath & "\Report.mdb", True)
                    End If
                    Dim oldDB As New BradaTo_Common.clsDbUpdatesMDB
                    oldDB.Check_DBversion()
                    CopyOldData()
                    MessageBox.Show(clsL.MsgStringMod("modCopyDataFiles", "CopyDone", "The update is complete."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' When the source was some other file, the Report.mdb staged from it is
                    ' deleted once its rows have been copied into the SDF database.
                    If (strOldDB <> pstrDataPath & "\Report.mdb") Then
                        My.Computer.FileSystem.DeleteFile(pstrDataPath & "\Report.mdb")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(clsL.MsgStringMod("modCopyDataFiles", "CopyError", "There was an error during the update."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CopyOldData()
        ' CopyTable, CopyEmailList and CopyScheduleDetails each catch their own exceptions, so a
        ' failing table does not stop the tables after it.
        Cursor.Current = Cursors.WaitCursor
        'Copy Email Settings
        Dim arrF(10) As String
        arrF(0) = "WinUser"
        arrF(1) = "FromName"
        arrF(2) = "FromEmail"
        arrF(3) = "ServerName"
        arrF(4) = "ServerPort"
        arrF(5) = "ServerTimeOut"
        arrF(6) = "AuthOn"
        arrF(7) = "AuthType"
        arrF(8) = "AuthUserName"
        arrF(9) = "AuthPassword"
        arrF(10) = "UseSSL"
        CopyTable("tblEmailSettings", arrF)

        'Copy Last Paramters
        ReDim arrF(2)
        arrF(0) = "ReportPath"
        arrF(1) = "ParamName"
        arrF(2) = "ParamValue"
        CopyTable("tblLastParameters", arrF)

        'Copy MyContacts
        ReDim arrF(2)
        arrF(0) = "Name"
        arrF(1) = "Email"
        arrF(2) = "Deactivate"
        CopyTable("tblMyContacts", arrF)

        'Copy Password
        ReDim arrF(0)
        arrF(0) = "UserPass"
        CopyTable("tblPassword", arrF)

        'Copy Recent Reports
        ReDim arrF(6)
        arrF(0) = "ReportName"
        arrF(1) = "FullPath"
        arrF(2) = "LastRun"
        arrF(3) = "TimesRun"
        arrF(4) = "Favorite"
        arrF(5) = "LastUser"
        arrF(6) = "Hide"
        CopyTable("tblRecentReports", arrF)

        'Copy Report Log
        ReDim arrF(5)
        arrF(0) = "RunTime"
        arrF(1) = "ReportName"
        arrF(2) = "ResultCode"
        arrF(3) = "ResultText"
        arrF(4) = "Scheduler"
        arrF(5) = "WinUser"
        CopyTable("tblReportLog", arrF)

        'Copy Server Info
        ReDim arrF(5)
        arrF(0) = "ServerName"
        arrF(1) = "DatabaseName"
        arrF(2) = "UserID"
        arrF(3) = "UserPass"
        arrF(4) = "SchedID"
        arrF(5) = "TableName"
        CopyTable("tblServerInfo", arrF)

        'Copy Stored Parameters
        ReDim arrF(3)
        arrF(0) = "ReportPath"
        arrF(1) = "ParamName"
        arrF(2) = "ParamValue"
        arrF(3) = "LastUsed"
        CopyTable("tblStoredParameters", arrF)

        'Copy tblEmailListMain/tblEmailListContacts
        CopyEmailList()

        'Copy tblSchedule
        ReDim arrF(41)
        arrF(0) = "SchedName"
        arrF(1) = "SchedTypeID"
        arrF(2) = "LastRun"
        arrF(3) = "NextRun"
        arrF(4) = "LastResult"
        arrF(5) = "SchedUnitID"
        arrF(6) = "SchedIncrement"
        arrF(7) = "Day_Sun"
        arrF(8) = "Day_Mon"
        arrF(9) = "Day_Tue"
        arrF(10) = "Day_Wed"
        arrF(11) = "Day_Thu"
        arrF(12) = "Day_Fri"
        arrF(13) = "Day_Sat"
        arrF(14) = "StartTime"
        arrF(15) = "MinPastHr"
        arrF(16) = "StartDate"
        arrF(17) = "ReportFile"
        arrF(18) = "ExportFile"
        arrF(19) = "ExportFormatID"
        arrF(20) = "OverwriteFile"
        arrF(21) = "Print"
        arrF(22) = "PrintCopies"
        arrF(23) = "Email_File"
        arrF(24) = "Email_To"
        arrF(25) = "Email_Cc"
        arrF(26) = "Email_Bcc"
        arrF(27) = "Email_Subject"
        arrF(28) = "Email_Text"
        arrF(29) = "Email_Type"
        arrF(30) = "Enabled"
        arrF(31) = "Notes"
        arrF(32) = "DB_UserName"
        arrF(33) = "DB_Password"
        arrF(34) = "ExportFileDelete"
        arrF(35) = "Printer"
        arrF(36) = "HTML_EmbedEmail"
        arrF(37) = "UserName"
        arrF(38) = "ErrCnt"
        arrF(39) = "AttachFile"
        arrF(40) = "EncryptFile"
        arrF(41) = "DontSendBlank"
        CopyTable("tblSchedule", arrF)

        'Copy tblReportParameters/tblScheduleExportOptions
        CopyScheduleDetails()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces the whole target table with the MDB rows, copying only the columns named in
    ''' strFields. Columns not named, such as an ID, are left unset in the new rows for the SDF
    ''' table to fill. Errors are swallowed so the caller moves on to the next table.
    ''' </summary>
    Private Sub CopyTable(ByVal strTable As String, ByVal strFields() As String)
        Dim clsDb As BradaTo_Common.clsDatabase

        Try
            clsDb = New BradaTo_Common.clsDatabase
            ' Clearing first makes a re-run replace rows rather than duplicate them. It also means
            ' the SELECT below returns only the schema that NewRow needs.
            clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "DELETE FROM " & strTable)

            Dim adapO As New OleDbDataAdapter("SELECT * FROM " & strTable, clsDb.ReportMDB)
            Dim tblOLD As New DataTable
            adapO.Fill(tblOLD)

            Dim adapN As New SqlServerCe.SqlCeDataAdapter("SELECT * FROM  " & strTable, clsDb.ReportSDF)
            Dim tblNEW As New DataTable
            adapN.Fill(tblNEW)
            ' The command builder generates the INSERT that Update uses. Every row added below is
            ' in the Added state, so Update issues one insert per old row.
            Dim cb As New SqlServerCe.SqlCeCommandBuilder(adapN)

            Dim drOLD As DataRow
            Dim drNEW As DataRow
            Dim strField As String
            For Each drOLD In tblOLD.Rows
                drNEW = tblNEW.NewRow
                For Each strField In strFields
                    ' A field name missing from either table throws before Update runs, which
                    ' leaves this table empty after the DELETE above.
                    drNEW(strField) = drOLD(strField)
                Next
                tblNEW.Rows.Add(drNEW)
            Next
            adapN.Update(tblNEW)


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears both SDF list tables, then inserts each old list and its contacts under the list's
    ''' new ID, so that contacts stay linked to their list.
    ''' </summary>
    Private Sub CopyEmailList()
        Try
            Dim clsDb As New BradaTo_Common.clsDatabase
            Dim clsR As New BradaTo_Common.clsRecordSet
            Dim clsMisc As New BradaTo_Common.clsMiscFunctions
            ' Every rebuilt list is assigned to the current user from CurrentUser rather than
            ' keeping its old WinUser. Single quotes are doubled so the name fits inside an SQL
            ' literal.
            Dim strUser As String = clsMisc.CurrentUser.Replace("'", "''")
            Dim lngID As Integer
            Dim intOldID As Integer
            Dim adapO As OleDbDataAdapter
            Dim adapC As OleDbDataAdapter
            Dim tblOLD As DataTable
            Dim tb2 As DataTable
            Dim dr As DataRow
            Dim drC As DataRow

            'tblEmailListMain/tblEmailListContacts
            clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "DELETE FROM tblEmailListMain")
            clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "DELETE FROM tblEmailListContacts")

            adapO = New OleDbDataAdapter("SELECT * FROM tblEmailListMain", clsDb.ReportMDB)
            tblOLD = New DataTable
            adapO.Fill(tblOLD)

            'Recreate
            For Each dr In tblOLD.Rows
                clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "INSERT INTO tblEmailListMain(ListName,ListFile,WinUser)VALUES(N'" & dr("ListName").ToString.Replace("'", "''") & "',N'" & dr("ListFile").ToString.Replace("'", "''") & "',N'" & strUser & "')")

                'Copy new ID
                intOldID = CInt(dr("ID"))
                ' The new list's ID is taken as the table's highest ID right after the insert. For
                ' example, if old list 7 is inserted and the highest ID is then 3, its contacts
                ' are fetched WHERE ID=7 and reinserted with ID 3.
                lngID = clsR.GetMaxRecordCE(clsDb.ReportSDF, "tblEmailListMain", "ID")

                'Get Contacts
                adapC = New OleDbDataAdapter("SELECT * FROM tblEmailListContacts WHERE ID=" & intOldID.ToString, clsDb.ReportMDB)
                tb2 = New DataTable
                adapC.Fill(tb2)

                For Each drC In tb2.Rows
                    clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "INSERT INTO tblEmailListContacts(ID,ContEmail,ContName)VALUES(N'" & lngID.ToString & "',N'" & drC("ContEmail").ToString.Replace("'", "''") & "',N'" & drC("ContName").ToString.Replace("'", "''") & "')")
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Walks the schedules already copied into the SDF database and finds each one's old MDB row by
    ''' SchedName to learn its old ID. It then reinserts that schedule's old parameters and export
    ''' options under the new ID, and remaps tblServerInfo.SchedID the same way.
    ''' </summary>
    Private Sub CopyScheduleDetails()
        Try
            Dim clsDb As New BradaTo_Common.clsDatabase
            Dim clsR As New BradaTo_Common.clsRecordSet
            Dim clsMisc As New BradaTo_Common.clsMiscFunctions
            Dim strUser As String = clsMisc.CurrentUser.Replace("'", "''")
            Dim intOldID As Integer
            Dim adapO As OleDbDataAdapter
            Dim tblOLD As DataTable
            Dim tblSchedOLD As DataTable
            Dim adapN As SqlServerCe.SqlCeDataAdapter
            Dim tblSchedNew As DataTable
            Dim dr As DataRow
            Dim drC As DataRow

            'tblReportParameters
            clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "DELETE FROM tblReportParameters")
            clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "DELETE FROM tblScheduleExportOptions")

            adapN = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblSchedule", clsDb.ReportSDF)
            tblSchedNew = New DataTable
            adapN.Fill(tblSchedNew)

            For Each dr In tblSchedNew.Rows
                adapO = New OleDbDataAdapter("SELECT * FROM tblSchedule WHERE SchedName='" & dr("SchedName").ToString.Replace("'", "''") & "'", clsDb.ReportMDB)
                tblSchedOLD = New DataTable
                adapO.Fill(tblSchedOLD)

                ' Takes the first MDB schedule with that name. If none matches, Rows(0) throws and
                ' the Catch skips every remaining schedule.
                intOldID = CInt(tblSchedOLD.Rows(0)("ID"))

                adapO = New OleDbDataAdapter("SELECT * FROM tblReportParameters WHERE SchedID=" & intOldID.ToString, clsDb.ReportMDB)
                tblOLD = New DataTable
                adapO.Fill(tblOLD)

                For Each drC In tblOLD.Rows
                    ' dr("ID") is the new SDF schedule ID, while intOldID was used only to find
                    ' the old child rows.
                    clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "INSERT INTO tblReportParameters(SchedID,ParamNum,ParamVal)VALUES(N'" & dr("ID").ToString & "',N'" & drC("ParamNum").ToString.Replace("'", "''") & "',N'" & drC("ParamVal").ToString.Replace("'", "''") & "')")
                Next

                'tblScheduleExportOptions
                adapO = New OleDbDataAdapter("SELECT * FROM tblScheduleExportOptions WHERE SchedID=" & intOldID.ToString, clsDb.ReportMDB)
                tblOLD = New DataTable
                adapO.Fill(tblOLD)

                For Each drC In tblOLD.Rows
                    clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "INSERT INTO tblScheduleExportOptions(SchedID,PropType,PropValue)VALUES(N'" & dr("ID").ToString & "',N'" & drC("PropType").ToString.Replace("'", "''") & "',N'" & drC("PropValue").ToString.Replace("'", "''") & "')")
                Next

                'Fix DB Server Info
                ' Remapped rows are parked below -1 (-1 marks an unsaved copy) until the loop ends.
                clsDb.ExecuteSQL_CE(clsDb.ReportSDF, "UPDATE tblServerInfo SET SchedID=" & (-1 - CInt(dr("ID"))).ToString & " WHERE SchedID=" & intOldID.ToString)
            Next
        Catch ex As Exception

        End Try
        Dim clsDbServerInfo As New BradaTo_Common.clsDatabase
        ' This runs outside the Try, so parked rows are restored even if the loop stopped early:
        ' -1 - (-3) gives 2 again. Rows at exactly -1 are not touched.
        clsDbServerInfo.ExecuteSQL_CE(clsDbServerInfo.ReportSDF, "UPDATE tblServerInfo SET SchedID=-1-SchedID WHERE SchedID<-1")
    End Sub

End Module
