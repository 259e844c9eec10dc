' Builds connections to the report database, either SQL Server Compact (.sdf) or Jet (.mdb) over
' OLE DB, and runs non-query SQL through them. Path and password live in the shared
' pstrDatabaseFile and pstrDatabasePassword, are read from BradaTo.ini in the data folder when
' needed, and are reused by later calls. The connection functions return an unopened connection;
' the execute functions open it, run the statement and close it again, reporting failure only as
' False.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Public Class clsDatabase
    Public Function ReportSDF() As SqlCeConnection
        Dim cn As New SqlCeConnection
        Dim cINI As New clsINI
        Try
            ' The cached path is reused only while it ends in .sdf, so it is resolved from the INI
            ' on first use and again after ReportMDB has stored an .mdb path; the test is
            ' case-sensitive.
            If pstrDatabaseFile.EndsWith(".sdf") = False Then
                Dim cMisc As New clsMiscFunctions
                pstrDatabaseFile = cMisc.Rep_Path_Var(cINI.ReadINI(pstrDataPath & "\BradaTo.ini", "DataBase", "Path", ""), "", "<PATH>")
                If pstrDatabaseFile = "" Then pstrDatabaseFile = pstrDataPath & "\Report.sdf"
                ' A missing file only shows a message; the connection is still built and returned.
                If My.Computer.FileSystem.FileExists(pstrDatabaseFile) = False Then
                    MessageBox.Show("Can't find database file:" & vbCrLf & pstrDatabaseFile, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            ' Read once; after it is non-empty the same password serves both database kinds.
            If pstrDatabasePassword = "" Then pstrDatabasePassword = cINI.ReadINI(pstrDataPath & "\BradaTo.ini", "DataBase", "Password", "<DB_PASSWORD>")
            Dim strCN As String = "Data Source=" & pstrDatabaseFile & ";Password=" & pstrDatabasePassword
            cn = New SqlCeConnection(strCN)
        Catch ex As Exception

        End Try
        ' If anything above throws, the empty connection created at the start is returned rather
        ' than Nothing.
        Return cn
    End Function


    ''' <summary>
    ''' Finally closes cn whether the statement succeeded or not, so callers can pass a new
    ''' ReportSDF() each time without cleanup; the exception details are discarded.
    ''' </summary>
    Public Function ExecuteSQL_CE(ByRef cn As SqlCeConnection, ByRef strSQL As String) As Boolean
        Try

            cn.Open()
            Dim cmd As New SqlCeCommand(strSQL, cn)
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        Finally
            cn.Close()
        End Try
    End Function

    Public Function CompactDB_CE(ByRef strPath As String, ByRef strPassword As String, ByRef boolSetPass As Boolean) As Boolean
        Try
            Using engine As New SqlCeEngine("Data Source=" & strPath & ";Password=" & strPassword)
                ' True keeps the database's current settings, password included; False passes a
                ' destination string that names no password.
                If boolSetPass = True Then
                    engine.Compact(Nothing)
                Else
                    engine.Compact("Data Source=;")
                End If
            End Using
            Return True
        Catch ex As Exception

            Return False
        End Try
    End Function

    Public Function ReportMDB() As OleDbConnection
        Dim cn As New OleDbConnection
        Dim cINI As New clsINI
        Try
            ' Mirrors ReportSDF for the Jet file and shares the same cached path, so alternating
            ' between the two kinds re-reads the INI on each switch.
            If pstrDatabaseFile.EndsWith(".mdb") = False Then
                Dim cMisc As New clsMiscFunctions
                pstrDatabaseFile = cMisc.Rep_Path_Var(cINI.ReadINI(pstrDataPath & "\BradaTo.ini", "DataBase", "Path", ""), "", "<PATH>")
                If pstrDatabaseFile = "" Then pstrDatabaseFile = pstrDataPath & "\Report.mdb"
                If My.Computer.FileSystem.FileExists(pstrDatabaseFile) = False Then
                    MessageBox.Show("Can't find database file:" & vbCrLf & pstrDatabaseFile, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            If pstrDatabasePassword = "" Then pstrDatabasePassword = cINI.ReadINI(pstrDataPath & "\BradaTo.ini", "DataBase", "Password", "<DB_PASSWORD>")
            Dim strCN As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pstrDatabaseFile & ";Persist Security Info=False;Jet OLEDB:Database Password=" & pstrDatabasePassword
            cn = New OleDbConnection(strCN)
        Catch ex As Exception

        End Try
        Return cn
    End Function

    Public Function ExecuteSQL(ByRef cn As OleDbConnection, ByRef strSQL As String) As Boolean
        Try

            cn.Open()
            Dim cmd As New OleDbCommand(strSQL, cn)
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        Finally
            cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Each call to ReportSDF hands out its own connection, so there is nothing held here to release.
    ''' </summary>
    Public Sub Dispose()
    End Sub
End Class
