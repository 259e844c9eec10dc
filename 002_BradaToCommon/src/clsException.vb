''' <summary>
''' Records an exception with the file, line and method it came from, then optionally shows it in a
''' message box and submits it over HTTP as an error report. Given an exception, the constructor
''' does everything at once; otherwise callers set the properties and call Submit. ExceptionDetails
''' fills the location fields from the top stack frame only where they are still empty or zero, and
''' Show_Ex and Submit_Ex read those same fields. Global flags and the settings file decide whether
''' anything is shown or sent.
''' </summary>
Public Class clsException
    Private exException As Exception
    Private exButton As MessageBoxButtons = MessageBoxButtons.OK
    Private exIcon As MessageBoxIcon = MessageBoxIcon.Error
    Private boolShowEx As Boolean = False
    Private boolSubmitEx As Boolean = False
    Private strExFile As String
    Private intExLineNum As Integer
    Private strExMethod As String
    Private strErrInfo As String

    Public Sub New(Optional ByRef [Exception] As Exception = Nothing, Optional ByVal ShowMsg As Boolean = False, Optional ByVal SubmitEx As Boolean = False, Optional ByVal ExtraInfo As String = "")
        Try
            ' Without an exception nothing is recorded, shown or sent.
            If Not [Exception] Is Nothing Then
                exException = [Exception]
                ExceptionDetails()
                strErrInfo = ExtraInfo
                ' ExtraInfo with these prefixes is taken as a type name: its text before any comma
                ' replaces the stack-trace file name, and clearing it makes the dialog use the
                ' location caption.
                If strErrInfo.StartsWith("BradaTo") Or strErrInfo.StartsWith("FileDecrypter") Then
                    strExFile = strErrInfo
                    If strExFile.Contains(",") Then
                        strExFile = strExFile.Substring(0, strExFile.IndexOf(","))
                    End If
                    strErrInfo = ""
                End If
                If ShowMsg Then Me.Show_Ex()
                If SubmitEx Then Me.Submit_Ex()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Submit()
        Try
            ' Relies on the ShowException and SubmitException flags, both False by default, so
            ' nothing happens unless they were set.
            If Not exException Is Nothing Then
                If boolShowEx = True Then Me.Show_Ex()
                If boolSubmitEx = True Then Me.Submit_Ex()
            End If
        Catch ex As Exception
        End Try
    End Sub
#Region "Members"
    ''' <summary>
    ''' Set LineNumber, ModuleName and MethodName before this, because ExceptionDetails fills only
    ''' fields that are still empty or zero.
    ''' </summary>
    Public WriteOnly Property Exception() As Exception
        Set(ByVal Value As Exception)
            exException = Value
            ExceptionDetails()
        End Set
    End Property
    Public WriteOnly Property Button() As MessageBoxButtons
        Set(ByVal Value As MessageBoxButtons)
            exButton = Value
        End Set
    End Property
    Public WriteOnly Property Icon() As MessageBoxIcon
        Set(ByVal Value As MessageBoxIcon)
            exIcon = Value
        End Set
    End Property
    Public WriteOnly Property ShowException() As Boolean
        Set(ByVal Value As Boolean)
            boolShowEx = Value
        End Set
    End Property
    Public WriteOnly Property SubmitException() As Boolean
        Set(ByVal Value As Boolean)
            boolSubmitEx = Value
        End Set
    End Property
    Public WriteOnly Property LineNumber() As Integer
        Set(ByVal Value As Integer)
            intExLineNum = Value
        End Set
    End Property
    Public WriteOnly Property ModuleName() As String
        Set(ByVal Value As String)
            strExFile = Value
        End Set
    End Property
    Public WriteOnly Property MethodName() As String
        Set(ByVal Value As String)
            strExMethod = Value
        End Set
    End Property
#End Region

    Private Sub ExceptionDetails()
        Try
            Dim lFunc As New clsMiscFunctions
            Dim sTrace As New StackTrace(exException, True)

            Try
                ' A Nothing string compares equal to "" in Visual Basic, so an unset field counts
                ' as empty.
                If strExFile = "" Then
                    ' Frame 0 is where the exception was thrown; without debug symbols the file
                    ' name is Nothing, ToString throws and the nested Catch leaves the field unset
                    ' without skipping the other lookups.
                    strExFile = lFunc.GetFileName(sTrace.GetFrame(0).GetFileName.ToString, False)
                    If strExFile.EndsWith(".vb") Then
                        strExFile = strExFile.Substring(0, strExFile.Length - 3)
                    End If
                End If
            Catch iex As Exception
            End Try
            Try
                If intExLineNum = 0 Then
                    intExLineNum = sTrace.GetFrame(0).GetFileLineNumber()
                End If
            Catch iex As Exception
            End Try
            Try
                If strExMethod = "" Then
                    strExMethod = sTrace.GetFrame(0).GetMethod.Name
                End If
            Catch iex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Show_Ex()
        If pboolShowErrorMessages = False Then Exit Sub
        If strErrInfo = "" Then
            Dim strMessage As String = exException.Message
            ' Caption example: "42: clsEncrypt: Encrypt_File"; a missing line number shows as 0.
            MessageBox.Show(strMessage, intExLineNum.ToString & ": " & strExFile & ": " & strExMethod, exButton, exIcon)
        Else
            MessageBox.Show(exException.Message, strErrInfo, exButton, exIcon)
        End If
    End Sub

    Private Sub Submit_Ex()
        Try
            If pboolUseInet = True Then
                Dim inifile As New clsINI
                ' Sending needs both the UseInet flag and the SubmitErrors option, which counts as
                ' on when absent from the settings file.
                If inifile.ReadINI(pstrSettings, "Options", "SubmitErrors", "1") = "1" Then
                    Dim Func As New clsMiscFunctions
                    Dim lReg As New clsRegInfo
                    Dim sb As New System.Text.StringBuilder

                    sb.Append("ProductName=" & EncodeValue(pstrAppTitle))
                    ' Version is Major.Minor.Revision; the build number is left out.
                    sb.Append("&Version=" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision)
                    sb.Append("&Form=" & EncodeValue(strExFile))
                    sb.Append("&Module=" & EncodeValue(strExMethod))
                    sb.Append("&ErrorDescription=" & EncodeValue(exException.Message))
                    sb.Append("&Variables=" & EncodeValue("Ln:" & intExLineNum.ToString))
                    sb.Append("&User=" & EncodeValue(Func.CurrentUser))
                    sb.Append("&SerialNum=" & EncodeValue(lReg.SerialNum))
                    sb.Append("&WindowsInfo=" & EncodeValue(GetSetting(pstrAppTitle, "General", "Windows Version", "")))

                    Dim dnFT As New clsWebDownload
                    Dim thdDN As New Threading.Thread(AddressOf dnFT.HTTP_Post)

                    ' The query string must be on the downloader before the thread starts, since
                    ' HTTP_Post runs on that thread and the caller does not wait for it.
                    dnFT.URL = "http://errors.example/ProgErrors/Error_Submit.php?" & sb.ToString

                    thdDN.Start()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function EncodeValue(ByVal Value As String) As String
        ' Prefixing "" turns Nothing into an empty string so EscapeDataString gets a non-null
        ' argument.
        Return Uri.EscapeDataString("" & Value)
    End Function
End Class
