Public Class clsFTPUpload
    Public Function UploadFTPFile(ByVal strFTPString As String, ByVal strTempFile As String) As Boolean
        Try
            Dim strFile As String = ""
            Dim strUser As String = ""
            Dim strPass As String = ""
            Dim intTimeout As Integer = 60000 'Default is 60 seconds
            'setup parameter values
            Dim aryParams As String() = strFTPString.Split(";")
            For Each strParam As String In aryParams
                If strParam.ToLower.StartsWith("un=") Then                    '-------- USERNAME
                    strUser = strParam.Substring(3)
                ElseIf strParam.ToLower.StartsWith("pw=") Then              '-------- PASSWORD
                    strPass = strParam.Substring(3)
                ElseIf strParam.ToLower.StartsWith("tm=") Then              '--------- TIMEOUT (convert to milliseconds)
                    ' Seconds to milliseconds: "tm=30" gives 30000; a non-numeric value throws and
                    ' the method returns False.
                    intTimeout = CInt(strParam.Substring(3)) * 1000
                ElseIf strParam.ToLower.StartsWith("ftp://") Then           '--------- SERVER AND FILE (WITH PATH)
                    strFile = strParam
                End If
            Next

            If strFile <> "" Then
                My.Computer.Network.UploadFile(strTempFile, strFile, strUser, strPass, False, intTimeout)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function GetFileName(ByVal strFTPString As String) As String
        Try
            Dim strFilename As String = ""
            If strFTPString.ToLower.StartsWith("ftp://") Then
                strFilename = strFTPString.Split(";")(0)
                strFilename = My.Computer.FileSystem.GetName(strFilename)
            End If
            Return strFilename
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
