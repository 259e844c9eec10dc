Public Class clsOsVersion
    ''' <summary>
    ''' Stores a value such as "V6.1-B7601" with SaveSetting under pstrAppTitle, section "General".
    ''' </summary>
    Public Sub Win_Version()
        'Sets windows version
        Try
            Dim v As String = ""
            v = "V" & Environment.OSVersion.Version.Major.ToString & "." & Environment.OSVersion.Version.Minor.ToString
            v = v & "-B" & Environment.OSVersion.Version.Build.ToString
            SaveSetting(pstrAppTitle, "General", "Windows Version", v)
        Catch ex As Exception
            Dim clsErr = New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The "Major.Minor" string is converted to Single using the invariant culture. After an exception the function
    ''' returns the default 0.
    ''' </summary>
    Public Function Win_Version_Num() As Single
        'Returns windows version as a single
        Try
            Return Single.Parse(Environment.OSVersion.Version.Major.ToString & "." & Environment.OSVersion.Version.Minor.ToString, System.Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Dim clsErr = New clsException(ex, True, True, Me.ToString)
        End Try
    End Function
End Class
