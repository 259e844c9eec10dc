#Region "Imports"
Imports System.ServiceProcess
#End Region

''' <summary>
''' Checks for and applies updates described by an INI-format list file downloaded from the
''' configured update root. Get_Update_List fetches the list into the application folder and passes
''' it to Copy_Update_Files. That method finds the update set for the version recorded in the
''' settings, may show a message, downloads each listed file to a ".tmp" sibling and checks its
''' size. Only when every file arrives does RenameFiles swap the temporary files into place through
''' DeleteAndRename. The update root is set in Get_Update_List before any "&lt;UpdateRoot&gt;"
''' substitution, and auto mode suppresses the dialogs and accepts the update without asking.
''' </summary>
Module modUpdates

#Region "Private"
    ''' <summary>
    ''' Set by Get_Update_List from the settings; the "&lt;UpdateRoot&gt;" substitutions in
    ''' ReplaceUpdateRoot and the copy loop read it, so it must be loaded before Copy_Update_Files
    ''' runs.
    ''' </summary>
    Private pstrUpdateRoot As String
    ''' <summary>
    ''' Captured before the service is stopped, so the service is restarted at the end only if this
    ''' module stopped it.
    ''' </summary>
    Private pboolWasServiceRunning As Boolean
#End Region

#Region "Get Update List"
    ''' <summary>
    ''' When boolAutoMode is True, connection failures stay silent; the outer Try swallows
    ''' everything else, so the caller gets no error signal.
    ''' </summary>
    Public Sub Get_Update_List(ByRef boolAutoMode As Boolean)

        Try

            Dim cLogLang As New clsLanguage
            Dim cMisc As New clsMiscFunctions
            Dim cINI As New clsINI
            Dim strLocalUpdate As String
            Dim strDownloadFile As String

            ' Falls back to a built-in default when the settings lack the key; the list path is
            ' appended directly, so a stored root needs its trailing slash.
            pstrUpdateRoot = cINI.ReadINI(pstrSettings, "Update", "UpdateRoot", "http://www.update-host.example/")
            strDownloadFile = pstrUpdateRoot & "Update/BradaTo/3/Update.dat"
            ' The list is kept in the application folder; Copy_Update_Files deletes it once it has
            ' been handled, except when some entries were left unswapped.
            strLocalUpdate = pstrAppPath & "\Update.dat"

            Try

                If pboolUseInet = True Then
                    ' Empty credentials, no progress UI, a 30-second timeout, and overwrite of an
                    ' existing copy; with internet use off, no download happens and any Update.dat
                    ' already present is processed instead.
                    My.Computer.Network.DownloadFile(strDownloadFile, strLocalUpdate, "", "", False, 30000, True)
                End If

                ' The existence check, not the download result, decides whether to continue, so a
                ' list left by an earlier run is applied as well.
                If My.Computer.FileSystem.FileExists(strLocalUpdate) Then

                    ' Copy Update Files
                    Copy_Update_Files(strLocalUpdate, boolAutoMode)
                    ' The timestamp is written whenever the list was present, whatever
                    ' Copy_Update_Files did, since that method swallows its own errors.
                    cINI.WriteINI(pstrSettings, "Versions", "LastUpdateCheck", Now.ToString)

                Else
                    If boolAutoMode = False Then
                        MessageBox.Show(cLogLang.MsgStringMod("modUpdates", "Connection", "Can not establish a connection to check for updates." & vbCrLf & vbCrLf & "Please make sure you are connected to the internet and try again."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If

            Catch ex As Exception
                ' Any download exception, such as a timeout or an HTTP error, shows the same
                ' connection message as a missing file.
                If boolAutoMode = False Then
                    MessageBox.Show(cLogLang.MsgStringMod("modUpdates", "Connection", "Can not establish a connection to check for updates." & vbCrLf & vbCrLf & "Please make sure you are connected to the internet and try again."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Try

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Replace UpdateRoot"
    ''' <summary>
    ''' Replaces every "&lt;UpdateRoot&gt;" placeholder with the configured root, e.g.
    ''' "&lt;UpdateRoot&gt;files/a.dll" with root "R/" gives "R/files/a.dll".
    ''' </summary>
    Private Function ReplaceUpdateRoot(ByVal strURL As String) As String

        strURL = strURL.Replace("<UpdateRoot>", pstrUpdateRoot)
        Return strURL

    End Function
#End Region

#Region "Copy Update Files"
    ''' <summary>
    ''' The section named after the current version supplies UpdateSet and the message keys; the
    ''' UpdateSet section supplies NumOfFiles plus Source-n, Dest-n, Size-n and DelWrite-n for n
    ''' from 1 to NumOfFiles.
    ''' </summary>
    Private Sub Copy_Update_Files(ByRef strFile As String, ByVal boolAutoMode As Boolean)

        Try

            Dim cMisc As New clsMiscFunctions
            Dim cINI As New clsINI
            Dim cLogLang As New clsLanguage
            Dim intErr As Integer
            Dim intNumOfFiles As Integer
            Dim i As Integer
            Dim lngDestSize As Long
            Dim lngSize As Long
            Dim strDest As String
            Dim strSource As String
            Dim strUpdateSet As String
            Dim strTempDest As String
            Dim strCurrentVersion As String
            Dim strMsg As String
            Dim strMsgYesClick As String
            Dim oProcess As Process
            Dim boolCopyFiles As Boolean

            strUpdateSet = ""
            strTempDest = ""
            intErr = 0
            strMsg = ""
            strCurrentVersion = cINI.ReadINI(pstrSettings, "Versions", "Current", "")
            ' If the list has no section for the current version, UpdateSet stays empty, the file
            ' count becomes 0 and the run is treated as already up to date.
            strUpdateSet = cINI.ReadINI(strFile, strCurrentVersion, "UpdateSet", "")

            If strUpdateSet <> "" Then
                ' Implicit conversion of the INI string; an empty or non-numeric NumOfFiles
                ' throws, and the outer Catch ends the method without any message.
                intNumOfFiles = cINI.ReadINI(strFile, strUpdateSet, "NumOfFiles", "")
            Else
                intNumOfFiles = 0
            End If

            ' Check for Update Message
            If boolAutoMode = False Then

                ' Prefers a message for the user's language, the key being "Msg" plus the language
                ' name, and falls back to MsgEnglish below.
                If cINI.ReadINI(strFile, strCurrentVersion, "Msg" & cLogLang.Language, "") <> "" Then
                    strMsg = cINI.ReadINI(strFile, strCurrentVersion, "Msg" & cLogLang.Language, "")
                End If

                If strMsg = "" And cINI.ReadINI(strFile, strCurrentVersion, "MsgEnglish", "") <> "" Then
                    strMsg = cINI.ReadINI(strFile, strCurrentVersion, "MsgEnglish", "")
                End If

                If strMsg <> "" Then

                    strMsgYesClick = cINI.ReadINI(strFile, strCurrentVersion, "MsgYesClick", "")

                    If strMsgYesClick = "" Then
                        MessageBox.Show(cMisc.SingleLine_to_MultiLine(strMsg, ""), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        If MessageBox.Show(cMisc.SingleLine_to_MultiLine(strMsg, ""), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            If strMsgYesClick.StartsWith("www.") Or strMsgYesClick.StartsWith("http://") Then
                                System.Diagnostics.Process.Start(strMsgYesClick)
                            Else
                                Shell(strMsgYesClick)
                            End If
                        End If
                    End If

                    ' Update Message Only: the message stands in for the "latest version" one
                    If cINI.ReadINI(strFile, strCurrentVersion, "MsgOnly", "0") = "1" Then
                        intNumOfFiles = 0
                    End If
                    ' boolAutoMode is ByVal, so switching it here only silences the remaining
                    ' dialogs of this call once the message has been shown.
                    If intNumOfFiles = 0 Then boolAutoMode = True

                End If

            End If

            If intNumOfFiles = 0 Then
                If boolAutoMode = False Then
                    MessageBox.Show(cLogLang.MsgStringMod("modUpdates", "Latest1", "You already have the latest version:") & " " & strCurrentVersion _
                        & vbCrLf & vbCrLf & cLogLang.MsgStringMod("modUpdates", "Latest2", "No updates are needed."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' The list is removed when there is nothing to copy, so the next check starts from
                ' a fresh download.
                If My.Computer.FileSystem.FileExists(strFile) Then
                    My.Computer.FileSystem.DeleteFile(strFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                End If
            Else

                If boolAutoMode = False Then
                    ' Declining leaves boolCopyFiles False, which leads to the final Else where
                    ' the list is deleted and nothing is touched.
                    If MessageBox.Show(cLogLang.MsgStringMod("modUpdates", "UpdateAvail", "Updates are available." & vbCrLf & vbCrLf & "It may take several minutes to download the updates if you have a slow internet connection." & vbCrLf & vbCrLf & "Would you like to update now?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        boolCopyFiles = True
                    End If
                Else
                    boolCopyFiles = True
                End If

                If boolCopyFiles = True Then

                    pboolWasServiceRunning = IsServiceRunning()
                    If pboolWasServiceRunning = True Then StopService()

                    ' Send Command to Close EV if Running
                    cINI.WriteINI(pstrSettings, "Options", "CloseAll", "1")
                    ' The CloseAll flag is written to the settings first; if any process with the
                    ' application title exists, the code waits 10 seconds, then asks those still
                    ' running to close their main windows, without waiting for them to exit.
                    If System.Diagnostics.Process.GetProcessesByName(pstrAppTitle).Length > 0 Then
                        System.Threading.Thread.Sleep(10000)
                        For Each oProcess In System.Diagnostics.Process.GetProcessesByName(pstrAppTitle)
                            oProcess.CloseMainWindow()
                        Next

                    End If

                    If boolAutoMode = False Then
                        ' The progress range equals the file count, and the loop advances it by
                        ' one per file.
                        Prog_Start(intNumOfFiles, "", "")
                    End If

                    ' Copy Files
                    For i = 1 To intNumOfFiles

                        ' "%SYSTEM%" in Dest-n becomes the system directory and a leading
                        ' backslash makes the path relative to the application folder, e.g.
                        ' "\lang\de.ini" becomes the application path followed by "\lang\de.ini".
                        strSource = cINI.ReadINI(strFile, strUpdateSet, "Source-" & i, "").Replace("<UpdateRoot>", pstrUpdateRoot)
                        strDest = cINI.ReadINI(strFile, strUpdateSet, "Dest-" & i, "")
                        strDest = strDest.Replace("%SYSTEM%", cMisc.SystemDirectory)
                        If strDest.StartsWith("\") Then strDest = pstrAppPath & strDest

                        ' Each file lands beside its target with ".tmp" appended, so live files
                        ' are untouched until every download has succeeded.
                        If strDest <> "" Then strTempDest = strDest & ".tmp"
                        If cINI.ReadINI(strFile, strUpdateSet, "Size-" & i, "") <> "" Then
                            ' Size-n is optional; a missing value leaves the expected size at 0,
                            ' which disables the size check below.
                            lngDestSize = cINI.ReadINI(strFile, strUpdateSet, "Size-" & i, "")
                        Else
                            lngDestSize = 0
                        End If

                        If boolAutoMode = False Then
                            Prog_Cap(cLogLang.MsgStringMod("modUpdates", "StatbarCopying", "Copying:") & " " & cMisc.GetFileName(strTempDest, True))
                        End If

                        Try

                            If pboolUseInet = True Then
                                My.Computer.Network.DownloadFile(strSource, strTempDest, "", "", False, 60000, True)
                            End If

                            If My.Computer.FileSystem.FileExists(strTempDest) = False Then
                                intErr = intErr + 1
                            Else
                                lngSize = My.Computer.FileSystem.GetFileInfo(strTempDest).Length
                                ' A mismatch counts only when an expected size is given, e.g.
                                ' Size-2=1024 with a 1000-byte download raises intErr to 1 and
                                ' blocks all renaming.
                                If lngSize <> lngDestSize And lngDestSize > 0 Then intErr = intErr + 1
                            End If

                        Catch ex As Exception
                            ' A failed download is counted and the loop moves on, so the remaining
                            ' files are still attempted and the progress bar reaches its end.
                            intErr = intErr + 1
                        End Try

                        If boolAutoMode = False Then
                            Prog_Inc(1, "")
                        End If

                    Next i

                    If boolAutoMode = False Then
                        Prog_Stop()
                    End If

                    ' Rename Temp Files.
                    Dim intNotRenamed As Integer
                    ' All-or-nothing: on any error the ".tmp" files remain, and the next run
                    ' overwrites them because DownloadFile is called with overwrite enabled.
                    If intErr = 0 Then

                        ' 9999 means RenameFiles hit an exception, 0 means every entry was
                        ' swapped, and a positive value counts entries left as ".tmp".
                        intNotRenamed = RenameFiles(strFile, strUpdateSet, intNumOfFiles)

                        If intNotRenamed = 9999 Then
                            If boolAutoMode = False Then
                                MessageBox.Show("Error", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        ElseIf intNotRenamed = 0 Then

                            ' Complete Message
                            If boolAutoMode = False Then
                                MessageBox.Show(cLogLang.MsgStringMod("modUpdates", "UpdateComp", "The update is complete."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                            ' The list is deleted only on this full-success path.
                            If My.Computer.FileSystem.FileExists(strFile) Then
                                My.Computer.FileSystem.DeleteFile(strFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                            End If

                            ' Restart System
                            If boolAutoMode = False Then
                                If MessageBox.Show(cLogLang.MsgStringMod("modUpdates", "UpdateComp2", "The update is complete." & vbCrLf & vbCrLf & "Would you like to start " & pstrAppTitle & " now?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    ' Starts the main executable from the application folder.
                                    Shell(pstrAppPath & "\BradaTo.exe", AppWinStyle.NormalFocus)
                                End If
                            End If

                        ElseIf intNotRenamed > 0 Then

                            ' On a partial result the list file is kept and the completion box is
                            ' skipped, but the start offer is still shown.
                            If boolAutoMode = False Then
                                If MessageBox.Show(cLogLang.MsgStringMod("modUpdates", "UpdateComp2", "The update is complete." & vbCrLf & vbCrLf & "Would you like to start " & pstrAppTitle & " now?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    Shell(pstrAppPath & "\BradaTo.exe", AppWinStyle.NormalFocus)
                                End If
                            End If

                        End If

                    Else
                        If boolAutoMode = False Then
                            MessageBox.Show(cLogLang.MsgStringMod("modUpdates", "UpdateProb", "There was a problem with the update." & vbCrLf & vbCrLf & "Please try again later."), "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If

                    ' The service is started again after a failed update too.
                    If pboolWasServiceRunning = True Then StartService()

                Else

                    If My.Computer.FileSystem.FileExists(strFile) Then
                        My.Computer.FileSystem.DeleteFile(strFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                    End If

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Rename Files"
    ''' <summary>
    ''' Only entries whose DelWrite-n is exactly "No" are swapped through DeleteAndRename; every
    ''' other entry is counted and that count returned. intResult starts at 9999 so that an
    ''' exception reports 9999.
    ''' </summary>
    Private Function RenameFiles(ByRef strFile As String, ByRef strUpdateKey As String, ByRef intFileNum As Integer) As Integer

        Dim intResult As Integer = 9999
        Try

            Dim cMisc As New clsMiscFunctions
            Dim cINI As New clsINI
            Dim intNotRenamed As Integer
            Dim strFileName As String

            ' Rename Files
            For i = 1 To intFileNum

                If cINI.ReadINI(strFile, strUpdateKey, "DelWrite-" & i, "") = "No" Then

                    strFileName = cINI.ReadINI(strFile, strUpdateKey, "Dest-" & i, "")
                    strFileName = strFileName.Replace("%SYSTEM%", cMisc.SystemDirectory)
                    ' Must resolve Dest-n exactly as the copy loop does, or the ".tmp" name here
                    ' will not match the downloaded file.
                    If strFileName.StartsWith("\") Then strFileName = pstrAppPath & strFileName
                    DeleteAndRename(strFileName)

                Else
                    intNotRenamed += 1
                    strFileName = cINI.ReadINI(strFile, strUpdateKey, "Dest-" & i, "")
                End If

            Next i

            intResult = intNotRenamed

        Catch ex As Exception

        End Try

        Return intResult

    End Function
#End Region

#Region "Delete and Rename Files"
    ''' <summary>
    ''' Replaces strFileName with its ".tmp" twin. The live file is sent to the Recycle Bin only
    ''' when the twin exists, so a missing download never removes it, and the twin is then moved
    ''' into place. On an exception the call waits and retries with intErr + 1; calls with intErr 0
    ''' to 4 attempt the swap, giving five attempts and about 25 seconds of waiting before a call
    ''' with intErr 5 returns False.
    ''' </summary>
    Private Function DeleteAndRename(ByVal strFileName As String, Optional ByRef intErr As Integer = 0) As Boolean

        Try

            Dim cMisc As New clsMiscFunctions

            ' Only Try Five Times
            If intErr < 5 Then

                ' UICancelOption is given in every DeleteFile here: Mono's three-argument overload deletes a folder.
                If strFileName <> "" And My.Computer.FileSystem.FileExists(strFileName) = True And My.Computer.FileSystem.FileExists(strFileName & ".tmp") = True Then
                    My.Computer.FileSystem.DeleteFile(strFileName, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.ThrowException)
                End If

                ' Rename Update File
                If strFileName <> "" And My.Computer.FileSystem.FileExists(strFileName & ".tmp") = True Then
                    My.Computer.FileSystem.MoveFile(strFileName & ".tmp", strFileName)
                End If

                Return True

            Else
                Return False
            End If

        Catch ex As Exception
            ' The pause gives a process that is still closing time to release the file before the
            ' next attempt.
            System.Threading.Thread.Sleep(5000)
            DeleteAndRename(strFileName, intErr + 1)
        End Try

    End Function
#End Region

End Module
