Module modAccountigrate
    ''' <summary>
    ''' Runs the bundled driver setup only if it sits beside this assembly. Because Shell waits, the
    ''' settings are written after the setup has exited. Nothing is written when the setup file is
    ''' missing.
    ''' </summary>
    Public Sub QODBC_Install()
        Try
            'Get the local path for the exe that will run in admin mode.
            Dim strRunLocation As String = IO.Path.GetDirectoryName(GetType(modInstaller).Assembly.Location) & "\qodbc.exe"

            'Check to see if the file exists.
            If My.Computer.FileSystem.FileExists(strRunLocation) Then

                'Shell the command quietly and wait for it to finish.
                Shell(strRunLocation & " /quiet", AppWinStyle.NormalFocus, True)

                'Add default settings for the program.
                QODBC_IniSettings()

                'Add defaults to the reg. 
                QODBC_RegSettings()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Sub QODBC_RegSettings()
        Try
            'Set the registry location of the data source.
            Dim strRegLocation As String = "HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBC.INI\QuickBooks Data"
            ' SetValue creates the data source key if it is missing and stores each value as a
            ' string. HKLM needs elevation, and any failure is swallowed.
            My.Computer.Registry.SetValue(strRegLocation, "OptimizerAllowDirtyReads", "D")
            My.Computer.Registry.SetValue(strRegLocation, "OptimizerCurrency", "O")
            My.Computer.Registry.SetValue(strRegLocation, "SyncFromOtherTables", "Yes")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Append mode, but the three lines are added only when they are not already present. A line
    ''' break is placed before them when the file does not end with one, and after the last line.
    ''' </summary>
    Public Sub QODBC_IniSettings()
        Try
            'Set the ini location.
            Dim strIniLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\QODBC Driver for QuickBooks\odbcinst.ini"
            'Write the file.
            Dim strExisting As String = ""
            If My.Computer.FileSystem.FileExists(strIniLocation) Then strExisting = My.Computer.FileSystem.ReadAllText(strIniLocation)
            If Not strExisting.Contains("VerboseOptimizerPanel=Yes") Then
                Dim strPrefix As String = If(strExisting.Length > 0 AndAlso Not strExisting.EndsWith(vbLf), vbCrLf, "")
                My.Computer.FileSystem.WriteAllText(strIniLocation, strPrefix & "VerboseOptimizerPanel=Yes" & vbCrLf & "ShowICON = No" & vbCrLf & "ShowICONWarnings=No" & vbCrLf, True)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Module
