''' <summary>
''' Holds process-wide settings read across the classes. These include the data folder named after
''' pstrAppTitle under common application data, and pboolTS, which decides whether clsUserRights
''' reads the database or BradaTo.ini. pboolUseInet lets clsWebDownload download.
''' </summary>
Module modGlobalSettings

#Region "Exposed Variables"
    Public pstrAppTitle As String = "BradaTo"
    Public pstrAppPath As String = My.Application.Info.DirectoryPath
    Public pstrDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & pstrAppTitle
    Public pstrSettings As String = pstrDataPath & "\Settings.ini"
    Public pstrDatabaseFile As String = ""
    Public pstrDatabasePassword As String = ""
    Public pboolShowErrorMessages As Boolean = False
    Public pboolTS As Boolean = False
    Public pboolUseInet As Boolean = True

    Public pstrServiceLogFile As String
    Public pintServiceLogLevel As Integer
#End Region

End Module
