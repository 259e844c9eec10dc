Imports BradaTo_Common

Module modGlobalSettings
    ' App title. Used for data folder location.
    Public pstrAppTitle As String
    ' Holds the folder that the program is running from
    Public pstrAppPath As String
    ' Holds the folder that the data files are in
    Public pstrDataPath As String
    ' Holds the path to the program settings ini file
    Public pstrSettings As String
    ' Holds the path to the service log file
    Public pstrServiceLogFile As String
    ' The service log importance level
    Public pintServiceLogLevel As Short
    ' Is it Terminal Services?
    Public pboolTS As Boolean = False
    ' Use Internet db for Version Check?
    Public pboolUseInet As Boolean = True
    ' Holds the maximum amount of time a report is allowed to run
    Public pintReportTimeout As Integer
    ' Holds the maximum count or errors
    Public pintMaxErrors As Integer

    ''' <summary>
    ''' Fills the module-level globals and copies them into clsGlobal. Code that reads
    ''' pstrDataPath, pstrSettings or pstrServiceLogFile needs this run first, since they stay
    ''' Nothing until it does.
    ''' </summary>
    Public Sub GetGlobalSettings()
        Dim clsIni As New clsINI
        Dim objMisc As New clsMiscFunctions

        ' Set the application title
        pstrAppTitle = "BradaTo"

        ' Get the application path
        pstrAppPath = My.Application.Info.DirectoryPath

        ' See if the program is a portable version (app path has the report db) or not
        ' by checking if the report db and connection string are in the app dir
        If My.Computer.FileSystem.FileExists(pstrAppPath & "\Report.sdf") Then
            ' Report.sdf beside the executable is enough to choose portable mode, and
            ' DataPath.ini is then never read.
            pstrDataPath = pstrAppPath
        Else
            ' Not portable so check if a datapath.ini file exists to override the default data location
            pstrDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & pstrAppTitle
            If My.Computer.FileSystem.FileExists(pstrAppPath & "\DataPath.ini") Then
                ' Only "user", in any case, moves the data folder to the per-user profile. A
                ' missing file, an empty value or any other value keeps the all-users folder.
                Select Case clsIni.ReadINI(pstrAppPath & "\DataPath.ini", "Paths", "DataPath", "").ToLower
                    Case "user"
                        ' An ini entry is set to override the default location
                        pstrDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & pstrAppTitle
                End Select
            End If
        End If

        ' Set the settings file location
        pstrSettings = pstrDataPath & "\Settings.ini"

        ' Set the process priority
        Dim clsPP As New clsProcessPriority
        clsPP.SetServicePriority(clsIni.ReadINI(pstrSettings, "Service", "Priority", "Normal"))

        ' Set the log file path and file name
        pstrServiceLogFile = objMisc.Rep_Path_Var(clsIni.ReadINI(pstrSettings, "Service", "LogFile", pstrDataPath & "\ServiceLog.log"), pstrDataPath, "<DATA>")

        ' Set the log level
        pintServiceLogLevel = clsIni.ReadINI(pstrSettings, "Service", "LogLevel", "1")

        ' Set the max amount of time a report can run
        pintReportTimeout = clsIni.ReadINI(pstrSettings, "Scheduler", "MaxRunTime", "300000")

        ' Set the max amount of times that the scheduler should auto restart after it thinks that it has stopped
        pintMaxErrors = clsIni.ReadINI(pstrSettings, "Scheduler", "ErrorCountMax", "100")

        ' Check to see if its a terminal services server
        Dim clsTS As New clsTermServ
        pboolTS = clsTS.IsTermServ

        ' Check to see if the internet may be used
        If clsIni.ReadINI(pstrSettings, "Options", "NoInet", "0") = "1" Then
            pboolUseInet = False
        End If

        ' Set the global settings
        Dim clsT As New clsGlobal
        ' Must follow every assignment above so that clsGlobal receives the final values.
        With clsT
            .SetAppTitle(pstrAppTitle)
            .SetAppPath(pstrAppPath)
            .SetDataPath(pstrDataPath)
            .SetSettingsFile(pstrSettings)
            .SetServiceLogFile(pstrServiceLogFile)
            .SetServiceLogLevel(pintServiceLogLevel)
            .IsTermServ(pboolTS)
            .UseInet(pboolUseInet)
        End With

        ' Test or make ini file
        Dim clsSettings As New clsMakeIni
        ' Runs last because the settings file path is only known at this point.
        clsSettings.CheckINI()
    End Sub
End Module
