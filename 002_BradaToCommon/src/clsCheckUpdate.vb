''' <summary>
''' Checks for a newer program version by fetching Update.dat into the application folder from an
''' update root read from the settings INI, then looking up the section named by the installed
''' version. A non-empty UpdateSet value there means an update exists: the file is deleted,
''' BradaTo_Update.exe is started (hidden and with the AUTO argument when boolQuiet is set), and the
''' method returns True. Every other case returns False, and unless boolQuiet is set the user is
''' told either that no update is needed or that no connection could be made.
''' </summary>
Public Class clsCheckUpdate
    Public Function CheckProgramUpdate(Optional ByVal boolQuiet As Boolean = False) As Boolean
        Dim cINI As New clsINI
        Dim objLanguage As New clsLanguage
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Dim strInfoPath As String = cINI.ReadINI(pstrSettings, "Update", "UpdateRoot", "http://www.ralberiosoftware.net/") & "Update/BradaTo/3/Update.dat"
            Dim strInfoFile As String = pstrAppPath & "\Update.dat"
            ' The download runs only when pboolUseInet is True, overwriting any earlier
            ' Update.dat, with a 30000 ms timeout; when it is skipped, a copy already in the
            ' folder is still read below.
            If pboolUseInet = True Then My.Computer.Network.DownloadFile(strInfoPath, strInfoFile, "", "", False, 30000, True)
            If My.Computer.FileSystem.FileExists(strInfoFile) Then
                Dim strCurrent As String = cINI.ReadINI(pstrSettings, "Versions", "Current", "")
                Dim strUpdateSet As String = cINI.ReadINI(strInfoFile, strCurrent, "UpdateSet", "")
                If strUpdateSet <> "" Then
                    My.Computer.FileSystem.DeleteFile(strInfoFile)
                    If Not boolQuiet Then
                        Shell(pstrAppPath & "\BradaTo_Update.exe", AppWinStyle.NormalFocus)
                    Else
                        Shell(pstrAppPath & "\BradaTo_Update.exe AUTO", AppWinStyle.Hide)
                    End If
                    Return True
                Else
                    If Not boolQuiet Then
                        MessageBox.Show(objLanguage.MsgStringMod("modUpdates", "Latest1", "You already have the latest version:") & " " & strCurrent & vbCrLf & vbCrLf & objLanguage.MsgStringMod("modUpdates", "Latest2", "No updates are needed."), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Return False
                End If
            Else
                If Not boolQuiet Then
                    MessageBox.Show(objLanguage.MsgStringMod("modUpdates", "Connection", "Can not establish a connection to check for updates." & vbCrLf & vbCrLf & "Please make sure you are connected to the internet and try again."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            End If
        Catch ex As Exception
            If Not boolQuiet Then
                MessageBox.Show(objLanguage.MsgStringMod("modUpdates", "Connection", "Can not establish a connection to check for updates." & vbCrLf & vbCrLf & "Please make sure you are connected to the internet and try again."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try
    End Function
End Class
