''' <summary>
''' Holds process-wide settings in public fields and fills them in GetGlobalSettings; until it runs,
''' the fields keep only their declared defaults. It chooses a data folder, reads scheduler limits
''' and the internet option from Settings.ini in that folder, and stores the IsTermServ result. It
''' then passes the values into BradaTo_Common.clsGlobal and finally calls clsMakeIni.CheckINI.
''' </summary>
Module modGlobalSettings
	Public pstrAppTitle As String
	Public pstrAppPath As String
	Public pstrDataPath As String
	Public pboolTS As Boolean = False
	Public pstrSettings As String
	Public pstrServiceLogFile As String
	Public pintServiceLogLevel As Short
	Public pboolShowAllUsers As Boolean = True
	Public pintReportTimeout As Integer
	Public pintMaxErrors As Integer
    Public pboolUseInet As Boolean = True
    ' Set by frmPassword when the typed password matches tblPassword.
    Public pboolLoginPassword As Boolean = False

    Public Sub GetGlobalSettings()
        Dim objINI As New BradaTo_Common.clsINI

        pstrAppTitle = "BradaTo"
        pstrAppPath = My.Application.Info.DirectoryPath
        ' A Report.sdf beside the executable makes the application folder the data folder.
        ' Otherwise the common application-data folder is used, unless DataPath.ini sets DataPath
        ' to "user" (in any case), which selects the per-user folder.
        If My.Computer.FileSystem.FileExists(pstrAppPath & "\Report.sdf") Then
            pstrDataPath = pstrAppPath
        Else
            pstrDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & pstrAppTitle
            If My.Computer.FileSystem.FileExists(pstrAppPath & "\DataPath.ini") Then
                If objINI.ReadINI(pstrAppPath & "\DataPath.ini", "Paths", "DataPath", "").ToLower = "user" Then
                    pstrDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & pstrAppTitle
                End If
            End If
        End If
        pstrSettings = pstrDataPath & "\Settings.ini"
        ' CInt raises an exception on a non-numeric value, which propagates out of this method.
        pintReportTimeout = CInt(objINI.ReadINI(pstrSettings, "Scheduler", "MaxRunTime", "300000"))
        pintMaxErrors = CInt(objINI.ReadINI(pstrSettings, "Scheduler", "ErrorCountMax", "100"))
        Dim objTS As New BradaTo_Common.clsTermServ
        pboolTS = objTS.IsTermServ

        ' Only exactly "1" turns internet use off; any other value leaves the default True.
        If objINI.ReadINI(pstrSettings, "Options", "NoInet", "0") = "1" Then
            pboolUseInet = False
        End If

        With New BradaTo_Common.clsGlobal
            .SetAppTitle(pstrAppTitle)
            .SetAppPath(pstrAppPath)
            .SetDataPath(pstrDataPath)
            .SetSettingsFile(pstrSettings)
            ' An empty log file and level 0 are passed here, not pstrServiceLogFile or
            ' pintServiceLogLevel, which this method never sets.
            .SetServiceLogFile("")
            .SetServiceLogLevel(0)
            .ShowErrorMessages(True)
            .IsTermServ(pboolTS)
            .UseInet(pboolUseInet)
        End With

        With New BradaTo_Common.clsMakeIni
            .CheckINI()
        End With
        
    End Sub

End Module
