' Writes a default settings file at the path held in pstrSettings, but only when no file is there
' yet, so an existing file and any edits to it are never touched. The whole file is built in
' memory as ini text: sections in brackets, comment lines starting with a semicolon, and key=value
' pairs. It then goes to disk in one write. Besides fixed defaults, the file gets the app title, a
' randomly chosen auto-update time, the running assembly's version and the current time of
' creation.
Imports System.IO
Imports System.Text

Public Class clsMakeIni
    Public Sub CheckINI()
        Try
            ' Leaving the Try block here ends the sub without building or writing anything.
            If My.Computer.FileSystem.FileExists(pstrSettings) = True Then
                Exit Try
            End If
            'Data file doesn't exist, create it!
            Dim clsMisc As New clsMiscFunctions
            Dim intHour = 0
            Dim intMin = 0
            Dim builder As New System.Text.StringBuilder

            'Write ini file data
            builder.AppendLine("[Options]")
            ' pstrAppTitle is read from shared state outside this class, so it must be set before
            ' CheckINI runs.
            builder.AppendLine(";General " & pstrAppTitle & " options")
            builder.AppendLine("")
            builder.AppendLine(";Set to 1 to force all instances of BradaTo to close")
            builder.AppendLine(";Restarting " & pstrAppTitle & " will set it back to 0")
            builder.AppendLine("CloseAll=0")
            builder.AppendLine("")
            builder.AppendLine(";Report log options")
            builder.AppendLine(";3: All, 2: Errors, 1: Successes, 0: Nothing")
            ' This LogLevel key belongs to [Options]; the [Service] section has its own LogLevel,
            ' so readers must look it up by section and not by key alone.
            builder.AppendLine("LogLevel=3")
            builder.AppendLine(";Admin email account")
            builder.AppendLine("AdminEmail=")
            builder.AppendLine("")
            builder.AppendLine(";Print connection debug info to file (Set to 1 to turn on)")
            builder.AppendLine("DebugCon=0")
            builder.AppendLine("")
            builder.AppendLine(";Submit error messages to Contoso Labs (Set to 0 to turn off)")
            builder.AppendLine("SubmitErrors=1")
            builder.AppendLine("")
            builder.AppendLine("[Security]")
            builder.AppendLine(";File encryption key")
            ' The encryption key is written blank, and nothing here fills it in.
            builder.AppendLine("EncKey=")
            builder.AppendLine("")
            builder.AppendLine("[Language]")
            builder.AppendLine(";Set the language for each user (Default: 0)")
            builder.AppendLine(";Examples: 0=English,1=French,2=German,3=Portuguese,4=Spanish,5=Chinese")
            builder.AppendLine(";Check the BradaTo Language directory for all options")
            builder.AppendLine("SYSTEM=0")
            builder.AppendLine("")
            builder.AppendLine("[Update]")
            builder.AppendLine(";Update options")
            builder.AppendLine("UpdateRoot=http://www.contoso.example/")
            builder.AppendLine("AutoUpdate=1")
            ' RandNum passes its bounds to Random.Next, which leaves out the upper bound, so the
            ' hour is 0 to 5 and the minute 0 to 58. Each RandNum call also sleeps 15 ms.
            intHour = clsMisc.RandNum(0, 6)
            intMin = clsMisc.RandNum(0, 59)
            ' TimeSerial gives a Date, and joining it to the string uses the current culture's
            ' time format, so hour 3 and minute 7 come out as that culture's form of 03:07:00.
            builder.AppendLine("AutoUpdateTime=" & TimeSerial(intHour, intMin, 0))
            builder.AppendLine("")
            builder.AppendLine("[Service]")
            builder.AppendLine(";Windows priority that the scheduler service will run at")
            builder.AppendLine(";Options: Realtime, High, AboveNormal, Normal, BelowNormal, Low")
            builder.AppendLine("Priority=Normal")
            builder.AppendLine("")
            builder.AppendLine(";Delay time before starting service in seconds. (default 300)")
            builder.AppendLine("StartDelay=300")
            builder.AppendLine("")
            builder.AppendLine(";Service log settings")
            builder.AppendLine(";Path to log file")
            ' The <DATA> token is written as it stands, not expanded to a real path.
            builder.AppendLine("LogFile=<DATA>\ServiceLog.log")
            builder.AppendLine(";3: High, 2: Medium, 1: Low, 0: Nothing")
            builder.AppendLine("LogLevel=1")
            builder.AppendLine("")
            builder.AppendLine("Maximum log file size in bytes")
            builder.AppendLine("MaxLogSize=500000")
            builder.AppendLine("")
            builder.AppendLine("[Scheduler]")
            builder.AppendLine(";" & pstrAppTitle & " scheduler options")
            builder.AppendLine("")
            builder.AppendLine(";Set to 1 to use the service 0 to turn it off")
            builder.AppendLine("Service=0")
            builder.AppendLine("")
            builder.AppendLine(";Set to 0 to disable the scheduler service.")
            builder.AppendLine("ServiceEnabled=1")
            builder.AppendLine("")
            builder.AppendLine(";Maximum schedule run time (mS)")
            builder.AppendLine("MaxRunTime=300000")
            builder.AppendLine("")
            builder.AppendLine(";How many re-trys before giving up on a schedule")
            builder.AppendLine(";Set to 0 for no limit")
            builder.AppendLine("ErrorCountMax=100")
            builder.AppendLine("")
            builder.AppendLine(";How many errors in the scheduler before sending an email")
            builder.AppendLine(";Set to 0 to turn it off")
            builder.AppendLine("ErrorCountMessage=10")
            builder.AppendLine("")
            builder.AppendLine("[Timers]")
            builder.AppendLine(";Sets the intervals in seconds for various timers used in the program")
            builder.AppendLine(";Minimum value 0.1")
            builder.AppendLine(";Maximum value 60")
            builder.AppendLine("")
            builder.AppendLine(";Interval that the " & pstrAppTitle & " service will check to see if a schedule needs to be run (default 60)")
            builder.AppendLine(";This does NOT set how frequently each schedule will be run")
            builder.AppendLine("ScheduleCheckInterval=60")
            builder.AppendLine("")
            builder.AppendLine("[Versions]")
            builder.AppendLine(";Information about the current version and update dates")
            builder.AppendLine("Current=" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
            ' Now is written in the current culture's date and time format, so anything that
            ' parses it back must use a matching culture.
            builder.AppendLine("LastUpdateCheck=" & Now)
            builder.AppendLine("")
            builder.AppendLine(";Copied old data files from previous BradaTo installation")
            builder.AppendLine("CopiedOldData=0")
            builder.AppendLine("")
            builder.AppendLine("[Presets]")
            builder.AppendLine(";Preset options used when a new user logs in for the first time")
            builder.AppendLine("")
            builder.AppendLine(";Email server settings")
            builder.AppendLine("EmailName=")
            builder.AppendLine("EmailAddress=")
            builder.AppendLine("EmailServer=")
            builder.AppendLine("EmailPort=25")
            builder.AppendLine("EmailTimeout=30")
            builder.AppendLine("")
            builder.AppendLine(";Quick Launch settings")
            builder.AppendLine("DiscardSavedData=1")
            builder.AppendLine("SaveParameters=1")
            builder.AppendLine("")
            builder.AppendLine(";Tree / List View settings 0=List View, 1=Tree View")
            builder.AppendLine("TreeView=1")
            builder.AppendLine("TreeViewShowFolderNamesOnly=0")
            builder.AppendLine(";Report directories (Separate multiple directories with a comma)")
            builder.AppendLine("ReportFolder=")

            ' CheckDir strips the file name and creates the missing folder first, so the write
            ' below does not fail for lack of a directory.
            clsMisc.CheckDir(pstrSettings)
            ' False means an existing file would be overwritten rather than appended to; the check
            ' above means none exists at this point.
            My.Computer.FileSystem.WriteAllText(pstrSettings, builder.ToString(), False)
        Catch ex As Exception
            ' The exception is handed to clsException and the sub then returns normally, so the
            ' caller gets no sign that the file was not written.
            Dim clsErr As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
End Class
