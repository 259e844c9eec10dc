Imports System.IO

''' <summary>
''' Stateless helpers. Most of them catch exceptions and return "", 0 or False instead of throwing.
''' </summary>
Public Class clsMiscFunctions
    ''' <summary>
    ''' Returns the folder part with a trailing backslash unless boolRemoveSlash is True. For
    ''' example, "C:\a\b.rpt" gives "C:\a\".
    ''' </summary>
    Public Function GetPath(ByVal strFilePath As String, Optional ByVal boolRemoveSlash As Boolean = False) As String
        Try
            strFilePath = Path.GetDirectoryName(strFilePath)
            If boolRemoveSlash = False And strFilePath.EndsWith("\") = False Then
                strFilePath = strFilePath & "\"
            End If
        Catch ex As Exception
            Dim clsErr = New clsException(ex, True, True, Me.ToString)
        End Try
        Return strFilePath
    End Function
    ''' <summary>
    ''' Expands a leading &lt;PATH&gt; first, so stored relative names resolve against the
    ''' application folder.
    ''' </summary>
    Public Function GetFileName(ByVal strPath As String, Optional ByVal boolRemoveExt As Boolean = False) As String
        Try
            strPath = Rep_Path_Var(strPath)
            If boolRemoveExt = True Then
                'Remove extension
                Return Path.GetFileNameWithoutExtension(strPath)
            Else
                'Include file extension
                Return Path.GetFileName(strPath)
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The extension keeps its period, for example ".rpt", or becomes "rpt" with boolRemovePer. A
    ''' name with no extension gives "".
    ''' </summary>
    Public Function GetExtension(ByVal strPath As String, Optional ByVal boolRemovePer As Boolean = False) As String
        Try
            strPath = Path.GetExtension(strPath)
            If boolRemovePer = True Then
                'Remove period
                strPath = strPath.Substring(1)
            End If
        Catch ex As Exception
            Dim clsErr = New clsException(ex, True, True, Me.ToString)
        End Try
        Return strPath
    End Function
    ''' <summary>
    ''' Left-pads with zeros, so (7, 3) gives "007". Numbers already as long as intDigits or longer
    ''' come back unchanged.
    ''' </summary>
    Public Function IntToString(ByVal intInteger As Integer, ByVal intDigits As Integer) As String
        Dim strResult As String
        Try
            If intInteger.ToString.Length < intDigits Then
                strResult = intInteger.ToString
                Do While strResult.Length < intDigits
                    strResult = "0" & strResult
                Loop
                Return strResult
            Else
                'Number of digits is greater then the integer value!
                Return intInteger.ToString
            End If
        Catch ex As Exception
            Return intInteger.ToString
        End Try
    End Function
    ''' <summary>
    ''' The parameters are ByRef, so empty arguments are written back to the caller's variables with
    ''' their defaults. Month and day are not zero-padded, so the result has no fixed width. An
    ''' unknown strFormat returns "".
    ''' </summary>
    Public Function DateToString(Optional ByRef strDate As String = "", Optional ByRef strSepChar As String = "", Optional ByRef strFormat As String = "") As String
        Try
            Dim currentDate As Date
            If strDate = "" Then
                strDate = Today.ToString
                currentDate = Now
            Else : currentDate = strDate
            End If
            Dim month As String = currentDate.Month.ToString
            Dim day As String = currentDate.Day.ToString
            Dim year As String = currentDate.Year.ToString
            If strSepChar = "" Then strSepChar = "-"
            If strFormat = "" Then strFormat = "MDY" '[M]onth [D]ay [Y]ear
            Select Case strFormat
                Case "MDY" : Return month & strSepChar & day & strSepChar & year
                Case "DMY" : Return day & strSepChar & month & strSepChar & year
                Case "YMD" : Return year & strSepChar & month & strSepChar & day
                Case "YDM" : Return year & strSepChar & day & strSepChar & month
                Case Else : Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the folder exists or was just created. With the default boolRemFileName
    ''' the last path segment is treated as a file name, so a bare folder path must be passed with
    ''' False.
    ''' </summary>
    Public Function CheckDir(ByVal strFilePath As String, Optional ByRef boolMakeDir As Boolean = True, Optional ByRef boolRemFileName As Boolean = True) As Boolean
        Try
            If boolRemFileName = True Then
                'Check files path
                strFilePath = GetPath(strFilePath, False)
            End If

            'Check if the supplied directory exists
            If My.Computer.FileSystem.DirectoryExists(strFilePath) = False Then
                If boolMakeDir = True Then
                    'Directory does not exists create it
                    My.Computer.FileSystem.CreateDirectory(strFilePath)
                    Return True
                Else
                    'Don't create directory, return error.
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The download goes to a new name first, and any existing file is replaced only once that
    ''' download has succeeded.
    ''' </summary>
    Public Function WebDownloadToFile(ByVal strURL As String, ByVal strFilePath As String) As Integer
        'Download ftp file to hard drive, return value
        'Returns 0 for success
        'Returns 1 for error

        'Make sure directory is present
        If CheckDir(strFilePath) = True Then
            Try
                If pboolUseInet = True Then
                    Dim strTempPath As String = GetPath(strFilePath) & IO.Path.GetRandomFileName()
                    My.Computer.Network.DownloadFile(strURL, strTempPath)
                    If My.Computer.FileSystem.FileExists(strFilePath) = True Then
                        'File exists
                        My.Computer.FileSystem.DeleteFile(strFilePath)
                    End If
                    My.Computer.FileSystem.MoveFile(strTempPath, strFilePath)
                    'Download success!
                    Return 0
                End If
                'No internet access, not connected or low memory
                Return 1
            Catch ex As Exception
                Return 1
            End Try
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Returns a value from intMin to intMax - 1. Equal or reversed bounds return 0. Every call
    ''' seeds a new Random from the clock and then sleeps 15 ms.
    ''' </summary>
    Public Function RandNum(ByRef intMin As Int16, ByRef intMax As Int16) As Integer
        If intMin < intMax Then
            Dim num As Integer
            Dim r As System.Random
            Try
                ' This is only one way to generate a random number:
                r = New Random()
                num = r.Next(CInt(intMin), CInt(intMax))
                ' Add a fifteen millisecond delay so that every call 
                '  to this routine will return a different random number.
                System.Threading.Thread.Sleep(15)
                Return num
            Catch ex As Exception
                Return 0
            End Try
        Else : Return 0
        End If
    End Function
    ''' <summary>
    ''' Replaces the application folder with &lt;PATH&gt; so that stored paths stay relative.
    ''' Rep_Path_Var reverses this. The match is case-sensitive, and Replace swaps every occurrence,
    ''' not just the prefix.
    ''' </summary>
    Public Function Sub_Path_Var(ByVal strFullPath As String, Optional ByRef strAppPath As String = "", Optional ByRef strSubVar As String = "<PATH>") As String
        If strAppPath = "" Then strAppPath = My.Application.Info.DirectoryPath
        Try
            If strFullPath.StartsWith(strAppPath) Then
                strFullPath = strFullPath.Replace(strAppPath, strSubVar)
            End If
        Catch ex As Exception
            Dim clsErr = New clsException(ex, True, True, Me.ToString)
        End Try

        Return strFullPath
    End Function
    ''' <summary>
    ''' Inverse of Sub_Path_Var. Only a path that starts with strSubVar is expanded.
    ''' </summary>
    Public Function Rep_Path_Var(ByVal strPath As String, Optional ByVal strAppPath As String = "", Optional ByVal strSubVar As String = "<PATH>") As String
        If strAppPath = "" Then strAppPath = My.Application.Info.DirectoryPath
        Try
            If Not strPath = "" Then
                If strPath.StartsWith(strSubVar) Then
                    strPath = strPath.Replace(strSubVar, strAppPath)
                End If
            End If
        Catch ex As Exception
            Dim clsErr = New clsException(ex, True, True, Me.ToString)
        End Try

        Return strPath
    End Function
    ''' <summary>
    ''' In "NUM" mode, if "a.pdf" exists it tries "a(1).pdf", "a(2).pdf" and so on, and returns the
    ''' first free name. In date mode it prefixes the date without checking whether that name
    ''' exists.
    ''' </summary>
    Public Function Check_FileName(ByVal strFileName As String, ByRef strMode As String) As String
        'This function takes in a file path and name, if the file exists will check for an existing number or date and will increment it
        'In strFileName, enter the file name to check
        'In strMode enter the increment mode: "NUM" for number increment or the date format [M]onth [D]ay [Y]ear 
        Dim i As Integer = 1
        Try
            If My.Computer.FileSystem.FileExists(strFileName) = False Then
                Return strFileName
            Else
                Dim strPath As String = GetPath(strFileName)
                Dim strName As String = GetFileName(strFileName, True)
                Dim strExt As String = GetExtension(strFileName)
                If strMode = "NUM" Then
                    'Increment by number
                    Do While My.Computer.FileSystem.FileExists(strPath & strName & "(" & i & ")" & strExt) = True
                        i = i + 1
                    Loop
                    Return strPath & strName & "(" & i & ")" & strExt
                Else
                    'Increment by date
                    Return strPath & DateToString(, , strMode) & " " & strName & strExt
                End If
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Strips at most one quote from each end. The two ends need not match, so "'abc"" becomes
    ''' "abc".
    ''' </summary>
    Public Function RemQuotes(ByVal strString As String) As String
        If strString.StartsWith("""") Or strString.StartsWith("'") Then strString = strString.Substring(1)
        If strString.EndsWith("""") Or strString.EndsWith("'") Then strString = strString.Substring(0, strString.Length - 1)
        Return strString
    End Function
    ''' <summary>
    ''' Only CRLF and tab are encoded. A lone LF stays in the text.
    ''' </summary>
    Public Function MultiLine_to_SingleLine(ByVal strMultiLine As String, Optional ByRef strBreakText As String = "") As String
        'This will convert a multi-line string to a single line
        If strMultiLine <> "" Then
            strMultiLine = strMultiLine.Replace(vbCrLf, "<br>")
            strMultiLine = strMultiLine.Replace(vbTab, "<t>")
        End If
        Return strMultiLine
    End Function
    ''' <summary>
    ''' Also decodes /n, /t, /s and &lt;s&gt;. Literal "/n" in text therefore becomes a line break,
    ''' so the round trip is not exact.
    ''' </summary>
    Public Function SingleLine_to_MultiLine(ByVal strSingleLine As String, Optional ByVal strBreakText As String = "") As String
        'This will convert a single-line string to a multi-line
        If strSingleLine <> "" Then
            strSingleLine = strSingleLine.Replace("<br>", vbCrLf)
            strSingleLine = strSingleLine.Replace("/n", vbCrLf)
            strSingleLine = strSingleLine.Replace("<t>", vbTab)
            strSingleLine = strSingleLine.Replace("/t", vbTab)
            strSingleLine = strSingleLine.Replace("<s>", " ")
            strSingleLine = strSingleLine.Replace("/s", " ")
        End If
        Return strSingleLine
    End Function
    ''' <summary>
    ''' Year 0 means the current year, so month 2 gives 28 or 29. A month outside 1 to 12 throws.
    ''' </summary>
    Public Function LastDayOfMonth(ByVal intMonth As Integer, Optional intYear As Integer = 0) As Integer
        If intYear = 0 Then intYear = Date.Now.Year
        Return Date.DaysInMonth(intYear, intMonth)
    End Function
    ''' <summary>
    ''' Returns the text between the first start tag and the first end tag. If the end tag comes
    ''' first, the negative length throws and "" is returned.
    ''' </summary>
    Public Function TagVal(ByVal strFull As String, ByVal strStartTag As String, ByVal strEndTag As String, Optional ByRef strBlankValue As String = "") As String
        Try
            'Check if xml tag starting value is present
            If strFull.Contains(strStartTag) And strFull.Contains(strEndTag) Then
                'Found tag!
                Dim intStartLocation As Integer = strFull.IndexOf(strStartTag) + strStartTag.Length
                Dim intEndLocation As Integer = strFull.IndexOf(strEndTag) - intStartLocation
                Return strFull.Substring(intStartLocation, intEndLocation)
            End If
            'No tag present
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function SystemDirectory() As String
        Return Environment.SystemDirectory
    End Function
    Public Function ReadFileText(ByVal strFileName As String) As String
        'Read the text from a file and return as a string
        If My.Computer.FileSystem.FileExists(strFileName) = True Then
            Try
                'Read text from file
                Return My.Computer.FileSystem.ReadAllText(strFileName)
            Catch ex As Exception
                Return ""
            End Try
        Else
            'File does not exists! Return empty string to avoid errors!
            Return ""
        End If
    End Function
    Public Function CurrentUser() As String
        ' The user name is always upper-cased.
        Return Environment.UserName.ToUpper
    End Function

End Class
