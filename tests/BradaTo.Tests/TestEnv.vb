Imports System.IO
Imports Xunit

' The programs keep their settings in shared globals, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays out a fresh data folder for a test: a copy of the blank Report(Blank).sdf that the build
''' makes, and the program folder as the application path, as an installed program has it.
''' </summary>
Public Module TestEnv
    Private ReadOnly TestDir As String = Path.GetDirectoryName(New Uri(GetType(TestEnv).Assembly.CodeBase).LocalPath)
    ''' <summary>The program folder: beside the tests when the build puts them there, else its parent.</summary>
    Public ReadOnly AppPath As String = If(File.Exists(Path.Combine(TestDir, "Report(Blank).sdf")), TestDir, Path.GetFullPath(Path.Combine(TestDir, "..")))
    ''' <summary>The repository the tests were built from.</summary>
    Public ReadOnly RepoRoot As String = Path.GetFullPath(GetType(TestEnv).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyMetadataAttribute), False).Cast(Of Reflection.AssemblyMetadataAttribute).First(Function(a) a.Key = "RepoRoot").Value)

    ''' <summary>Makes a new data folder and points every part's globals at it.</summary>
    Public Function NewDataFolder() As String
        Dim strData As String = Path.Combine(Path.GetTempPath(), "bradato_test_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strData)
        File.Copy(Path.Combine(AppPath, "Report(Blank).sdf"), Path.Combine(strData, "Report.sdf"))
        With New BradaTo_Common.clsGlobal
            .SetAppTitle("BradaTo")
            .SetAppPath(AppPath)
            .SetDataPath(strData)
            .SetSettingsFile(strData & "\Settings.ini")
            .ShowErrorMessages(False)
        End With
        BradaTo_Common.modGlobalSettings.pstrDatabaseFile = ""
        BradaTo.modGlobalSettings.pstrAppTitle = "BradaTo"
        BradaTo.modGlobalSettings.pstrAppPath = AppPath
        BradaTo.modGlobalSettings.pstrDataPath = strData
        BradaTo.modGlobalSettings.pstrSettings = strData & "\Settings.ini"
        BradaTo.modGlobalSettings.pintMaxErrors = 100
        BradaTo.modGlobalSettings.pintReportTimeout = 300000
        ' Tests run behind the licence check, in a trial begun today.
        Call New BradaTo_Common.clsRegInfo().SetRegStatus("Trial")
        Return strData
    End Function

    ''' <summary>Runs a statement on the test's Report.sdf.</summary>
    Public Sub Sql(ByVal strSQL As String)
        Dim db As New BradaTo_Common.clsDatabase
        Assert.True(db.ExecuteSQL_CE(db.ReportSDF, strSQL), strSQL)
    End Sub

    ''' <summary>Reads a query from the test's Report.sdf.</summary>
    Public Function Query(ByVal strSQL As String) As DataTable
        Dim db As New BradaTo_Common.clsDatabase
        Dim dt As New DataTable
        Call New System.Data.SqlServerCe.SqlCeDataAdapter(strSQL, db.ReportSDF).Fill(dt)
        Return dt
    End Function

    ''' <summary>A sample report definition of the report engine's stand-in.</summary>
    Public Function Sample(ByVal strName As String) As String
        Return Path.Combine(RepoRoot, "stubs", "samples", strName)
    End Function
End Module
