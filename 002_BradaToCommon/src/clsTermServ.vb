''' <summary>
''' Returns True only when EVTS.dll exists in the application path and its INI entry ID under
''' section TSID equals a fixed string. A missing file, any other value or any exception gives
''' False.
''' </summary>
Public Class clsTermServ
    Public Function IsTermServ() As Boolean

        Try
            Dim strIniFile As String = pstrAppPath & "\EVTS.dll"
            Dim lclsIni As clsINI

            'If EVTS.dll
            If My.Computer.FileSystem.FileExists(strIniFile) Then

                lclsIni = New clsINI

                If lclsIni.ReadINI(strIniFile, "TSID", "ID", "") = "IUHASNDFN7234HKSJDF8" Then
                    Return True
                Else
                    Return False
                End If

            Else
                Return False
            End If

        Catch ex As Exception
            Return False

        End Try

    End Function
End Class
