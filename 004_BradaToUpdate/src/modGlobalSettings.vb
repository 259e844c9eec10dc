''' <summary>
''' Paths and switches of BradaTo_Update.exe, set by GetGlobalSettings the way the program and the
''' service set theirs, and handed to the shared library.
''' </summary>
Module modGlobalSettings
    Public pstrAppTitle As String
    Public pstrAppPath As String
    Public pstrDataPath As String
    Public pstrSettings As String
    ' Use the internet to download the updates?
    Public pboolUseInet As Boolean = True

    Public Sub GetGlobalSettings()
        Dim clsIni As New clsINI
        pstrAppTitle = "BradaTo"
        pstrAppPath = My.Application.Info.DirectoryPath
        ' Report.sdf beside the exe: portable, data in the program folder. Otherwise the all-users
        ' folder, or the per-user one when DataPath.ini says "user".
        If My.Computer.FileSystem.FileExists(pstrAppPath & "\Report.sdf") Then
            pstrDataPath = pstrAppPath
        Else
            pstrDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & pstrAppTitle
            If My.Computer.FileSystem.FileExists(pstrAppPath & "\DataPath.ini") AndAlso clsIni.ReadINI(pstrAppPath & "\DataPath.ini", "Paths", "DataPath", "").ToLower = "user" Then
                pstrDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & pstrAppTitle
            End If
        End If
        pstrSettings = pstrDataPath & "\Settings.ini"
        If clsIni.ReadINI(pstrSettings, "Options", "NoInet", "0") = "1" Then pboolUseInet = False

        Dim clsG As New clsGlobal
        With clsG
            .SetAppTitle(pstrAppTitle)
            .SetAppPath(pstrAppPath)
            .SetDataPath(pstrDataPath)
            .SetSettingsFile(pstrSettings)
            .UseInet(pboolUseInet)
        End With
    End Sub
End Module
