' Shared helpers for report runs. ResultText turns a numeric result code into a localized message.
' Add_Recent records each run in the tblRecentReports table of the local SQL Server Compact
' database. The image-file helpers find, or delete, the files in an "images" folder beside an
' export file that start with the export's name and an underscore. CopyExportFiles copies one
' exported file to further destinations through MakeFileCopy and CheckForFileExtension. Each
' public method logs exceptions through clsException and returns normally instead of rethrowing.
Imports System.Collections.ObjectModel
Imports System.IO


Public Class clsReport_Common
    ''' <summary>
    ''' Codes 0 to 11 are each looked up under section "clsReport" with key "Result" plus the code,
    ''' together with an English text. Any other code returns an empty string.
    ''' </summary>
    Public Function ResultText(ByVal intResult As Integer) As String
        Dim objLanguage As New clsLanguage
        Dim strResult = ""
        Select Case intResult
            Case 0 : strResult = objLanguage.MsgStringMod("clsReport", "Result0", "Success")
            Case 1 : strResult = objLanguage.MsgStringMod("clsReport", "Result1", "Can't find report file")
            Case 2 : strResult = objLanguage.MsgStringMod("clsReport", "Result2", "Dest file locked")
            Case 3 : strResult = objLanguage.MsgStringMod("clsReport", "Result3", "Parameter Error")
            Case 4 : strResult = objLanguage.MsgStringMod("clsReport", "Result4", "Email Error")
            Case 5 : strResult = objLanguage.MsgStringMod("clsReport", "Result5", "Unknown error")
            Case 6 : strResult = objLanguage.MsgStringMod("clsReport", "Result6", "Parameter Type Error")
            Case 7 : strResult = objLanguage.MsgStringMod("clsReport", "Result7", "DB connection failed")
            Case 8 : strResult = objLanguage.MsgStringMod("clsReport", "Result8", "Report formula error")
            Case 9 : strResult = objLanguage.MsgStringMod("clsReport", "Result9", "Print error")
            Case 10 : strResult = objLanguage.MsgStringMod("clsReport", "Result10", "Subreport error")
            Case 11 : strResult = objLanguage.MsgStringMod("clsReport", "Result11", "FTP upload error")
        End Select
        Return strResult
    End Function

    Public Sub Add_Recent(ByVal strReportFileName As String)
        Try
            Dim objDatabase As New clsDatabase
            ' An empty file name skips the database work entirely.
            If strReportFileName <> "" Then
                Dim sdaReports As New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblRecentReports WHERE FullPath=@FullPath", objDatabase.ReportSDF)
                sdaReports.SelectCommand.Parameters.AddWithValue("@FullPath", strReportFileName)
                Dim dtReports As New DataTable
                sdaReports.Fill(dtReports)
                ' The command builder has to be attached to the adapter before Update so that the
                ' INSERT or UPDATE command can be generated from the SELECT.
                Dim cmdBuilder As New SqlServerCe.SqlCeCommandBuilder(sdaReports)
                Dim objFunctions As New clsMiscFunctions
                Dim drRecent As DataRow
                If dtReports.Rows.Count = 0 Then
                    drRecent = dtReports.NewRow
                    drRecent("FullPath") = strReportFileName
                    drRecent("ReportName") = objFunctions.GetFileName(strReportFileName, True)
                    drRecent("LastUser") = objFunctions.CurrentUser
                    drRecent("LastRun") = Date.Now
                    drRecent("TimesRun") = 1
                    drRecent("Hide") = False
                    drRecent("Favorite") = False
                    dtReports.Rows.Add(drRecent)
                Else
                    ' Only the first row found is updated if several rows share the same FullPath.
                    drRecent = dtReports.Rows(0)
                    drRecent("LastRun") = Date.Now
                    ' A null TimesRun converts to an empty string, so the count restarts at 1
                    ' instead of failing in CInt. For example, 4 becomes 5, and null becomes 1.
                    If drRecent("TimesRun").ToString() <> "" Then
                        drRecent("TimesRun") = CInt(drRecent("TimesRun")) + 1
                    Else
                        drRecent("TimesRun") = 1
                    End If
                    drRecent("LastUser") = objFunctions.CurrentUser
                End If
                ' Writes either the new row or the changed existing row; nothing reaches the
                ' database before this call.
                sdaReports.Update(dtReports)
            End If
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the top-level files in the export's "images" subfolder whose names start with the
    ''' export's file name plus "_". If that name is "Sales", "Sales_1.png" matches but "Sales.png"
    ''' does not. A failed delete stops the loop, so later files stay.
    ''' </summary>
    Public Sub RemoveImageFiles(ByVal strExpFile As String)
        Try
            Dim objFunctions As New clsMiscFunctions
            Dim strFolder As String = objFunctions.GetPath(strExpFile, False) & "\images"
            Dim strFileStart As String = objFunctions.GetFileName(strExpFile, True) & "_"
            If My.Computer.FileSystem.DirectoryExists(strFolder) Then
                Dim objFiles As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(strFolder, FileIO.SearchOption.SearchTopLevelOnly, strFileStart & "*")
                For Each strFile As Object In objFiles
                    My.Computer.FileSystem.DeleteFile(strFile.ToString())
                Next
            End If
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same folder and name filter as RemoveImageFiles but only lists the paths, in a
    ''' 1-based VB Collection. If an error occurs, the paths gathered so far are still returned.
    ''' </summary>
    Public Function ListImageFiles(ByVal strExpFile As String) As Collection
        Dim colImageFiles As New Collection
        Try
            Dim objFunctions As New clsMiscFunctions
            Dim strFolder As String = objFunctions.GetPath(strExpFile, False) & "\images"
            Dim strFileStart As String = objFunctions.GetFileName(strExpFile, True) & "_"
            If My.Computer.FileSystem.DirectoryExists(strFolder) Then
                Dim objFiles As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(strFolder, FileIO.SearchOption.SearchTopLevelOnly, strFileStart & "*")
                For Each strFile As Object In objFiles
                    colImageFiles.Add(strFile.ToString)
                Next
            End If
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, Me.ToString)
        End Try
        Return colImageFiles
    End Function


    ''' <summary>
    ''' strExpFiles(0) names the file that was exported. Each entry, the first included, gets its
    ''' path variables replaced and the extension added, and then receives a copy of that file,
    ''' except the exported file itself, which a copy onto itself would empty. An
    ''' empty array fails at index 0 and is logged.
    ''' </summary>
    Public Sub CopyExportFiles(ByRef strExpFiles() As String, ByVal strExtension As String, ByVal strSchedOwner As String)
        Try
            Dim objFunctions As New clsMiscFunctions
            Dim objVariables As New clsVariables
            ' Path variables are replaced first, then the remaining variables for the schedule
            ' owner, and the extension is added last. Destinations go through the same steps, so
            ' the comparison below sees both paths in the same form.
            Dim strFromPath As String = CheckForFileExtension(objVariables.Replace_Variables(objFunctions.Rep_Path_Var(strExpFiles(0), "", "<PATH>"), strSchedOwner), strExtension)
            If strFromPath <> "" Then
                ' If the exported file is not found, no copies are attempted and nothing is
                ' logged.
                If My.Computer.FileSystem.FileExists(strFromPath) Then
                    For Each strExpFile As String In strExpFiles
                        Dim strToPath As String = CheckForFileExtension(objVariables.Replace_Variables(objFunctions.Rep_Path_Var(strExpFile, "", "<PATH>"), strSchedOwner), strExtension)
                        If strToPath <> strFromPath Then MakeFileCopy(strFromPath, strToPath)
                    Next
                End If
            End If
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Called once for each destination by CopyExportFiles. An error is logged and reported as 1,
    ''' so one failed copy does not stop the others.
    ''' </summary>
    Private Function MakeFileCopy(ByVal strOriginal As String, ByVal strFileCopy As String) As Short
        'returns 1 = error
        'returns 0 = copy made
        Try
            Dim objFunctions As New clsMiscFunctions
            objFunctions.CheckDir(strFileCopy, True, True)
            ' Overwrite is True, so an existing file at the destination is replaced.
            My.Computer.FileSystem.CopyFile(strOriginal, strFileCopy, True)
            Return 0
        Catch ex As Exception
            Dim objException As New clsException(ex, True, True, Me.ToString)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' The extension is passed without its dot. For example, "C:\out\report" with "pdf" becomes
    ''' "C:\out\report.pdf", while "C:\out\report.pdf" is returned unchanged.
    ''' </summary>
    Private Function CheckForFileExtension(ByVal strFileName As String, ByVal strExtension As String) As String
        If Not strFileName.EndsWith(strExtension) Then
            strFileName = strFileName & "." & strExtension
        End If
        Return strFileName
    End Function


End Class
