' Handles program updates for the service. CheckForUpdates asks clsCheckUpdate for a new version
' when automatic updates are on in Settings.ini, the last recorded check is more than 12 hours
' old, and the time falls within 30 minutes after the configured daily time. RenameUpdateFiles
' moves a downloaded updater into place and removes Update.dat from the program and data folders.
' Both rely on the paths set by GetGlobalSettings and swallow every error.
Imports BradaTo_Common

Module modUpdate

    Public Sub CheckForUpdates()
        ' Checks for new versions
        Try
            Dim clsI As New clsINI
            Dim clsC As New clsCheckUpdate
            Dim clsL As New clsLogFile

            If clsI.ReadINI(pstrSettings, "Update", "AutoUpdate", "1") = "1" Then
                ' Check if already checked
                Dim dtLastCheckTime As Date
                ' A missing LastUpdateCheck entry defaults to the current time, so no check runs
                ' until that entry holds an older time.
                dtLastCheckTime = CDate(clsI.ReadINI(pstrSettings, "Versions", "LastUpdateCheck", Now.ToString))

                If dtLastCheckTime < DateAdd(DateInterval.Hour, -12, System.DateTime.Now) Then
                    ' Check if in time frame
                    Dim dtAutoTime As Date = clsI.ReadINI(pstrSettings, "Update", "AutoUpdateTime", "12:00:00")
                    ' Seconds are dropped from the configured time. If today's start is more than
                    ' 30 minutes past, the window moves to tomorrow. With 12:00 configured, at
                    ' 12:10 the window is 12:00 to 12:30 and a check runs, while at 12:45 the
                    ' window becomes tomorrow's 12:00 and nothing happens.
                    Dim dtLowerBoundTime As Date = New Date(Now.Year, Now.Month, Now.Day, dtAutoTime.Hour, dtAutoTime.Minute, 0)
                    If dtLowerBoundTime < DateAdd(DateInterval.Minute, -30, System.DateTime.Now) Then
                        dtLowerBoundTime = DateAdd(DateInterval.Day, 1, dtLowerBoundTime)
                    End If

                    Dim dtUpperBoundTime As Date = DateAdd(DateInterval.Minute, 30, dtLowerBoundTime)
                    If System.DateTime.Now >= dtLowerBoundTime And Now <= dtUpperBoundTime Then
                        ' Is between the lower and upper bounds of the auto update start time

                        clsL.ServiceLog("Checking for updates", enumLogImportance.StartStopErrors, True)
                        clsL.ServiceLog("Updating BradaTo....", enumLogImportance.StartStopErrors, True)

                        ' Check for a new version
                        clsC.CheckProgramUpdate(True)
                    End If
                End If
            End If

            clsI = Nothing
            clsC = Nothing
            clsL = Nothing
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

    Public Sub RenameUpdateFiles()
        ' Renames new BradaTo_Update.exe if already downloaded
        ' and deletes Update.dat if it exists
        Try
            ' The downloaded .tmp file replaces any existing updater; if the delete or move fails,
            ' the remaining steps are skipped.
            If My.Computer.FileSystem.FileExists(pstrAppPath & "\BradaTo_Update.exe.tmp") Then
                If My.Computer.FileSystem.FileExists(pstrAppPath & "\BradaTo_Update.exe") Then My.Computer.FileSystem.DeleteFile(pstrAppPath & "\BradaTo_Update.exe")
                My.Computer.FileSystem.MoveFile(pstrAppPath & "\BradaTo_Update.exe.tmp", pstrAppPath & "\BradaTo_Update.exe")
            End If

            If My.Computer.FileSystem.FileExists(pstrAppPath & "\Update.dat") Then
                My.Computer.FileSystem.DeleteFile(pstrAppPath & "\Update.dat")
            End If

            If My.Computer.FileSystem.FileExists(pstrDataPath & "\Update.dat") Then
                My.Computer.FileSystem.DeleteFile(pstrDataPath & "\Update.dat")
            End If
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

End Module
