' Before a Crystal Reports document is run, every table in it and in its subreports is pointed at
' a reachable database, trying a chain of credential sources for each table until TestConnectivity
' succeeds. Check_Server_Conn handles interactive runs and uses the SchedID 0 rows of
' tblServerInfo. Check_Server_Conn_Scheduler handles scheduled runs with credentials passed in by
' the caller and the rows for its schedule. Both hand each table to a per-table worker and count
' the failures, returning True only when none fail. The interactive worker keeps credentials typed
' into frmLogon in module-level parallel arrays keyed by table name, and fills the public
' credential fields from registry settings, so later tables in the session can reuse both.
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlServerCe
Imports BradaTo_Common
Imports System.Text

Module modReportConnect

    ''' <summary>
    ''' Shared credential fields that Table_Connect fills from the registry only while they are
    ''' empty, so the first value found, or one set earlier, is kept and reused for every later
    ''' table.
    ''' </summary>
    Public pstrServerName As String
    Public pstrDatabaseName As String
    Public pstrUserName As String
    Public pstrUserPass As String
    ''' <summary>
    ''' Only read in this module: after a failed table in Check_Server_Conn, or after any subreport
    ''' table in the scheduler, True makes the caller return False at once.
    ''' </summary>
    Public pboolCancelLogin As Boolean

    ''' <summary>
    ''' Five parallel arrays where index i in each describes the same table; slots 0 to 25 exist,
    ''' and a slot whose table name is still Nothing counts as free in UpdateLogonArray.
    ''' </summary>
    Private strArrTableName(25) As String
    Private strArrServerName(25) As String
    Private strArrDatabaseName(25) As String
    Private strArrUserName(25) As String
    Private strArrUserPass(25) As String

    ''' <summary>
    ''' Built once when the module is first used, so pstrDataPath must already hold its value by
    ''' then; later changes to it are not picked up.
    ''' </summary>
    Private strDebugFile As String = pstrDataPath & "\Debug_Con.txt"

    ''' <summary>
    ''' Returns True when the report can be printed: it has saved data that is kept, its name starts
    ''' with ESS_, or every table in the main report and in each subreport ends up connected. The
    ''' ByRef flags are only read here.
    ''' </summary>
    Public Function Check_Server_Conn(ByRef crReport As ReportDocument, _
                                      ByVal strReportFile As String, _
                                      Optional ByRef boolDiscardData As Boolean = False, _
                                      Optional ByRef boolForceLogon As Boolean = False) As Boolean
        Try
            ' Table_Connect appends to this file, so deleting it first leaves a log that covers
            ' only this call.
            If My.Computer.FileSystem.FileExists(strDebugFile) Then
                My.Computer.FileSystem.DeleteFile(strDebugFile)
            End If

            ' report has data present, print current data
            If crReport.HasSavedData Then

                ' do not use saved data, attempt to remap to new connection
                If boolDiscardData = False Then
                    ' Saved data is printed as is, without testing or changing any table
                    ' connection; only boolDiscardData = True lets such a report go on to
                    ' re-logon.
                    Return True
                End If

            End If

            Dim clsMISC As New clsMiscFunctions
            ' The ESS_ prefix test below is made on the name returned here, not on the full path
            ' in strReportFile.
            Dim strReportName As String = clsMISC.GetFileName(strReportFile, False)

            ' OMIT ESS_ REPORTS AS THEY TAKE THEIR OWN PARAMETERS
            If strReportName.StartsWith("ESS_") Then Return True

            ' check if we have a connection decription file
            If UseConnectionFile(crReport) Then Return True

            ' get table/report data
            Dim clsMio As New clsDatabase
            ' Only the shared SchedID 0 rows are loaded for interactive runs. Table_Connect tries
            ' them in the order the query returns them.
            Dim daSvr As New SqlCeDataAdapter("SELECT * FROM tblServerInfo WHERE SchedID=0", clsMio.ReportSDF)
            Dim dtSvr As New DataTable
            daSvr.Fill(dtSvr)

            ' dispose
            clsMio.Dispose()

            ' counter for errors
            Dim intErr As Integer = 0

            ' VERIFY AND CHANGE ALL TABLES BASE CONNECTION
            For Each crTable1 As Table In crReport.Database.Tables
                ' A failed table only raises the error count, so the remaining tables still get
                ' their logon attempts and the final result reflects all of them.
                If Table_Connect(crTable1, dtSvr, boolForceLogon) = False Then

                    ' dont cancel the operation, just keep track of the errors
                    intErr += 1

                    ' Checked only after a failure: a cancelled logon stops the whole report at
                    ' once and skips every remaining table and subreport.
                    If pboolCancelLogin = True Then
                        Return False
                    End If

                End If
            Next

            ' VERIFY AND CHANGE SUBREPORT CONNECTION
            For intReportx As Integer = 0 To crReport.Subreports.Count - 1
                ' Each subreport has its own Database.Tables collection, so the main-report logons
                ' do not reach it and every subreport table goes through Table_Connect again.
                For Each crTable2 As Table In _
                    crReport.Subreports(intReportx).Database.Tables

                    If Table_Connect(crTable2, dtSvr, boolForceLogon) = False Then

                        ' dont cancel the operation, just keep track of the errors
                        intErr += 1

                        If pboolCancelLogin = True Then
                            Return False
                        End If

                    End If

                Next
            Next

            ' NO ERRORS INSERTING
            If intErr = 0 Then
                ' True only if no table in the main report or any subreport failed; a single
                ' failure gives False even though the other tables stay connected.
                Return True
            End If

            ' IF WE GET HERE SOMETHING IS WRONG
            Return False
        Catch ex As Exception
            ' Any exception, for example from the SDF query, is reported to the caller only as a
            ' False result.
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Tries each source only while the table still fails TestConnectivity: the stored logon, then
    ''' integrated security, then an optional forced logon form, then session-saved logons, then
    ''' registry/public fields, then tblServerInfo rows, then a last logon form. One ConnectionInfo
    ''' is reused throughout, so fields a stage leaves unset carry over from the stage before.
    ''' Returns True at once if the table connects by the integrated-security stage; otherwise it
    ''' returns the final connectivity test.
    ''' </summary>
    Private Function Table_Connect(ByRef crTable As Table, _
                                    ByRef dtServerInfo As DataTable, _
                                        ByVal boolForceLogon As Boolean) As Boolean
        ' Declared outside the Try so the Catch block can still decide whether to write the error
        ' line.
        Dim boolDebug As Boolean = False

        Try
            Dim strServerName As String
            Dim strDatabaseName As String
            Dim strUserName As String
            Dim strUserPass As String

            Dim crConn As New ConnectionInfo
            Dim crTableLogon As New TableLogOnInfo

            Dim clsINI As New clsINI
            ' The INI value DebugCon in section Options turns on file logging only when it is
            ' exactly "1"; a missing key gives the default "0".
            Dim strDebug As String = clsINI.ReadINI(pstrSettings, "Options", "DebugCon", "0")

            If strDebug = "1" Then
                boolDebug = True
            Else
                boolDebug = False
            End If

            ' The log is built in memory and written only at the end of the long path, so tables
            ' that connect early leave nothing in the file.
            Dim strDebugString As New StringBuilder

            strDebugString.AppendLine("STARTING (Table_Connect): " & _
                                      crTable.Name & " - " & _
                                      Date.Now.ToString)

            crConn.IntegratedSecurity = True

            strDebugString.AppendLine("" & vbTab & _
                                      "TRYING INTEGRATED SECURUTY...")

            ' Integrated security is applied only when the table's own stored logon fails, and it
            ' reuses that logon's server and database names so that only the authentication mode
            ' changes.
            If crTable.TestConnectivity() = False Then
                With crTable.LogOnInfo.ConnectionInfo
                    crConn.ServerName = .ServerName
                    crConn.DatabaseName = .DatabaseName
                End With
                crTableLogon.ConnectionInfo = crConn
                crTable.ApplyLogOnInfo(crTableLogon)
            End If

            If crTable.TestConnectivity() = False Then
                ' Cleared when the table cannot connect as is or with integrated security, so
                ' every ConnectionInfo applied below carries IntegratedSecurity = False.
                crConn.IntegratedSecurity = False
            End If

            strDebugString.AppendLine("" & vbTab & _
                                      "" & vbTab & _
                                      "CONNECTED: " & _
                                      crTable.TestConnectivity.ToString)

            strDebugString.AppendLine("" & vbTab & _
                                      "END INTEGRATED SECURUTY")

            ' Everything from here on runs only for tables that neither the stored logon nor
            ' integrated security could connect.
            If crTable.TestConnectivity() = False Then

                ' PRE CONNECTION STATEMENT
                strDebugString.AppendLine("" & vbTab & _
                                          "FORCE LOGON: " & _
                                          boolForceLogon.ToString)

                ' FORCE LOGINS SCREEN
                If boolForceLogon Then

                    ' With a forced logon, the user is asked before any saved credentials are
                    ' tried, and the answer goes into the session arrays whether or not it
                    ' connects.
                    Dim logon As New frmLogon
                    logon.pstrTableName = crTable.Name
                    logon.ShowDialog()
                    UpdateLogonArray(crTable.Name, logon.pstrRepSvr, logon.pstrRepDB, logon.pstrRepUsr, logon.pstrRepPass)

                    ' crConn still holds the IntegratedSecurity value set above, so the typed user
                    ' and password are applied together with it.
                    With crConn
                        .ServerName = logon.pstrRepSvr
                        .DatabaseName = logon.pstrRepDB
                        .UserID = logon.pstrRepUsr
                        .Password = logon.pstrRepPass
                    End With

                    crTableLogon.ConnectionInfo = crConn
                    crTable.ApplyLogOnInfo(crTableLogon)

                    ' POST CONNECTION STATEMENT
                    strDebugString.AppendLine("" & vbTab & _
                                              "" & vbTab & _
                                              "S=" & crConn.ServerName & ",D=" & _
                                              crConn.DatabaseName & ",U=" & _
                                              crConn.UserID & ",P=" & _
                                              crConn.Password.Length)

                    strDebugString.AppendLine("" & vbTab & _
                                              "" & vbTab & _
                                              "CONNECTED: " & _
                                              crTable.TestConnectivity.ToString)

                    strDebugString.AppendLine("" & vbTab & _
                                              "END FORCE LOGON")

                End If

                ' PRE CONNECTION STATEMENT

                If crTable.TestConnectivity() = False Then

                    If Not strArrTableName.Length = 0 Then
                        strDebugString.AppendLine("" & vbTab & _
                                                  "TRYING SAVED LOGONS (ARRAY)...")
                    End If

                    ' Every slot is scanned for an exact table-name match. Once an applied match
                    ' connects, the inner test stops any later slot from overwriting it.
                    For intIndex As Integer = 0 To strArrTableName.Length - 1
                        If crTable.Name = strArrTableName(intIndex) Then
                            If crTable.TestConnectivity() = False Then
                                With crConn
                                    .ServerName = strArrServerName(intIndex)
                                    .DatabaseName = strArrDatabaseName(intIndex)
                                    .UserID = strArrUserName(intIndex)
                                    .Password = strArrUserPass(intIndex)
                                End With
                                crTableLogon.ConnectionInfo = crConn
                                crTable.ApplyLogOnInfo(crTableLogon)
                            End If
                        End If
                    Next

                    ' POST CONNECTION STATEMENT
                    If Not strArrTableName.Length = 0 Then
                        strDebugString.AppendLine("" & vbTab & _
                                                  "" & vbTab & _
                                                  "S=" & crConn.ServerName & ",D=" & _
                                                  crConn.DatabaseName & ",U=" & _
                                                  crConn.UserID & ",P=" & _
                                                  crConn.Password.Length)

                        strDebugString.AppendLine("" & vbTab & _
                                                  "" & vbTab & _
                                                  "CONNECTED: " & _
                                                  crTable.TestConnectivity.ToString)

                        strDebugString.AppendLine("" & vbTab & _
                                                  "END SAVED LOGONS (ARRAY)")
                    End If

                End If

                If crTable.TestConnectivity() = False Then

                    ' PRE CONNECTION STATEMENT
                    strDebugString.AppendLine("" & vbTab & _
                                              "TRYING SAVED LOGONS (REG)...")

                    ' Each field is read from the registry (section Server under pstrAppTitle)
                    ' only when empty. A value loaded for one table therefore remains in the
                    ' public field and is reused unchanged for the following tables.
                    If pstrServerName = "" Then
                        pstrServerName = GetSetting( _
                            pstrAppTitle, "Server", "Server", "")
                    End If

                    If pstrDatabaseName = "" Then
                        pstrDatabaseName = GetSetting( _
                            pstrAppTitle, "Server", "Database", "")
                    End If

                    If pstrUserName = "" Then
                        pstrUserName = GetSetting( _
                            pstrAppTitle, "Server", "UN", "")
                    End If

                    If pstrUserPass = "" Then
                        pstrUserPass = GetSetting( _
                            pstrAppTitle, "Server", "PW", "")
                    End If

                    With crConn
                        .ServerName = pstrServerName
                        .DatabaseName = pstrDatabaseName
                        .UserID = pstrUserName
                        .Password = pstrUserPass
                    End With

                    crTableLogon.ConnectionInfo = crConn
                    crTable.ApplyLogOnInfo(crTableLogon)

                    ' POST CONNECTION STATEMENT
                    strDebugString.AppendLine("" & vbTab & _
                                                  "" & vbTab & _
                                                  "S=" & crConn.ServerName & ",D=" & _
                                                  crConn.DatabaseName & ",U=" & _
                                                  crConn.UserID & ",P=" & _
                                                  crConn.Password.Length)

                    strDebugString.AppendLine("" & vbTab & _
                                              "" & vbTab & _
                                              "CONNECTED: " & _
                                              crTable.TestConnectivity.ToString)

                    strDebugString.AppendLine("" & vbTab & _
                                              "END SAVED LOGONS (REG)")

                End If

                ' PRE CONNECTION STATEMENT
                If GetSetting(pstrAppTitle, "Options", "TrySavedLogin", _
                                "1") = "1" Then

                    ' Reached only when the registry option TrySavedLogin under Options is "1",
                    ' which is also its default when unset.
                    If crTable.TestConnectivity() = False Then
                        If dtServerInfo.Rows.Count > 0 Then

                            ' PRE CONNECTION STATEMENT
                            strDebugString.AppendLine("" & vbTab & _
                                                      "TRYING SAVED LOGONS (SERVERINFO)...")

                            'Loop through dataview and try connection info
                            For Each r As DataRow In dtServerInfo.Rows
                                ' ToString on a DBNull column gives "", so null and empty columns
                                ' both end up as "" here.
                                If Not r("ServerName").ToString = "" Then
                                    strServerName = r("ServerName").ToString
                                Else
                                    strServerName = ""
                                End If

                                If Not r("DatabaseName").ToString = "" Then
                                    strDatabaseName = r("DatabaseName").ToString
                                Else
                                    strDatabaseName = ""
                                End If

                                If Not r("UserID").ToString = "" Then
                                    strUserName = r("UserID").ToString
                                Else
                                    strUserName = ""
                                End If

                                If Not r("UserPass").ToString = "" Then
                                    strUserPass = r("UserPass").ToString
                                Else
                                    strUserPass = ""
                                End If


                                ' Rows are tried only while the table still fails, so the first
                                ' row that connects wins and the later rows are skipped.
                                If crTable.TestConnectivity() = False Then
                                    ' Whatever this If/Else assigns, the With block just below
                                    ' sets all four fields from the row again, so each row is
                                    ' applied with its own server and database whether or not its
                                    ' TableName matches.
                                    If r("TableName").ToString = crTable.Name Then
                                        With crConn
                                            .ServerName = strServerName
                                            .DatabaseName = strDatabaseName
                                            .UserID = strUserName
                                            .Password = strUserPass
                                        End With
                                    Else
                                        With crConn
                                            .ServerName = ""
                                            .DatabaseName = ""
                                            .UserID = strUserName
                                            .Password = strUserPass
                                        End With
                                    End If

                                    With crConn
                                        .ServerName = strServerName
                                        .DatabaseName = strDatabaseName
                                        .UserID = strUserName
                                        .Password = strUserPass
                                    End With

                                    crTableLogon.ConnectionInfo = crConn
                                    crTable.ApplyLogOnInfo(crTableLogon)

                                End If
                            Next

                            ' POST CONNECTION STATEMENT
                            strDebugString.AppendLine("" & vbTab & _
                                                          "" & vbTab & _
                                                          "S=" & crConn.ServerName & ",D=" & _
                                                          crConn.DatabaseName & ",U=" & _
                                                          crConn.UserID & ",P=" & _
                                                          crConn.Password.Length)

                            strDebugString.AppendLine("" & vbTab & _
                                                      "" & vbTab & _
                                                      "CONNECTED: " & _
                                                      crTable.TestConnectivity.ToString)

                            ' POST CONNECTION STATEMENT
                            strDebugString.AppendLine("" & vbTab & _
                                                      "END SAVED LOGONS (SERVERINFO)")

                        End If
                    End If
                End If

                If crTable.TestConnectivity() = False Then

                    ' PRE CONNECTION STATEMENT
                    strDebugString.AppendLine("" & vbTab & _
                                              "TRYING FINAL LOGON SCREEN...")

                    ' This form is shown whenever the table is still unconnected, even when
                    ' boolForceLogon already showed one, so a forced logon can ask the user twice.
                    Dim logon2 As New frmLogon
                    logon2.pstrTableName = crTable.Name
                    logon2.ShowDialog()

                    With crConn
                        .ServerName = logon2.pstrRepSvr
                        .DatabaseName = logon2.pstrRepDB
                        .UserID = logon2.pstrRepUsr
                        ' A blank password leaves crConn.Password as the last stage set it. For
                        ' example, a password from a tblServerInfo row stays in use when the user
                        ' types only a server and user name.
                        If Not logon2.pstrRepPass = "" Then
                            .Password = logon2.pstrRepPass
                        End If
                    End With

                    crTableLogon.ConnectionInfo = crConn
                    crTable.ApplyLogOnInfo(crTableLogon)

                    ' POST CONNECTION STATEMENT
                    strDebugString.AppendLine("" & vbTab & _
                                              "" & vbTab & _
                                              "S=" & crConn.ServerName & ",D=" & _
                                              crConn.DatabaseName & ",U=" & _
                                              crConn.UserID & ",P=" & _
                                              crConn.Password.Length)

                    strDebugString.AppendLine("" & vbTab & _
                                              "" & vbTab & _
                                              "CONNECTED: " & _
                                              crTable.TestConnectivity.ToString)

                    strDebugString.AppendLine("" & vbTab & _
                                              "END FINAL LOGON SCREEN")

                    ' Saved after the attempt whatever its outcome, so the next table with the
                    ' same name finds these values in the array stage.
                    UpdateLogonArray(crTable.Name, logon2.pstrRepSvr, logon2.pstrRepDB, logon2.pstrRepUsr, logon2.pstrRepPass)

                End If

                ' The summary shows crConn as the last stage left it, which may not be the logon
                ' the table is really using if a stage was skipped.
                With crConn
                    strDebugString.AppendLine("")
                    strDebugString.AppendLine("" & vbTab & _
                                              "TABLE SUMMARY:")
                    strDebugString.AppendLine("" & vbTab & _
                                              "SERVER: " & .ServerName)
                    strDebugString.AppendLine("" & vbTab & _
                                              "DB: " & .DatabaseName)
                    strDebugString.AppendLine("" & vbTab & _
                                              "UID: " & .UserID)
                    ' Only the length of the password is written to the log, never its text.
                    strDebugString.AppendLine("" & vbTab & _
                                              "PW(LEN): " & .Password.Length)
                    strDebugString.AppendLine("" & vbTab & _
                                              "INT SEC: " & _
                                              .IntegratedSecurity.ToString)
                    strDebugString.AppendLine("" & vbTab & _
                                              "TYPE: " & .Type.ToString)
                    strDebugString.AppendLine("" & vbTab & _
                                              "CUST: " & _
                                              .AllowCustomConnection.ToString)

                    strDebugString.AppendLine("ENDING (Table_Connect): " & _
                                          crTable.Name & " - CONNECTED:" & crTable.TestConnectivity)

                End With

                If boolDebug = True Then
                    ' Written with append = True, so every table that reaches this point adds its
                    ' block to the file cleared at the start of Check_Server_Conn.
                    My.Computer.FileSystem.WriteAllText(strDebugFile, _
                                                        strDebugString.ToString, True)
                End If

                ' The result is the connectivity after the last stage that ran, not the outcome of
                ' any one stage.
                Return (crTable.TestConnectivity() = True)

            End If

            ' Reached only when the stored logon or integrated security already connected the
            ' table; nothing is logged in that case.
            Return True

        Catch ex As Exception
            ' Only the exception message is logged; the partial trace in strDebugString is
            ' discarded.
            If boolDebug = True Then
                My.Computer.FileSystem.WriteAllText(strDebugFile, "! ERROR: " & _
                                                    ex.Message & vbNewLine, _
                                                        True)
            End If

            Return False

        End Try
    End Function

#Region "SCHEDULER"

    ''' <summary>
    ''' Scheduled counterpart of Check_Server_Conn. It shows no forms, ignores saved report data,
    ''' writes no debug file, and tries the caller's credentials before the tblServerInfo rows for
    ''' this schedule and the shared ones. The ByRef credential arguments are passed on to
    ''' Table_Connect_Sched and are not changed there.
    ''' </summary>
    Public Function Check_Server_Conn_Scheduler(ByRef crReport As ReportDocument, _
                                                  ByRef strServer As String, _
                                                  ByRef strDatabase As String, _
                                                  ByRef strUserName As String, _
                                                  ByRef strUserPass As String, _
                                                  ByRef intSchedID As Integer, _
                                                  ByVal strReportFile As String) As Boolean
        Try
            Dim intConnErr As Integer = 0

            Dim clsMISC As New clsMiscFunctions
            Dim strReportName As String = clsMISC.GetFileName(strReportFile, False)

            ' OMIT ESS_ REPORTS AS THEY TAKE THEIR OWN PARAMETERS
            If strReportName.StartsWith("ESS_") Then Return True

            ' check if we have a connection decription file
            If UseConnectionFile(crReport) Then Return True

            ' get table/report data
            Dim clsMio As New clsDatabase
            ' intSchedID is appended as a number, and the descending order puts schedule-specific
            ' rows before the shared ones. For example, intSchedID = 7 selects SchedID 0 and 7
            ' with the 7 rows first, so they are tried first; with 0, only the shared rows are
            ' loaded.
            Dim daSvr As New SqlCeDataAdapter("SELECT * FROM tblServerInfo WHERE SchedID=0 OR SchedID=" & _
                          intSchedID & " ORDER BY SchedID DESC", clsMio.ReportSDF)

            Dim dtSvr As New DataTable
            daSvr.Fill(dtSvr)

            ' pboolCancelLogin is not checked for main-report tables here. Every failure is just
            ' counted and the loop continues.
            For Each crTable1 As Table In crReport.Database.Tables
                If Table_Connect_Sched(crTable1, dtSvr, _
                                 strServer, strDatabase, _
                                      strUserName, strUserPass) = False Then
                    intConnErr += 1
                End If
            Next

            For intReportx As Integer = 0 To crReport.Subreports.Count - 1
                For Each crTable2 As Table In _
                    crReport.Subreports(intReportx).Database.Tables

                    If Table_Connect_Sched(crTable2, dtSvr, _
                                     strServer, strDatabase, _
                                          strUserName, strUserPass) = False Then
                        intConnErr += 1
                    End If

                    ' Unlike the interactive path, cancellation is checked after every subreport
                    ' table, whether it connected or not.
                    If pboolCancelLogin = True Then
                        Return False
                    End If

                Next
            Next

            ' NO ERRORS INSERTING
            If intConnErr = 0 Then
                Return True
            End If

            ' IF WE GET HERE SOMETHING IS WRONG
            Return False
        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns True at once if the table connects with its stored logon. Otherwise it applies the
    ''' caller's credentials, then each tblServerInfo row in query order until one connects, without
    ''' integrated security or any TableName matching, and returns the final connectivity test.
    ''' </summary>
    Private Function Table_Connect_Sched(ByRef crTable As Table, _
                                    ByRef dtServerInfo As DataTable, _
                                        ByRef strServer As String, _
                                        ByRef strDatabase As String, _
                                        ByRef strUserName As String, _
                                        ByRef strUserPass As String) As Boolean
        Try
            Dim strServerName As String
            Dim strDatabaseName As String
            Dim strUserName2 As String
            Dim strUserPass2 As String

            Dim crConn As New ConnectionInfo
            Dim crTableLogon As New TableLogOnInfo

            If crTable.TestConnectivity() = False Then

                If crTable.TestConnectivity() = False Then
                    With crConn
                        .ServerName = strServer
                        .DatabaseName = strDatabase
                        .UserID = strUserName
                        .Password = strUserPass
                    End With

                    crTableLogon.ConnectionInfo = crConn
                    crTable.ApplyLogOnInfo(crTableLogon)
                End If

                If crTable.TestConnectivity() = False Then
                    If dtServerInfo.Rows.Count > 0 Then
                        'Loop through dataview and try connection info
                        For Each r As DataRow In dtServerInfo.Rows
                            If Not r("ServerName").ToString = "" Then
                                strServerName = r("ServerName").ToString
                            Else
                                strServerName = ""
                            End If

                            If Not r("DatabaseName").ToString = "" Then
                                strDatabaseName = r("DatabaseName").ToString
                            Else
                                strDatabaseName = ""
                            End If

                            If Not r("UserID").ToString = "" Then
                                strUserName2 = r("UserID").ToString
                            Else
                                strUserName2 = ""
                            End If

                            If Not r("UserPass").ToString = "" Then
                                strUserPass2 = r("UserPass").ToString
                            Else
                                strUserPass2 = ""
                            End If

                            ' Stops applying rows once one connects, so with the ORDER BY above a
                            ' schedule-specific row takes priority over a shared row that would
                            ' also work.
                            If crTable.TestConnectivity() = False Then
                                With crConn
                                    .ServerName = strServerName
                                    .DatabaseName = strDatabaseName
                                    .UserID = strUserName2
                                    .Password = strUserPass2
                                End With
                                crTableLogon.ConnectionInfo = crConn
                                crTable.ApplyLogOnInfo(crTableLogon)
                            End If

                        Next
                    End If
                End If

                Return (crTable.TestConnectivity() = True)

            Else
                Return True
            End If

        Catch ex As Exception
            Return False

        End Try
    End Function

#End Region

#Region "COMMON"

    ''' <summary>
    ''' Stores one entry per table name: the first slot whose name matches is updated in place,
    ''' otherwise the first free slot is filled. With empty arrays, saving Orders, then Customers,
    ''' then Orders again puts Orders in slot 0, Customers in slot 1, and overwrites slot 0. UBound
    ''' is 25, so slots 0 to 24 are visited; when they all hold other names, nothing is stored.
    ''' </summary>
    Private Sub UpdateLogonArray(ByVal strTN As String, _
                            ByVal strSN As String, _
                            ByVal strDN As String, _
                            ByVal strUN As String, _
                            ByVal strUP As String)
        Try
            For intIndex As Integer = 0 To _
                    UBound(strArrTableName) - 1
                ' With VB string equality, a never-assigned slot (Nothing) compares equal to "",
                ' so it is treated as free.
                If strArrTableName(intIndex) = "" Then
                    strArrTableName(intIndex) = strTN
                    strArrServerName(intIndex) = strSN
                    strArrDatabaseName(intIndex) = strDN
                    strArrUserName(intIndex) = strUN
                    strArrUserPass(intIndex) = strUP
                    Exit For
                ElseIf strArrTableName(intIndex) = strTN Then
                    strArrServerName(intIndex) = strSN
                    strArrDatabaseName(intIndex) = strDN
                    strArrUserName(intIndex) = strUN
                    strArrUserPass(intIndex) = strUP
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' The exception is handed to clsException and not rethrown, so the logon flow that
            ' called this goes on without the saved entry.
            Dim clsERR As New clsException _
                (ex, True, True, "BradaTo.modReportConnect")
        End Try
    End Sub

    'Check if we have a connection description file to process
    Private Function UseConnectionFile(ByRef crReport As ReportDocument) As Boolean
        ' Returns False for every report, so both Check_ functions always go on to the
        ' table-by-table logon.
        Return False
    End Function

#End Region
End Module
