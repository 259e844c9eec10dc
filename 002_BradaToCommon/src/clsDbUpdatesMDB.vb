''' <summary>
''' Brings the report database forward one schema version at a time until it reaches the last
''' version this class has a step for. Check_DBversion builds the application's major.minor.revision
''' string, reads the stored version from tblVersion and, when the two differ, hands the stored
''' string to DB_Update. DB_Update picks the Case that matches that string, runs its SQL against
''' clsDB.ReportMDB, then calls Update_DB_Version with the next version. Update_DB_Version writes
''' those numbers to tblVersion and calls DB_Update again, so the two methods recurse until a
''' version matches no Case. The stored version is the only state carried from one step to the next.
''' Errors inside the chain are caught in DB_Update or Update_DB_Version, handed to clsException and
''' not rethrown.
''' </summary>
Public Class clsDbUpdatesMDB

#Region "Update MDB"

    ''' <summary>
    ''' Entry point. The test below reads as (strAppVer = strDBVer) = False, meaning "not equal",
    ''' because VB evaluates equal-precedence comparisons left to right. Any difference starts the
    ''' chain, including a stored version newer than the application. Such a version matches no
    ''' Case, so nothing is changed.
    ''' </summary>
    Public Sub Check_DBversion()
        ' A failure while opening ReportMDB or filling the table goes up through the bare Throw
        ' below, which keeps the original stack trace.
        Try
            'create assembly version
            Dim strVer() As String = {My.Application.Info.Version.Major.ToString, ".", My.Application.Info.Version.Minor.ToString, ".", My.Application.Info.Version.Revision.ToString}
            Dim strAppVer As String = String.Concat(strVer)

            'create objects
            Dim clsDB As New clsDatabase

            'set version table
            Dim adpVersion As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM tblVersion", clsDB.ReportMDB)

            'set table
            Dim tabVersion As New DataTable

            'fill datasets
            adpVersion.Fill(tabVersion)

            'set database version to empty
            Dim strDBVer As String = ""

            'look for version info - should only be 1 data return
            For Each dr As DataRow In tabVersion.Rows

                'add update numbers - first rows are prev db version
                strDBVer += dr("VerMaj").ToString
                ' Each row appends its own three parts with no separator between rows. One row
                ' holding 1, 2, 4 gives "1.2.4", but two rows give a run-on string that matches no
                ' Case in DB_Update. An empty table leaves strDBVer as "", which differs from the
                ' application version but also matches no Case.
                strDBVer += "."
                strDBVer += dr("VerMin").ToString
                strDBVer += "."
                strDBVer += dr("VerRev").ToString
            Next

            'compare with system version
            If strAppVer = strDBVer = False Then
                'if not "Match" not "Up to date" is assumed
                Call DB_Update(strDBVer)
            End If

        Catch ex As Exception
            ' An old database that cannot be opened reaches the caller, which stops before
            ' copying anything and shows its own error message.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the changes for exactly one version step, then hands off to Update_DB_Version, which
    ''' calls back here with the next version. The recursion ends at a version with no Case, which
    ''' after the last step is "3.0.0". The chain never looks at the application version, so unless
    ''' a step fails it runs to the last Case even when the application's version is lower. ByRef
    ''' changes nothing for callers because the parameter is never assigned.
    ''' </summary>
    Private Sub DB_Update(ByRef strDBVersion As String)
        ' An exception in a step's SQL ends the chain there, and tblVersion keeps the last version
        ' written. On the next start the chain re-enters at the failed step and runs all of its
        ' statements again, including those that already succeeded.
        Try
            'create objects
            Dim clsDB As New clsDatabase
            ' Only the 1.5.13 step uses this, to read the current user name.
            Dim clsMisc As New clsMiscFunctions

            ' Cases match by exact text, so a stored version must be spelled the way
            ' Update_DB_Version writes it. Some versions, such as 1.3.0, have no Case, and a
            ' database holding one of those is left unchanged.
            Select Case strDBVersion
                ' Steps with no SQL only move the version forward. A database at 1.0.33 therefore
                ' passes straight into the 1.0.34 step, which does change the schema, within the
                ' same call chain.
                Case "1.0.33"
                    Update_DB_Version("1", "0", "34")

                ' Widens Name and Email in tblMyContacts to TEXT(100). Existing values must fit
                ' the new type for each ALTER to succeed.
                Case "1.0.34"
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblMyContacts" & _
                     " ALTER COLUMN Name TEXT(100)")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblMyContacts" & _
                    " ALTER COLUMN Email TEXT(100)")

                    'increase database version
                    Update_DB_Version("1", "0", "35")

                Case "1.0.35"
                    Update_DB_Version("1", "0", "36")

                Case "1.0.36"
                    Update_DB_Version("1", "0", "37")

                Case "1.0.37"
                    'add two fields
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                      " ADD COLUMN DB_UserName TEXT(100)")
                    ' ADD COLUMN fails when the column already exists. If a run added DB_UserName
                    ' and then failed here, 1.0.37 stays stored and the retry stops at the first
                    ' ALTER.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                      " ADD COLUMN DB_Password TEXT(100)")

                    'increase database version
                    Update_DB_Version("1", "0", "38")

                Case "1.0.38"
                    Update_DB_Version("1", "0", "39")

                Case "1.0.39"
                    Update_DB_Version("1", "0", "40")

                Case "1.0.40"
                    Update_DB_Version("1", "0", "41")

                ' Creates tblServerInfo with an auto-numbered ID key, where SchedID defaults to 0
                ' for rows that do not set it. Also creates tblPassword with a single UserPass
                ' column.
                Case "1.0.41"
                    'create single entry server information table
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblServerInfo" & _
                     " (ServerName TEXT(100)," & _
                     "DatabaseName TEXT(100)," & _
                     "UserID TEXT(100)," & _
                     "UserPass TEXT(100)," & _
                     "SchedID INTEGER DEFAULT 0," & _
                     "ID COUNTER CONSTRAINT PK_ID PRIMARY KEY)")

                    'create password table
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblPassword" & _
                     " (UserPass TEXT(50))")

                    Update_DB_Version("1", "0", "42")

                Case "1.0.42"
                    Update_DB_Version("1", "0", "43")

                Case "1.0.43"
                    Update_DB_Version("1", "0", "44")

                Case "1.0.44"
                    'changed dll version
                    Update_DB_Version("1", "0", "45")

                Case "1.0.45"
                    Update_DB_Version("1", "0", "46")

                Case "1.0.46"
                    Update_DB_Version("1", "0", "47")

                Case "1.0.47"
                    Update_DB_Version("1", "0", "48")

                Case "1.0.48"
                    Update_DB_Version("1", "0", "49")

                ' Changes ParamNum in tblReportParameters to TEXT(50). Existing values must
                ' convert to the new type for the ALTER to succeed.
                Case "1.0.49"
                    'allow longer report param names
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblReportParameters" & _
                      " ALTER COLUMN ParamNum TEXT(50)")

                    'increase database version
                    Update_DB_Version("1", "0", "50")

                Case "1.0.50"
                    Update_DB_Version("1", "0", "51")

                ' tblStoredParameters is keyed by ID and indexed on ReportPath. Step 1.2.3 later
                ' adds LastUsed to this table, so this step has to run before that one.
                Case "1.0.51"
                    'create table to store crystal parameters
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblStoredParameters" & _
                     " (ReportPath TEXT(255)," & _
                     "ParamName TEXT(100)," & _
                     "ParamValue TEXT(200)," & _
                     "ID COUNTER CONSTRAINT PK_ID PRIMARY KEY)")

                    'create Index
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE INDEX ReportPath ON tblStoredParameters (ReportPath)")

                    'increase database version
                    Update_DB_Version("1", "0", "52")

                Case "1.0.52"
                    Update_DB_Version("1", "0", "53")

                Case "1.0.53"
                    Update_DB_Version("1", "0", "54")

                Case "1.0.54"
                    Update_DB_Version("1", "0", "55")

                Case "1.0.55"
                    Update_DB_Version("1", "0", "56")

                ' Moves the minor number to 1, so the next Case is "1.1.0" rather than "1.0.57".
                Case "1.0.56"
                    'changed report service dll

                    'increase db version
                    Update_DB_Version("1", "1", "0")

                ' Adds MonthFirstDay and MonthLastDay as system variables with Range 36 and a
                ' sample date in Comment. Their IncFactor is left unset here and is filled in by
                ' step 1.4.15.
                Case "1.1.0"
                    'add monthly date option variables
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables" & _
                    " (VarName,Type,StringFormat,Range,Comment,System)" & _
                    " VALUES ('MonthFirstDay','DateSpec','M/d/yyyy','36','1/1/2010',true)")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables" & _
                    " (VarName,Type,StringFormat,Range,Comment,System)" & _
                    " VALUES ('MonthLastDay','DateSpec','M/d/yyyy','36','1/31/2010',true)")

                    'stop exporting html reports
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblExportFormat" & _
                     " SET Export=False,Deactivate=False WHERE Format='HTML 3.2'")
                    ' All three formats get Export and Deactivate set to False. A row whose Format
                    ' text differs in any way from the quoted value is left unchanged.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblExportFormat" & _
                     " SET Export=False,Deactivate=False WHERE Format='HTML 4.0'")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblExportFormat" & _
                     " SET Export=False,Deactivate=False WHERE Format='XML'")

                    'increase db version
                    Update_DB_Version("1", "1", "1")

                Case "1.1.1"
                    'increase db version
                    Update_DB_Version("1", "1", "2")

                Case "1.1.2"
                    'increase db version
                    Update_DB_Version("1", "1", "3")

                ' These two YESNO columns are read back in step 1.2.10 and copied into
                ' tblScheduleExportOptions, so they must exist before that step runs.
                Case "1.1.3"
                    'add new variables to schedule table
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN HTML_MultPages YESNO")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN HTML_PageNav YESNO")


                    'increase db version
                    Update_DB_Version("1", "1", "4")

                ' Sets the increment unit and range for each date variable, matched by exact
                ' VarName. Year gets Range 10, the month forms 36, the three day forms 120 and
                ' Hour 48.
                Case "1.1.4"
                    'fix inc factor for year
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET IncFactor='Year',Range=10 WHERE VarName='Year'")

                    'fix inc factor for month
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET IncFactor='Month',Range=36 WHERE VarName='MonthNum'")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET IncFactor='Month',Range=36 WHERE VarName='MonthName'")

                    'fix range for day
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET Range=120 WHERE VarName='DayLong'")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET Range=120 WHERE VarName='DayNum'")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET Range=120 WHERE VarName='DayShort'")

                    'fix range for hour
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET Range=48 WHERE VarName='Hour'")

                    'increase db version
                    Update_DB_Version("1", "1", "5")

                Case "1.1.5"
                    'increase db version
                    Update_DB_Version("1", "1", "6")

                Case "1.1.6"
                    'increase db version
                    Update_DB_Version("1", "1", "7")

                ' Only the version moves here; the schema is unchanged.
                Case "1.1.7"
                    'changed dll maj (I-IIS), min (1), rev (2) versions
                    'increase db version
                    Update_DB_Version("1", "1", "8")

                Case "1.1.8"
                    'increase db version
                    Update_DB_Version("1", "1", "9")

                ' After 1.1.9 the minor number rolls to 2 and the revision restarts at 0.
                Case "1.1.9"
                    'increase db version
                    Update_DB_Version("1", "2", "0")

                Case "1.2.0"
                    'increase db version
                    Update_DB_Version("1", "2", "1")

                Case "1.2.1"
                    'increase db version
                    Update_DB_Version("1", "2", "2")

                Case "1.2.2"
                    'increase db version
                    Update_DB_Version("1", "2", "3")

                ' Adds LastUsed to tblStoredParameters with now() as its default. Also builds
                ' tblLastParameters with the same columns and ReportPath index as
                ' tblStoredParameters.
                Case "1.2.3"
                    'add new fieleds
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblStoredParameters" & _
                     " ADD COLUMN LastUsed DATETIME DEFAULT now()")

                    'create table to store crystal parameters
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblLastParameters" & _
                     " (ReportPath TEXT(255)," & _
                     "ParamName TEXT(100)," & _
                     "ParamValue TEXT(200)," & _
                     "ID COUNTER CONSTRAINT PK_ID PRIMARY KEY)")

                    'create index
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE INDEX ReportPath ON tblLastParameters (ReportPath)")

                    'increase db version
                    Update_DB_Version("1", "2", "4")

                Case "1.2.4"
                    'add new fieleds
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                      " ADD COLUMN ExportFileDelete YESNO")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                      " ADD COLUMN Printer TEXT(100)")

                    'increase db version
                    Update_DB_Version("1", "2", "5")

                Case "1.2.5"
                    'increase db version
                    Update_DB_Version("1", "2", "6")

                Case "1.2.6"
                    'increase db version
                    Update_DB_Version("1", "2", "7")

                Case "1.2.7"
                    'increase db version
                    Update_DB_Version("1", "2", "8")

                ' tblScheduleExportOptions holds one row per schedule option, made of SchedID, a
                ' numeric PropType and a text PropValue. Step 1.2.10 fills it from the older HTML
                ' columns.
                Case "1.2.8"
                    'add new fieleds
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                      " ADD COLUMN HTML_EmbedEmail YESNO")

                    'add schedule property storage table
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblScheduleExportOptions" & _
                     " (SchedID INTEGER DEFAULT 0," & _
                     "PropType INTEGER," & _
                     "PropValue TEXT(20)," & _
                     "ID COUNTER CONSTRAINT PK_ID PRIMARY KEY)")

                    'increase db version
                    Update_DB_Version("1", "2", "9")

                Case "1.2.9"
                    'increase db version
                    Update_DB_Version("1", "2", "10")

                ' Copies the two HTML flags of every schedule into tblScheduleExportOptions. A set
                ' HTML_MultPages becomes PropType 5 and a set HTML_PageNav becomes PropType 6,
                ' both with value 1. The old columns are left in place.
                Case "1.2.10"
                    'convert multipage and nav settings to schedule export options
                    Dim adpSched As New System.Data.OleDb.OleDbDataAdapter("SELECT ID,HTML_MultPages,HTML_PageNav FROM tblSchedule", clsDB.ReportMDB)
                    Dim tabSched As New DataTable
                    adpSched.Fill(tabSched)

                    ' Each schedule yields zero, one or two option rows. Nothing is deleted first,
                    ' so running this step a second time adds the same rows again.
                    For Each rowSched As DataRow In tabSched.Rows
                        ' Access stores a true YESNO value as -1, which is why the test is <> 0. A
                        ' Null in either column makes CInt throw, ending the chain here with
                        ' 1.2.10 still stored. Example: a schedule with ID 7 and both flags true
                        ' gets the rows (7,5,1) and (7,6,1).
                        If CInt(rowSched("HTML_MultPages")) <> 0 Then
                            clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblScheduleExportOptions" & _
                             " (SchedID,PropType,PropValue)" & _
                             "VALUES(" & rowSched("ID").ToString & ",5,1)")
                        End If

                        If CInt(rowSched("HTML_PageNav")) <> 0 Then
                            clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblScheduleExportOptions" & _
                            " (SchedID,PropType,PropValue)" & _
                             "VALUES(" & rowSched("ID").ToString & ",6,1)")
                        End If
                    Next

                    'increase db version
                    Update_DB_Version("1", "3", "1")

                ' tblLicenses holds order, item, serial, code and comment fields with an
                ' auto-numbered ID.
                Case "1.3.1"
                    'add new license table
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblLicenses" & _
                     " (OrderNum TEXT(6)," & _
                     "ItemNum INTEGER," & _
                     "SerialNum TEXT(20)," & _
                     "RegCode TEXT(20)," & _
                     "Comments TEXT(100)," & _
                     "ID COUNTER CONSTRAINT PK_ID PRIMARY KEY)")

                    'increase db version
                    Update_DB_Version("1", "3", "2")

                Case "1.3.2"
                    'increase db version
                    Update_DB_Version("1", "3", "3")

                Case "1.3.3"
                    'increase db version
                    Update_DB_Version("1", "3", "4")

                Case "1.3.4"
                    'increase db version
                    Update_DB_Version("1", "3", "5")

                ' Clears Deactivate for the tblExportFormat row with ID 2. This row is matched by
                ' key, whereas step 1.1.0 matched rows by Format text.
                Case "1.3.5"
                    'allow html export 
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblExportFormat" & _
                     " SET Deactivate=0 WHERE ID=2")

                    'increase db version
                    Update_DB_Version("1", "3", "6")

                ' RunTime defaults to 0 for rows inserted into tblRecentReports later.
                Case "1.3.6"
                    'add run time seconds field
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblRecentReports" & _
                      " ADD COLUMN RunTime INTEGER DEFAULT 0")

                    'increase db version
                    Update_DB_Version("1", "3", "7")

                Case "1.3.7"
                    'increase db version
                    Update_DB_Version("1", "3", "8")

                Case "1.3.8"
                    'increase db version
                    Update_DB_Version("1", "3", "9")

                Case "1.3.9"
                    'add export file found field
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblRecentReports" & _
                     " ADD COLUMN FileFound YESNO")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblRecentReports" & _
                     " ADD COLUMN FileHold YESNO")

                    'increase db version
                    Update_DB_Version("1", "4", "0")

                Case "1.4.0"
                    'increase db version
                    Update_DB_Version("1", "4", "1")

                Case "1.4.1"
                    'increase db version
                    Update_DB_Version("1", "4", "2")

                Case "1.4.2"
                    'increase db version
                    Update_DB_Version("1", "4", "3")

                ' Adds FileDate as a DateTime variable formatted yyyy-MM-dd, stepping by Day over
                ' a Range of 120. Unlike the 1.1.0 inserts, this insert also sets IncFactor.
                Case "1.4.3"
                    'add file date variable
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables" & _
                    " (VarName,Type,StringFormat,Range,IncFactor,Comment,System)" & _
                    " VALUES ('FileDate','DateTime','yyyy-MM-dd','120','Day','2010-01-25',true)")

                    'increase db version
                    Update_DB_Version("1", "4", "4")

                Case "1.4.4"
                    'increase db version
                    Update_DB_Version("1", "4", "5")

                Case "1.4.5"
                    'increase db version
                    Update_DB_Version("1", "4", "6")

                Case "1.4.6"
                    'add sorting field to report parameters
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblReportParameters" & _
                     " ADD COLUMN SortOrder INTEGER DEFAULT 0")
                    ' Puts 0 in SortOrder for every existing row, so no existing row depends on
                    ' whether the column DEFAULT was applied when the column was added.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblReportParameters" & _
                     " SET SortOrder=0")

                    'increase db version
                    Update_DB_Version("1", "4", "7")

                Case "1.4.7"
                    'increase db version
                    Update_DB_Version("1", "4", "8")

                Case "1.4.8"
                    'increase db version
                    Update_DB_Version("1", "4", "9")

                ' The revision passes 9 here; as text, "1.4.10" and "1.4.1" are different Case
                ' labels.
                Case "1.4.9"
                    'increase db version
                    Update_DB_Version("1", "4", "10")

                Case "1.4.10"
                    'increase db version
                    Update_DB_Version("1", "4", "11")

                Case "1.4.11"
                    'increase db version
                    Update_DB_Version("1", "4", "12")

                Case "1.4.12"
                    'increase db version
                    Update_DB_Version("1", "4", "13")

                Case "1.4.13"
                    'increase db version
                    Update_DB_Version("1", "4", "14")

                Case "1.4.14"
                    'increase db version
                    Update_DB_Version("1", "4", "15")

                ' Gives the two variables inserted in step 1.1.0 the IncFactor values that step
                ' left unset.
                Case "1.4.15"
                    'fix month first/last day variables
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET IncFactor='FirstDay' WHERE VarName='MonthFirstDay'")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET IncFactor='LastDay' WHERE VarName='MonthLastDay'")

                    'increase db version
                    Update_DB_Version("1", "4", "16")

                Case "1.4.16"
                    'increase db version
                    Update_DB_Version("1", "4", "17")

                ' The view lists enabled schedules whose NextRun is at or before the current time.
                ' Enabled is compared with -1 because that is how Access stores True.
                Case "1.4.17"
                    'create query to find scheduled reports which need to be run
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryScheduleRunList" & _
                     " AS SELECT * FROM tblSchedule WHERE NextRun<=Now() AND Enabled=-1")

                    'increase db version
                    Update_DB_Version("1", "4", "18")

                Case "1.4.18"
                    'changed service dll to be smaller
                    'increase db version
                    Update_DB_Version("1", "4", "19")

                Case "1.4.19"
                    'increase db version
                    Update_DB_Version("1", "4", "20")

                ' Rolls from 1.4.20 to 1.5.0.
                Case "1.4.20"
                    'increase db version
                    Update_DB_Version("1", "5", "0")

                ' Saves a stored delete that removes tblServerInfo rows whose four connection
                ' fields are all Null. A row with any one of these fields filled is kept, even if
                ' that field holds an empty string.
                Case "1.5.0"
                    'create cleanup stored procedure to delete all blank servers
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE PROCEDURE qryDeleteBlankServerInfo" & _
                     " AS DELETE * From tblServerInfo" & _
                     " WHERE ServerName Is Null AND DatabaseName Is Null" & _
                     " AND UserID Is Null AND UserPass Is Null")

                    'increase db version
                    Update_DB_Version("1", "5", "1")

                Case "1.5.1"
                    'increase db version
                    Update_DB_Version("1", "5", "2")

                Case "1.5.2"
                    'increase db version
                    Update_DB_Version("1", "5", "3")

                Case "1.5.3"
                    'increase db version
                    Update_DB_Version("1", "5", "4")

                Case "1.5.4"
                    'increase db version
                    Update_DB_Version("1", "5", "5")

                Case "1.5.5"
                    'increase db version
                    Update_DB_Version("1", "5", "6")

                Case "1.5.6"
                    'increase db version
                    Update_DB_Version("1", "5", "7")

                Case "1.5.7"
                    'increase db version
                    Update_DB_Version("1", "5", "8")

                Case "1.5.8"
                    'increase db version
                    Update_DB_Version("1", "5", "9")

                Case "1.5.9"
                    'increase db version
                    Update_DB_Version("1", "5", "10")

                Case "1.5.10"
                    'increase db version
                    Update_DB_Version("1", "5", "11")

                Case "1.5.11"
                    'increase db version
                    Update_DB_Version("1", "5", "12")

                Case "1.5.12"
                    'increase db version
                    Update_DB_Version("1", "5", "13")

                ' The largest step extends tblRecentReports and tblSchedule, adds the service and
                ' tray views, the email and log tables, and resets MyName and MyEmail. It then
                ' moves the version to 2.0.0.
                Case "1.5.13"
                    'add favorite, last user to recent reports
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblRecentReports" & _
                     " ADD COLUMN Favorite YESNO")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblRecentReports" & _
                     " ADD COLUMN LastUser TEXT(50)")

                    'add UserName and ErrCnt to tblSchedule and initially populate with current info
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN UserName TEXT(50)")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN ErrCnt INTEGER DEFAULT 0")

                    ' Stamps every schedule with the current user's name inside a double-quoted
                    ' SQL literal. Replace doubles any embedded quote so the literal stays closed;
                    ' for example, the name a"b is written as "a""b".
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET UserName=""" & Replace(clsMisc.CurrentUser, """", """""") & """")
                    ' ErrCnt gets an explicit 0 in existing rows, for the same reason SortOrder
                    ' does in step 1.4.6.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ErrCnt=0")

                    'create separate queries for service, preview scheduling
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryScheduleRunListService" & _
                     " AS SELECT * From tblSchedule" & _
                     " WHERE (((tblSchedule.Email_Type)<>'MAPI')" & _
                     " AND ((tblSchedule.NextRun)<=Now())" & _
                     " AND ((tblSchedule.Enabled)=-1)" & _
                     " AND ((tblSchedule.SchedType)<>'Preview'))")

                    ' Together with the view above, this splits due schedules. The service list
                    ' takes non-MAPI, non-Preview schedules and this tray list takes Preview or
                    ' MAPI ones. A schedule with a Null SchedType or Email_Type fails both
                    ' comparisons and can be left out of both lists.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryScheduleRunListSysTray" & _
                     " AS SELECT * From tblSchedule WHERE NextRun<=Now()" & _
                     " AND Enabled=-1" & _
                     " AND (SchedType='Preview' OR Email_Type='MAPI')")

                    ' Lists the names of enabled schedules that are Preview or use MAPI email; the
                    ' view after it lists every enabled schedule.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryStartModeService" & _
                     " AS SELECT SchedName From tblSchedule" & _
                     " WHERE (SchedType='Preview' OR Email_Type='MAPI')" & _
                     " AND Enabled=True")

                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryStartModeSysTray" & _
                     " AS SELECT SchedName FROM tblSchedule" & _
                     " WHERE Enabled=True")

                    'create table to store email settings for system users
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblEmailSettings" & _
                     " (WinUser TEXT(50)," & _
                     "FromName TEXT(150)," & _
                     "FromEmail TEXT(150)," & _
                     "ServerName TEXT(150)," & _
                     "ServerPort INTEGER DEFAULT 25," & _
                     "ServerTimeOut INTEGER DEFAULT 30," & _
                     "AuthOn INTEGER DEFAULT 0," & _
                     "AuthType TEXT(10)," & _
                     "AuthUserName TEXT(75)," & _
                     "AuthPassword TEXT(75))")

                    'create table to store main lists per user
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblEmailListMain" & _
                     " (ListName TEXT(50)," & _
                     "ListFile TEXT(255)," & _
                     "WinUser TEXT(50)," & _
                     "ID COUNTER CONSTRAINT PK_ID PRIMARY KEY)")

                    'create separate table to store list contacts by email and name
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblEmailListContacts" & _
                     " (ID INTEGER," & _
                     "ContEmail TEXT(150)," & _
                     "ContName TEXT(100)," & _
                     "ID_NUM COUNTER CONSTRAINT PK_ID PRIMARY KEY)")

                    'create report log table
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE TABLE tblReportLog" & _
                     " (RunTime TIMESTAMP DEFAULT now()," & _
                     "ReportName TEXT(200)," & _
                     "ResultCode INTEGER DEFAULT 0," & _
                     "ResultText TEXT(100)," & _
                     "Scheduler INTEGER DEFAULT 0," & _
                     "WinUser TEXT(75)," & _
                     "ID COUNTER CONSTRAINT PK_ID PRIMARY KEY)")

                    'clear variable table of user specific information
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "DELETE FROM tblVariables" & _
                     " WHERE VarName='MyName' OR VarName='MyEmail'")

                    ' Re-adds MyEmail and MyName right after the DELETE, as UserSpec system
                    ' variables with placeholder text in Comment. Once both inserts succeed, each
                    ' name exists exactly once.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables" & _
                    " (VarName,Type,Comment,System)" & _
                    " VALUES ('MyEmail','UserSpec','jdoe@test.com',-1)")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables" & _
                    " (VarName,Type,Comment,System)" & _
                    " VALUES ('MyName','UserSpec','John Doe',-1)")

                    'increase db version
                    Update_DB_Version(2, 0, 0)

                ' From here Update_DB_Version receives numbers, which VB converts to strings for
                ' its String parameters, so 2, 0, 0 is still written as "2.0.0" and matches this
                ' Case. This step adds paginated text and CSV rows with FormatType 10 and 7.
                Case "2.0.0"
                    'add new export formats
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblExportFormat(Format,Extension,FormatType)" & _
                     " VALUES ('Text (Paginated)','txt',10)")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblExportFormat(Format,Extension,FormatType)" & _
                     " VALUES ('Character Separated Values','csv',7)")

                    'increase db version
                    Update_DB_Version(2, 0, 1)

                Case "2.0.1"
                    'increase db version
                    Update_DB_Version(2, 0, 2)

                Case "2.0.2"
                    'increase db version
                    Update_DB_Version(2, 0, 3)

                Case "2.0.3"
                    'increase db version
                    Update_DB_Version(2, 0, 4)

                ' Sets Email_Type to SMTP for every schedule with Email_File false, rewrites
                ' FormatType for the tblExportFormat rows with IDs 5 and 6, and adds an editable
                ' RTF format with FormatType 39.
                Case "2.0.4"
                    'fix some mistakes
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET Email_Type='SMTP' WHERE Email_File=FALSE")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblExportFormat" & _
                     " SET FormatType=36 WHERE ID=5")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblExportFormat" & _
                     " SET FormatType=38 WHERE ID=6")

                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblExportFormat(Format,Extension,FormatType)" & _
                    " VALUES ('Rich Text Format (Editable)','rtf',39)")

                    'increase db version
                    Update_DB_Version(2, 0, 5)

                Case "2.0.5"
                    'increase db version
                    Update_DB_Version(2, 0, 6)

                Case "2.0.6"
                    'increase db version
                    Update_DB_Version(2, 0, 7)

                ' UserPassMask here, and TableName in step 2.0.9, are added to tblServerInfo; both
                ' need the table created in step 1.0.41.
                Case "2.0.7"
                    'add userpass mask to tblServerInfo
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblServerInfo" & _
                      " ADD COLUMN UserPassMask TEXT(100)")

                    'increase db version
                    Update_DB_Version(2, 0, 8)

                Case "2.0.8"
                    'increase db version
                    Update_DB_Version(2, 0, 9)

                Case "2.0.9"
                    'add TableName field
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblServerInfo" & _
                      " ADD COLUMN TableName TEXT(75)")

                    'increase db version
                    Update_DB_Version(2, 1, 0)

                Case "2.1.0"
                    'fixed error with schedule unit calcs from previous upgrade
                    'redo all schedule calcs
                    Dim clsCalcNext As New clsReportScheduler
                    ' Recomputes stored run times for all schedules through clsReportScheduler
                    ' while the chain is still running. That class therefore sees the schema as of
                    ' this step, before step 2.1.8 adds the ID columns to tblSchedule.
                    clsCalcNext.Calc_All_Run_Times()

                    'increase db version
                    Update_DB_Version(2, 1, 1)

                ' Steps 2.1.1 to 2.1.7 carry no changes and only advance the version.
                Case "2.1.1"
                    'increase db version
                    Update_DB_Version(2, 1, 2)

                Case "2.1.2"
                    'increase db version
                    Update_DB_Version(2, 1, 3)

                Case "2.1.3"
                    'increase db version
                    Update_DB_Version(2, 1, 4)

                Case "2.1.4"
                    'increase db version
                    Update_DB_Version(2, 1, 5)

                Case "2.1.5"
                    'increase db version
                    Update_DB_Version(2, 1, 6)

                Case "2.1.6"
                    'increase db version
                    Update_DB_Version(2, 1, 7)

                Case "2.1.7"
                    'increase db version
                    Update_DB_Version(2, 1, 8)

                ' Rewrites six date format strings, adds four File variables and new fields on
                ' tblEmailSettings and tblSchedule. It then maps three text columns of tblSchedule
                ' to numeric IDs and builds V3 views on them. Rows whose text matches none of the
                ' listed values keep the column default 0.
                Case "2.1.8"
                    'fix date formats
                    'hour format
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET StringFormat=""HH"" WHERE VarName=""Hour""")
                    '12-hour AM/PM format
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET StringFormat=""tt"" WHERE VarName=""AM/PM""")
                    '12-hour long date
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET StringFormat=""M/d/yyyy h:mm:ss tt"" WHERE VarName=""DateTime""")
                    '12-hour time
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET StringFormat=""h:mm:ss tt"" WHERE VarName=""Time""")
                    'minutes
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET StringFormat=""mm"" WHERE VarName=""Min""")
                    'short day of week number 
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVariables" & _
                     " SET StringFormat=""dow"" WHERE VarName=""DayNum""")

                    'add new export, report path variables
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables (VarName,Type,System,Comment)" & _
                     "VALUES(""ExportFile"",""File"",1,""Export file path"")")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables (VarName,Type,System,Comment)" & _
                     "VALUES(""ExportFileLink"",""File"",1,""Export file hyperlink"")")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables (VarName,Type,System,Comment)" & _
                     "VALUES(""ReportFile"",""File"",1,""Report file path"")")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "INSERT INTO tblVariables (VarName,Type,System,Comment)" & _
                     "VALUES(""ReportFileLink"",""File"",1,""Report file hyperlink"")")

                    'add new fields to email settings and schedule
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblEmailSettings" & _
                     " ADD COLUMN UseSSL YESNO")
                    ' Adds an auto-numbered ID primary key to tblEmailSettings, which step 1.5.13
                    ' created without a key.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblEmailSettings" & _
                     " ADD COLUMN ID COUNTER CONSTRAINT PK_ID PRIMARY KEY")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN AttachFile YESNO")
                    ' Every existing schedule gets AttachFile=1; EncryptFile and DontSendBlank get
                    ' no value here.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET AttachFile=1")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN EncryptFile YESNO")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN DontSendBlank YESNO")

                    'changes to schedule scheme
                    'schedule table
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN SchedTypeID INTEGER DEFAULT 0")
                    ' SchedTypeID maps Preview to 0, Quick Print to 1 and Export to 2. Because 0
                    ' is also the default, any other SchedType text ends up equal to Preview and
                    ' is picked up by the tray V3 views.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedTypeID=0 WHERE SchedType=""Preview""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedTypeID=1 WHERE SchedType=""Quick Print""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedTypeID=2 WHERE SchedType=""Export""")
                    'schedule unit
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN SchedUnitID INTEGER DEFAULT 0")
                    ' SchedUnitID runs in order from Minute at 0 to Once at 9. An unmatched unit
                    ' keeps 0, the same value as Minute.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=0 WHERE SchedUnit=""Minute""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=1 WHERE SchedUnit=""Hourly""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=2 WHERE SchedUnit=""Daily""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=3 WHERE SchedUnit=""Weekly""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=4 WHERE SchedUnit=""Bi-Weekly""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=5 WHERE SchedUnit=""Monthly""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=6 WHERE SchedUnit=""Bi-Monthly""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=7 WHERE SchedUnit=""Quarterly""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=8 WHERE SchedUnit=""Annually""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET SchedUnitID=9 WHERE SchedUnit=""Once""")
                    'export fomat
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "ALTER TABLE tblSchedule" & _
                     " ADD COLUMN ExportFormatID INTEGER DEFAULT 0")
                    ' ExportFormatID maps PDF to 0. Both HTML formats share 3 and both CSV names
                    ' share 1, so those pairs cannot be told apart after this step. An unmatched
                    ' format keeps 0, the same value as PDF.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=0 WHERE ExportFormat=""Acrobat Format (PDF)""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=1 WHERE ExportFormat=""Character Separated Values""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=2 WHERE ExportFormat=""Crystal Reports (RPT)""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=3 WHERE ExportFormat=""HTML 3.2""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=3 WHERE ExportFormat=""HTML 4.0""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=4 WHERE ExportFormat=""MS Excel 97-2000""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=5 WHERE ExportFormat=""MS Excel 97-2000 (Data Only)""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=6 WHERE ExportFormat=""MS Word""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=7 WHERE ExportFormat=""Rich Text Format""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=8 WHERE ExportFormat=""Rich Text Format (Editable)""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=1 WHERE ExportFormat=""Separated Values (CSV)""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=9 WHERE ExportFormat=""Tab-separated text""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=10 WHERE ExportFormat=""Text""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=11 WHERE ExportFormat=""Text (Paginated)""")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblSchedule" & _
                     " SET ExportFormatID=12 WHERE ExportFormat=""XML""")

                    'create new service views
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryScheduleRunListServiceV3 AS SELECT * From tblSchedule" & _
                     " WHERE ((tblSchedule.Email_Type<>'MAPI') AND (tblSchedule.NextRun<=Now()) AND (tblSchedule.Enabled=-1) AND (tblSchedule.SchedTypeID>0))")
                    ' The V3 views repeat the 1.5.13 split using SchedTypeID. The service list
                    ' takes IDs above 0 and the tray list takes ID 0 or MAPI email, so a due,
                    ' non-MAPI Export schedule appears only in the service list. The 1.5.13 views
                    ' stay in place.
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryScheduleRunListSysTrayV3" & _
                     " AS SELECT * From tblSchedule WHERE NextRun<=Now()" & _
                     " AND Enabled=-1" & _
                     " AND (SchedTypeID=0 OR Email_Type='MAPI')")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryStartModeServiceV3 AS SELECT SchedName From tblSchedule" & _
                     " WHERE (SchedTypeID=0 OR Email_Type='MAPI') AND Enabled=True")
                    clsDB.ExecuteSQL(clsDB.ReportMDB, "CREATE VIEW qryStartModeSysTrayV3 AS SELECT SchedName FROM tblSchedule" & _
                      " WHERE Enabled=True")

                    'increase db version
                    Update_DB_Version(3, 0, 0)

            End Select
        Catch ex As Exception
            ' Hands the failure to clsException together with this instance's ToString. Nothing is
            ' rethrown, so the recursion unwinds normally and Check_DBversion returns without
            ' error.
            Dim myEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the three parts to every row of tblVersion, since the UPDATE has no WHERE, then
    ''' starts the next step by calling DB_Update with the same dotted string. Because the version
    ''' is written before that call, a failure in the next step leaves this version stored rather
    ''' than the previous one.
    ''' </summary>
    Private Sub Update_DB_Version(ByRef intMaj As String, ByRef intMin As String, ByRef intRev As String)
        ' Each step adds two frames to the call stack, so a database at 1.0.33 goes through every
        ' Case to 3.0.0 inside one nested chain of calls.
        Try
            'set string values
            Dim strDBVersion As String = String.Concat(intMaj, ".", intMin, ".", intRev)

            'create objects
            Dim clsDB As New clsDatabase

            'set database version to current build
            clsDB.ExecuteSQL(clsDB.ReportMDB, "UPDATE tblVersion SET DBVersion='" & strDBVersion _
                & "',VerMaj='" & intMaj _
                & "',VerMin='" & intMin _
                & "',VerRev='" & intRev & "'")

            'recursvely call db update sub after each version
            DB_Update(strDBVersion)
        Catch ex As Exception
            ' A failure while writing tblVersion stops the chain before DB_Update is called again.
            ' The version is unchanged, so the step that just ran will run a second time on the
            ' next start.
            Dim myEx As New clsException(ex, True, True, ToString)
        End Try
    End Sub

#End Region

End Class
