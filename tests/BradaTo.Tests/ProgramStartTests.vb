Imports System.IO
Imports System.Windows.Forms
Imports BradaTo
Imports Xunit

''' <summary>
''' BradaTo.exe's starts: a command-line run ends the process when its work is done; STU starts the
''' main window hidden in the tray when schedules exist, and restoring it fills both tabs; Cancel at
''' the first start ends it.
''' </summary>
Public Class ProgramStartTests

    <Fact>
    Public Sub CommandLineRunEndsTheProgramWhenItsExportIsWritten()
        Dim strApp As String = Path.Combine(Path.GetTempPath(), "bradato_start_" & Guid.NewGuid.ToString("N"))
        CopyProgramFolder(strApp)
        Dim strOut As String = Path.Combine(strApp, "out.csv")
        Dim psi As New ProcessStartInfo("mono", "BradaTo.exe ""CMD R=" & TestEnv.Sample("Sample_Parameters.rpt") & ",M=E,E=1,SM=0,F=" & strOut & ",P[Customer]=Globex,P[MinAmount]=5,P[Period]=[2024-01-01][2024-02-01]""") With {.UseShellExecute = False, .WorkingDirectory = strApp}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Assert.True(p.WaitForExit(120000), "BradaTo.exe did not end after its run")
        End Using
        Assert.Contains("Globex", File.ReadAllText(strOut))
        Directory.Delete(strApp, True)
    End Sub

    <Fact>
    Public Sub TrayStartHidesTheMainWindowWhenSchedulesExistAndRestoreShowsBothTabs()
        TestEnv.NewDataFolder()
        SaveSetting("BradaTo", "Options", "frmMain_StartWithWin", "1")
        SaveSetting("BradaTo", "Options", "frmMain_CheckRecords", "1")
        Dim cmd As New clsCommandLine
        cmd.CommandString = "STU"
        cmd.RunCommands()
        Assert.Null(Application.OpenForms("frmMain"))

        TestEnv.Sql("INSERT INTO tblSchedule (SchedName,SchedTypeID,SchedUnitID,SchedIncrement,ExportFormatID,ReportFile,StartDate,StartTime,NextRun,UserName,Enabled) VALUES (N'Nightly',2,2,1,1,N'" & TestEnv.Sample("Sample_Parameters.rpt") & "',GETDATE(),GETDATE(),GETDATE(),N'" & New BradaTo_Common.clsMiscFunctions().CurrentUser & "',1)")
        cmd = New clsCommandLine
        cmd.CommandString = "STU"
        cmd.RunCommands()
        Dim frm As frmMain = CType(Application.OpenForms("frmMain"), frmMain)
        Try
            Assert.Equal("Hidden", frm.pstrStartMode)
            ' The window manager activates a newly shown window.
            GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {EventArgs.Empty})
            Assert.False(frm.Visible)
            Assert.True(frm.notScheduler.Visible)

            GetType(frmMain).GetMethod("RestoreFromTray", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
            Assert.True(frm.Visible)
            Assert.Contains("Nightly", frm.lstSchedReports.Items.Cast(Of Object).Select(Function(o) o.ToString))
            Assert.Equal(13, frm.cboExportFormat.Items.Count)
        Finally
            frm.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' STU on a new registry with a schedule stored, under a window manager and the tray host as
    ''' the README starts it: Cancel on the registration choice ends the process. The fault came and
    ''' went, so the program is started three times.
    ''' </summary>
    <Fact>
    Public Sub FirstStartAsksForTheRegistrationChoiceAndCancellingEndsTheProgram()
        TestEnv.NewDataFolder()
        AddSchedule("Nightly", TestEnv.Sample("Sample_Parameters.rpt"), Path.Combine(modGlobalSettings.pstrDataPath, "n.csv"), Now.AddDays(1))
        Dim strApp As String = Path.Combine(Path.GetTempPath(), "bradato_start_" & Guid.NewGuid.ToString("N"))
        CopyProgramFolder(strApp)
        My.Computer.FileSystem.CopyDirectory(Path.Combine(AppPath, "Language"), Path.Combine(strApp, "Language"))
        File.Copy(Path.Combine(modGlobalSettings.pstrDataPath, "Report.sdf"), Path.Combine(strApp, "Report.sdf"), True)
        Dim hosts As New List(Of Process)
        Try
            hosts.Add(Process.Start("matchbox-window-manager"))
            hosts.Add(Process.Start("trayer", "--edge bottom --align left --widthtype pixel --width 200 --height 24"))
            For i As Integer = 1 To 3
                Dim psi As New ProcessStartInfo("mono", "BradaTo.exe STU") With {.UseShellExecute = False, .WorkingDirectory = strApp}
                psi.EnvironmentVariables("MONO_IOMAP") = "all"
                psi.EnvironmentVariables("HOME") = Path.Combine(strApp, "home" & i)
                hosts.Add(Process.Start(psi))
                PressButton("&Cancel")
                Assert.True(hosts.Last.WaitForExit(20000), "BradaTo.exe kept running after Cancel, start " & i)
            Next
        Finally
            For Each p As Process In hosts
                If Not p.HasExited Then p.Kill()
            Next
        End Try
        Directory.Delete(strApp, True)
    End Sub
End Class
