' Brings the SQL Server CE report database up to the running program's version. Check_DBversion
' builds the program version from its major, minor and revision numbers, compares it with the one
' row of tblVersion, and on a mismatch hands the stored version to DB_Update. DB_Update applies
' the change for that version and calls Update_DB_Version, which stores the next version and calls
' DB_Update again. The two recurse one step at a time until the stored version has no Case, for
' example 3.0.16 to 3.0.17 to 3.0.18, where the chain stops. Each method catches its own errors
' and passes them to clsException.
Imports System.Data.SqlServerCe

Public Class clsDbUpdatesCE
    ''' <summary>
    ''' check if the database is the same version as this program
    ''' if it is not then start updating the database
    ''' </summary>
    Public Sub Check_DBversion()
        Try
            ' The third part is Revision, not Build, so it lines up with the VerMaj, VerMin and
            ' VerRev columns read below.
            Dim _DbVersion As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
            Dim objDb As New clsDatabase
            Dim da As New SqlCeDataAdapter("SELECT * FROM tblVersion", objDb.ReportSDF)
            Dim dt As New DataTable
            da.Fill(dt)
            'there should be only one row
            Dim strMatch As String = ""
            ' With no rows strMatch stays empty and no Case matches. With several rows their
            ' versions run together into one string that also matches no Case.
            For Each dr As DataRow In dt.Rows
                strMatch &= dr("VerMaj").ToString
                strMatch &= "."
                strMatch &= dr("VerMin").ToString
                strMatch &= "."
                strMatch &= dr("VerRev").ToString
            Next

            ' Any difference starts the chain, but only stored versions listed in DB_Update change
            ' anything.
            If _DbVersion <> strMatch Then
                DB_Update(strMatch)
            End If
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' this will update the database to the next version
    ''' if no changes are made to the database then no need to do anything
    ''' </summary>
    Private Sub DB_Update(ByRef strDBVersion As String)
        Try
            Dim objDb As New clsDatabase
            Dim objMisc As New clsMiscFunctions
            ' A Case's schema changes run before Update_DB_Version. If a statement throws, the
            ' Catch skips the version bump, so the stored version is unchanged.
            Select Case strDBVersion
                Case "3.0.0"
                    Me.Update_DB_Version("3", "0", "1")
                Case "3.0.1"
                    Me.Update_DB_Version("3", "0", "2")
                Case "3.0.2"
                    Me.Update_DB_Version("3", "0", "3")
                Case "3.0.3"
                    Me.Update_DB_Version("3", "0", "4")
                Case "3.0.4"
                    Me.Update_DB_Version("3", "0", "5")
                Case "3.0.5"
                    objDb.ExecuteSQL_CE(objDb.ReportSDF, "CREATE TABLE tblUsers(UserName nvarchar(75),UserPass nvarchar(75),GroupID int,LastLogin datetime,ID bigint IDENTITY(1,1) PRIMARY KEY)")
                    objDb.ExecuteSQL_CE(objDb.ReportSDF, "CREATE TABLE tblGroups(GroupName nvarchar(50),Admin bit default 0," & _
                                        "REG bit default 0,IMP bit default 1,EXP bit default 1,DAT bit default 0,EXA bit default 1,CON bit default 1," & _
                                        "SVR bit default 0,VAR bit default 0,CMD bit default 1,ELST bit default 1,EAC bit default 0,RL bit default 1,SCN bit default 0," & _
                                        "OPT bit default 1,HLP bit default 1,HPO bit default 1,HPL bit default 1,UPD bit default 0,ABT bit default 1,RS bit default 1," & _
                                        "EML bit default 1,PWD bit default 0,SVC bit default 0,ID bigint IDENTITY(1,1) PRIMARY KEY)")
                    ' The Admin group sets to 1 every permission column that defaults to 0. The
                    ' Users group in the next line takes all the defaults.
                    objDb.ExecuteSQL_CE(objDb.ReportSDF, "INSERT INTO tblGroups (GroupName,Admin,REG,DAT,EAC,SCN,UPD,PWD,SVC,SVR,VAR)VALUES(N'Admin',1,1,1,1,1,1,1,1,1,1)")
                    objDb.ExecuteSQL_CE(objDb.ReportSDF, "INSERT INTO tblGroups (GroupName)VALUES(N'Users')")
                    Me.Update_DB_Version("3", "0", "6")
                Case "3.0.6"
                    Me.Update_DB_Version("3", "0", "7")
                Case "3.0.7"
                    Me.Update_DB_Version("3", "0", "8")
                Case "3.0.8"
                    Me.Update_DB_Version("3", "0", "9")
                Case "3.0.9"
                    Me.Update_DB_Version("3", "0", "10")
                Case "3.0.10"
                    Me.Update_DB_Version("3", "0", "11")
                Case "3.0.11"
                    Me.Update_DB_Version("3", "0", "12")
                Case "3.0.12"
                    Me.Update_DB_Version("3", "0", "13")
                Case "3.0.13"
                    Me.Update_DB_Version("3", "0", "14")
                Case "3.0.14"
                    Me.Update_DB_Version("3", "0", "15")
                Case "3.0.15"
                    Me.Update_DB_Version("3", "0", "16")
                Case "3.0.16"
                    Me.Update_DB_Version("3", "0", "17")
                Case "3.0.17"
                    ' A database stored as 3.0.16 passes through 3.0.17, creates this table, and
                    ' ends at 3.0.18.
                    objDb.ExecuteSQL_CE(objDb.ReportSDF, "CREATE TABLE tblGroupDir(GroupID int,Path nvarchar(255),SortOrder int,Deactivate bit,ID bigint IDENTITY(1,1) PRIMARY KEY)")
                    Me.Update_DB_Version("3", "0", "18")
            End Select
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' update the database version field
    ''' </summary>
    Private Sub Update_DB_Version(ByRef intMaj As String, ByRef intMin As String, ByRef intRev As String)
        Dim _DbVersion As String
        Try
            _DbVersion = intMaj & "." & intMin & "." & intRev
            Dim objDb As New clsDatabase
            ' The UPDATE has no WHERE, so every row of tblVersion gets the new version.
            objDb.ExecuteSQL_CE(objDb.ReportSDF, "UPDATE tblVersion SET DBVersion='" & _DbVersion & "',VerMaj='" & intMaj & "',VerMin='" & intMin & "',VerRev='" & intRev & "'")
            ' This recursive call moves the chain on to the next Case. It ends when DB_Update
            ' finds no Case for the version just written.
            DB_Update(_DbVersion)
        Catch ex As Exception
            Dim objEx As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
End Class
