' Writes an INI-style serial file beside this library during installation, but only when neither
' that file nor a companion library exists there. RandNum supplies three of the serial parts, and
' the date supplies the others.
Imports System.Text
Module modRegister
    Public Sub MakeRegFile()
        Try
            ' The folder of this library (My.Application.Info is the installer host's, e.g. installutil's).
            Dim strPath As String = IO.Path.GetDirectoryName(GetType(modInstaller).Assembly.Location)
            Dim strSvcFile As String = strPath & "\BradaTo_SVC3.dll"

            ' Runs only when both files are missing, so an existing file is never overwritten.
            If My.Computer.FileSystem.FileExists(strSvcFile) = False And My.Computer.FileSystem.FileExists(strPath & "\BradaTo_AR.dll") = False Then

                Dim sb As New StringBuilder

                sb.AppendLine(";GBI")
                sb.AppendLine("[Serial]")
                ' Next excludes the upper bound, so each random part is 1000 to 4999.
                sb.AppendLine("1=" & RandNum(1000, 5000).ToString)
                ' Month then two-digit year, always four digits.
                sb.AppendLine("2=" & Now.ToString("MM") & Now.ToString("yy"))
                sb.AppendLine("3=" & RandNum(1000, 5000).ToString)
                sb.AppendLine("4=" & RandNum(1000, 5000).ToString)
                sb.AppendLine("[Win]")
                ' Both values are tick counts at midnight: RCK for the previous day, Code for
                ' today.
                sb.AppendLine("RCK=" & Now.Date.AddDays(-1).Ticks.ToString)
                sb.AppendLine("Code=" & Now.Date.Ticks.ToString)
                My.Computer.FileSystem.WriteAllText(strSvcFile, sb.ToString, False)

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function RandNum(ByRef intMin As Short, ByRef intMax As Short) As Integer
        ' Returns 0 when the range is empty or reversed.
        If Not intMin < intMax Then
            Return 0
        End If
        Try
            Dim rdmNumber As New Random

            Dim rndNum As Integer = rdmNumber.Next(intMin, intMax)

            ' Spaces out successive calls so each new time-seeded Random is less likely to repeat
            ' the previous value.
            Threading.Thread.Sleep(15)
            Return rndNum
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Module
