''' <summary>
''' Fetches the text at a URL through a temporary file and reports how the attempt went. Callers set
''' the write-only URL, UserName and Password properties first; the constructor picks a temporary
''' file name, which TempFile can replace. HTTP_Post, HTTP_Response and a first read of PageSource
''' each run DownloadFile. When pboolUseInet is True, it calls My.Computer.Network.DownloadFile with
''' the credentials and a 30 second timeout, then reads any file at the temporary path into
''' strPageSource and deletes it. intResult records 1 when no URL is set, 2 when pboolUseInet is
''' False or the download throws, and 3 when reading or deleting the file fails. HTTP_Post returns
''' True only when intResult is 0, and HTTP_Response also requires the text to contain the given
''' string.
''' </summary>
Public Class clsWebDownload
#Region "Variable Declaration"
    Private strURL As String = ""
    Private strTempFile As String
    Private strUserName As String = ""
    Private strPassword As String = ""
    Private strPageSource As String
    Private intTimeOut As Integer = 30000
    Private intResult As Integer = 0 '0=Success, 1=URL not specified, 2=No Internet, 3=Download error
#End Region

#Region "Write Only Properties"
    Public WriteOnly Property URL() As String
        Set(ByVal value As String)
            strURL = value
        End Set
    End Property

    Public WriteOnly Property TempFile() As String
        Set(ByVal value As String)
            strTempFile = value
        End Set
    End Property

    Public WriteOnly Property UserName() As String
        Set(ByVal value As String)
            strUserName = value
        End Set
    End Property

    Public WriteOnly Property Password() As String
        Set(ByVal value As String)
            strPassword = value
        End Set
    End Property
#End Region

#Region "Read Only Properties"
    Public ReadOnly Property PageSource() As String
        Get
            If strPageSource = "" Then
                DownloadFile()
            End If
            Return strPageSource
        End Get
    End Property

#End Region

#Region "Functions"
    Public Sub New()
        strTempFile = My.Computer.FileSystem.GetTempFileName
    End Sub

    Public Function HTTP_Post() As Boolean
        DownloadFile()
        If intResult = 0 Then
            Return True
        End If
        Return False
    End Function

    Public Function HTTP_Response(ByVal strRespTrue As String) As Boolean
        DownloadFile()
        If intResult = 0 Then
            If strPageSource.Contains(strRespTrue) Then
                Return True
            End If
            Return False
        End If
        Return False
    End Function

    Private Sub DownloadFile()
        Try
            If strURL <> "" Then
                If pboolUseInet = True Then
                    My.Computer.Network.DownloadFile(strURL, strTempFile, strUserName, strPassword, False, intTimeOut, True)
                Else
                    intResult = 2
                End If
            Else
                intResult = 1
            End If
        Catch ex As Exception
            intResult = 2
        End Try
        Try
            If My.Computer.FileSystem.FileExists(strTempFile) Then
                strPageSource = My.Computer.FileSystem.ReadAllText(strTempFile)
                My.Computer.FileSystem.DeleteFile(strTempFile)
            Else
                strPageSource = ""
            End If
        Catch ex As Exception
            intResult = 3
            strPageSource = ""
        End Try
    End Sub

#End Region

End Class
