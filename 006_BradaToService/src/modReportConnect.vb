' Checks, before a scheduled report runs, that every table of a Crystal report and of its
' subreports can reach its database. It first logs each failing table on with the credentials
' passed in, then with the server rows stored for the schedule. Check_Server_Conn_Scheduler reads
' those rows and hands each table to Table_Connect_Sched, counting the tables that still fail; any
' failure, a raised cancel flag or an exception yields False. Reports whose file name starts with
' "ESS_" skip the check. The module-level arrays are filled only by UpdateLogonArray, which keeps
' one slot per table name.
Imports BradaTo_Common
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlServerCe

Module modReportConnect

    ' Holds the DB info
    Public pstrDatabaseName As String
    Public pstrServerName As String
    Public pstrUserName As String
    Public pstrUserPass As String
    Dim strArrTableName(25) As String
    Dim strArrServerName(25) As String
    Dim strArrDatabaseName(25) As String
    Dim strArrUserName(25) As String
    Dim strArrUserPass(25) As String
    ''' <summary>
    ''' Read between subreport tables; when True, the check stops at once and reports failure.
    ''' Tables of the main report are not checked against it.
    ''' </summary>
    Public pboolCancelLogin As Boolean

    Public Function Check_Server_Conn_Scheduler(ByRef crReport As ReportDocument, ByRef strServer As String, ByRef strDatabase As String, ByRef strUserName As String, ByRef strUserPass As String, ByRef intSchedID As Integer, ByVal strReportFile As String) As Boolean
        ' Checks connection to the server
        Dim crTable As Table
        Dim i As Integer
        ' Counts the tables that could not be connected; any count above zero makes the whole
        ' check fail, so one bad table out of three gives 1 and then False.
        Dim intErrorCount As Integer

        Try
            Dim objMisc As New clsMiscFunctions
            intErrorCount = 0

            ' Report files named with the "ESS_" prefix are treated as connected without testing
            ' any table.
            If Not objMisc.GetFileName(strReportFile, False).StartsWith("ESS_") Then
                ' Not an ess report file

                ' Disable ability to set Conn Files in Schedule module, If Conn
                ' file is a SERVER conn file.  Is so, Don't use conn file,
                ' Use information from the Scheduler.

                If UseConnectionFile(crReport) = False Then
                    ' Use information from the scheduler

                    Dim cnReports As New clsDatabase
                    Dim adpReports As SqlCeDataAdapter
                    Dim dtReports As DataTable

                    ' Open the Server Info adapter
                    adpReports = New SqlCeDataAdapter("SELECT * FROM tblServerInfo WHERE " & _
                        "SchedID=0 OR SchedID=" & intSchedID & " ORDER BY SchedID DESC", cnReports.ReportSDF)

                    ' Open the Server Info datatable
                    dtReports = New DataTable

                    ' Fill the Server Info datatable
                    adpReports.Fill(dtReports)

                    ' Check the connection for the main report
                    For Each crTable In crReport.Database.Tables
                        If Table_Connect_Sched(crTable, dtReports, strServer, strDatabase, strUserName, strUserPass) = False Then intErrorCount += 1
                    Next

                    ' Check the subreports
                    For i = 0 To crReport.Subreports.Count - 1
                        For Each crTable In crReport.Subreports(i).Database.Tables
                            If Table_Connect_Sched(crTable, dtReports, strServer, strDatabase, strUserName, strUserPass) = False Then intErrorCount += 1
                            If pboolCancelLogin = True Then
                                Return False
                            End If
                        Next
                    Next

                    If intErrorCount = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' Conn files are being used.
                    Return True
                End If
            Else
                ' Is an ess report file
                Return True
            End If
        Catch ex As Exception
            ' Any exception, such as a failed query on the report database, counts as a failed
            ' connection check.
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns True as soon as the table passes its connectivity test. Otherwise it applies the
    ''' given credentials, then each stored server row in turn, and returns the outcome of a final
    ''' test. The string parameters are only read.
    ''' </summary>
    Private Function Table_Connect_Sched(ByRef crTable As Table, ByRef dtServerInfo As DataTable, ByRef strServer As String, ByRef strDatabase As String, ByRef strUserName As String, ByRef strUserPass As String) As Boolean
        ' Logs on to the table

        Try
            Dim crConnectionInfo As New ConnectionInfo
            Dim crTableLogOnInfo As New TableLogOnInfo

            ' Check the location
            If Not crTable.TestConnectivity() Then
                ' Connect to the server with the actual names
                If Not crTable.TestConnectivity() Then
                    With crConnectionInfo
                        .ServerName = strServer
                        .DatabaseName = strDatabase
                        .UserID = strUserName
                        .Password = strUserPass
                    End With
                    crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                    ' The caller's server, database and user details are applied first, so the
                    ' stored rows are used only when these fail.
                    crTable.ApplyLogOnInfo(crTableLogOnInfo)
                End If

                ' Has the report been linked to the server information passed in?
                If Not crTable.TestConnectivity() Then
                    If dtServerInfo.Rows.Count > 0 Then
                        ' Use the server info passed in

                        Dim strServer2 As String
                        Dim strDatabase2 As String
                        Dim strUserName2 As String
                        Dim strUserPass2 As String
                        Dim drServerInfo As DataRow

                        ' Each row is applied only while the table still fails, so the first row
                        ' that connects wins and later rows are skipped. With rows for schedule 7
                        ' and for 0, row 0 is used only if row 7 did not work. Empty fields are
                        ' applied as empty strings.
                        For Each drServerInfo In dtServerInfo.Rows
                            If drServerInfo("ServerName").ToString <> "" Then strServer2 = drServerInfo("ServerName").ToString Else strServer2 = ""
                            If drServerInfo("DatabaseName").ToString <> "" Then strDatabase2 = drServerInfo("DatabaseName").ToString Else strDatabase2 = ""
                            If drServerInfo("UserID").ToString <> "" Then strUserName2 = drServerInfo("UserID").ToString Else strUserName2 = ""
                            If drServerInfo("UserPass").ToString <> "" Then strUserPass2 = drServerInfo("UserPass").ToString Else strUserPass2 = ""

                            ' Try to connect
                            If Not crTable.TestConnectivity() Then
                                With crConnectionInfo
                                    .ServerName = strServer2
                                    .DatabaseName = strDatabase2
                                    .UserID = strUserName2
                                    .Password = strUserPass2
                                End With
                                crTableLogOnInfo.ConnectionInfo = crConnectionInfo
                                crTable.ApplyLogOnInfo(crTableLogOnInfo)
                            End If
                        Next
                    End If
                End If

                ' Tested again because the last applied row may not have connected either.
                If crTable.TestConnectivity Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Keeps parallel arrays indexed alike: slot i holds the server, database, user and password
    ''' for the table name in strArrTableName(i). The scan stops at the first empty slot, which it
    ''' fills, or at the slot whose table name matches, whose details it overwrites. If neither is
    ''' found among the scanned slots, nothing is stored.
    ''' </summary>
    Private Sub UpdateLogonArray(ByVal strTN As String, ByVal strSN As String, ByVal strDN As String, ByVal strUN As String, ByVal strUP As String)
        ' Updates array with logon info
        Try
            For i = 0 To UBound(strArrTableName) - 1
                If strArrTableName(i) = "" Then
                    strArrTableName(i) = strTN
                    strArrServerName(i) = strSN
                    strArrDatabaseName(i) = strDN
                    strArrUserName(i) = strUN
                    strArrUserPass(i) = strUP
                    Exit Sub
                Else
                    If strArrTableName(i) = strTN Then
                        strArrServerName(i) = strSN
                        strArrDatabaseName(i) = strDN
                        strArrUserName(i) = strUN
                        strArrUserPass(i) = strUP
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub


    Private Function UseConnectionFile(ByRef crReport As ReportDocument) As Boolean
        Return False
    End Function

End Module
