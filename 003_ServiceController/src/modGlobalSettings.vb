''' <summary>
''' Process-wide paths, filled by GetGlobalSettings at the start of the form's Load, before any
''' other shared-library object is created.
''' </summary>
Module modGlobalSettings
    ''' <summary>
    ''' Globals
    ''' </summary>
    Public pstrAppTitle As String
    Public pstrAppPath As String
    Public pstrDataPath As String
    Public pstrSettings As String

    ''' <summary>
    ''' Function Common Paths
    ''' </summary>
    Public Sub GetGlobalSettings()
        pstrAppTitle = "BradaTo"
        pstrAppPath = My.Application.Info.DirectoryPath
        ' A Report.sdf beside the exe keeps all data in the program folder. Otherwise data goes
        ' under CommonApplicationData, e.g. C:\ProgramData\BradaTo.
        If My.Computer.FileSystem.FileExists(pstrAppPath & "\Report.sdf") Then
            pstrDataPath = pstrAppPath
        Else
            pstrDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & pstrAppTitle
        End If
        pstrSettings = pstrDataPath & "\Settings.ini"
        ''************************************************************
        '' Declare a class object clsGlobal
        ''************************************************************
        Dim clsGB As New BradaTo_Common.clsGlobal
        ' Hands the same paths to the shared library.
        With clsGB
            .SetAppTitle(pstrAppTitle)
            .SetAppPath(pstrAppPath)
            .SetDataPath(pstrDataPath)
            .SetSettingsFile(pstrSettings)
        End With
    End Sub

End Module
