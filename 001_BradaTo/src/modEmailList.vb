' Checks whether a user has usable outgoing-mail settings stored in tblEmailSettings of the SDF
' database.
Imports System.Data
Imports System.Net.Mail
Imports BradaTo_Common
Module modEmailList
    Private sngStart As Single
    Private sngTimer As Single

    ''' <summary>
    ''' Returns True only when the user's first settings row has a non-empty ServerName, FromName,
    ''' FromEmail and ServerPort. If there is no row, it returns False. If an exception occurs,
    ''' clsException reports it and the function falls through to the Boolean default, False. An
    ''' empty strUser means the current user.
    ''' </summary>
    Public Function SMTP_Settings(Optional ByVal strUser As String = "") As Boolean
        Try
            Dim clsMisc As New clsMiscFunctions
            If strUser = "" Then strUser = clsMisc.CurrentUser
            Dim clsDB As clsDatabase
            Dim adapE As SqlServerCe.SqlCeDataAdapter
            Dim tbl As DataTable
            Dim r As DataRow
            Dim strServer As String = ""
            Dim strFN As String = ""
            Dim strFE As String = ""
            Dim strP As String = ""

            clsDB = New clsDatabase
            adapE = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblEmailSettings WHERE WinUser=N'" & strUser.Replace("'", "''") & "'", clsDB.ReportSDF)
            tbl = New DataTable
            adapE.Fill(tbl)
            If tbl.Rows.Count > 0 Then
                r = tbl.Rows(0)
                If r("ServerName").ToString <> "" Then strServer = r("ServerName").ToString
                If r("FromName").ToString <> "" Then strFN = r("FromName").ToString
                If r("FromEmail").ToString <> "" Then strFE = r("FromEmail").ToString
                If r("ServerPort").ToString <> "" Then strP = r("ServerPort").ToString
            End If
            If strServer = "" Or strFN = "" Or strFE = "" Or strP = "" Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Dim clsE As New clsException(ex, True, True, "BradaTo.modEmailList")
        End Try
    End Function

End Module
