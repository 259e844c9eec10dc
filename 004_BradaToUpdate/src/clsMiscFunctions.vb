''' <summary>
''' Holds general helpers for paths, file names, dates, strings and downloads, each of which reports
''' failure by returning a fallback value such as "", 0 or its input instead of throwing. The path
''' helpers feed one another: GetPath returns a folder ending in a backslash, so Check_FileName and
''' WebDownloadToFile can join it directly to a file name. Sub_Path_Var and Rep_Path_Var swap the
''' application folder for a "&lt;PATH&gt;" token and back, and GetFileName expands that token
''' before it splits the name. WebDownloadToFile calls CheckDir first so the target folder exists
''' before anything is written.
''' </summary>
Public Class clsMiscFunctions

  Public Function GetPath(strFilePath As String, Optional boolRemoveSlash As Boolean = False) As String
    Try
      strFilePath = IO.Path.GetDirectoryName(strFilePath)
      ' The backslash is added only when missing, so "C:\a\b.txt" gives "C:\a\". If an exception
      ' occurs, the function returns whatever strFilePath holds at that point.
      If Not boolRemoveSlash And Not strFilePath.EndsWith("\") Then
        strFilePath += "\"
      End If
    Catch e As Exception
    End Try
    Return strFilePath
  End Function

  Public Function GetFileName(strPath As String, Optional boolRemoveExt As Boolean = False) As String
    Try
      ' Paths stored with the "<PATH>" token resolve to the application folder before the name is
      ' taken.
      strPath = Rep_Path_Var(strPath)
      If boolRemoveExt Then
        Return IO.Path.GetFileNameWithoutExtension(strPath)
      Else
        Return IO.Path.GetFileName(strPath)
      End If
    Catch e As Exception
      Return ""
    End Try
  End Function

  Public Function GetExtension(strPath As String, Optional boolRemovePer As Boolean = False) As String
    Try
      strPath = IO.Path.GetExtension(strPath)
      ' For a path with no extension, strPath is "" and Substring(1) throws, so the caught
      ' exception makes the function return "".
      If boolRemovePer Then strPath = strPath.Substring(1)
    Catch e As Exception
    End Try
    Return strPath
  End Function

  Public Function IntToString(intInteger As Integer, intDigits As Integer) As String
    Try
      ' Pads with leading zeros up to intDigits, e.g. (7, 3) gives "007". Numbers already that
      ' long or longer are returned unchanged.
      If intInteger.ToString.Length < intDigits Then
        Dim strMinType As String = intInteger.ToString
        While Not strMinType.Length = intDigits : strMinType = "0" + strMinType : End While
        Return strMinType
      Else : Return intInteger.ToString : End If
    Catch e As Exception : Return intInteger.ToString : End Try
  End Function

  ''' <summary>
  ''' Because the optional arguments are ByRef, the defaults filled in below ("-", "MDY" and today's
  ''' date) are written back to any variables the caller passed.
  ''' </summary>
  Public Function DateToString(Optional ByRef strDate As String = "", Optional ByRef strSepChar As String = "", Optional ByRef strFormat As String = "") As String
    Try
      Dim dateDate As Date
      If strDate = "" Then
        strDate = Today.ToString
        dateDate = Now
      Else : dateDate = CDate(strDate) : End If
      ' Parts are not zero-padded, so month 3 and day 5 in "MDY" give "3-5-" followed by the year.
      Dim strY As String = dateDate.Year.ToString
      Dim strM As String = dateDate.Month.ToString
      Dim strD As String = dateDate.Day.ToString
      If strSepChar = "" Then strSepChar = "-"
      If strFormat = "" Then strFormat = "MDY"
      Select Case strFormat
        Case "MDY" : Return strM & strSepChar & strD & strSepChar & strY
        Case "DMY" : Return strD & strSepChar & strM & strSepChar & strY
        Case "YMD" : Return strY & strSepChar & strM & strSepChar & strD
        Case "YDM" : Return strY & strSepChar & strD & strSepChar & strM
        ' An unknown format code yields "", and a strDate that CDate cannot parse also ends in "".
        Case Else : Return ""
      End Select
    Catch e As Exception
      Return ""
    End Try
  End Function

  Public Function CheckDir(strFilePath As String, ByRef boolMakeDir As Boolean, ByRef boolRemFileName As Boolean) As Boolean
    Try
      If boolRemFileName Then '//Get Path of File
        strFilePath = GetPath(strFilePath)
      End If
      ' If boolRemFileName is True, the check runs on the folder part only. That folder is created
      ' only when boolMakeDir is True.
      If Not My.Computer.FileSystem.DirectoryExists(strFilePath) Then '//File path doesn't exist
        If boolMakeDir Then '//Create directory
          My.Computer.FileSystem.CreateDirectory(strFilePath) : Return True
        Else : Return False
        End If
      Else : Return True '//File path exists
      End If
    Catch e As Exception : Return False
    End Try
  End Function

  Public Function WebDownloadToFile(strURL As String, strFilePath As String) As Integer
    '//0 = Success
    '//1 = WebDownloading not approved by user, or failed
    '//2 = Path check failed
    If CheckDir(strFilePath, True, True) Then
      Try
        ' DownloadFile does not overwrite an existing file, so the download goes to a new name
        ' first, and the existing file is removed only once that download has succeeded.
        If pboolUseInet Then
          ' The temporary name sits in the same folder as the target, so the later MoveFile stays
          ' within one directory.
          Dim strTempPath As String = GetPath(strFilePath) & IO.Path.GetRandomFileName()
          My.Computer.Network.DownloadFile(strURL, strTempPath)
          If My.Computer.FileSystem.FileExists(strFilePath) Then
            My.Computer.FileSystem.DeleteFile(strFilePath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
          End If
          My.Computer.FileSystem.MoveFile(strTempPath, strFilePath)
          Return 0
        End If
        ' Reached when pboolUseInet is False, giving the same code as a failed download.
        Return 1
      Catch e As Exception : Return 1
      End Try
    End If
    Return 2
  End Function

  Public Function RandNum(ByRef intMin As Short, ByRef intMax As Short) As Integer
    If intMin < intMax Then
      Try
        Dim selRandom As New Random
        ' Random.Next excludes its upper bound, so (1, 6) returns 1 to 5. When intMin is not less
        ' than intMax, the result is 0.
        Return selRandom.Next(intMin, intMax)
      Catch e As Exception : Return 0 : End Try
    Else : Return 0
    End If
  End Function

  Public Function Sub_Path_Var(strFullPath As String, Optional ByRef strAppPath As String = "", Optional ByRef strSubVar As String = "<PATH>") As String
    If strAppPath = "" Then
      strAppPath = My.Application.Info.DirectoryPath
    End If
    Try
      ' The application folder becomes the token, e.g. "<PATH>\data\x.txt", so stored paths
      ' survive the program moving. Rep_Path_Var reverses this.
      If strFullPath.StartsWith(strAppPath) Then : strFullPath = strFullPath.Replace(strAppPath, strSubVar) : End If
    Catch e As Exception
    End Try
    Return strFullPath
  End Function

  Public Function Rep_Path_Var(strPath As String, Optional strAppPath As String = "", Optional strSubVar As String = "<PATH>") As String
    If strAppPath = "" Then strAppPath = My.Application.Info.DirectoryPath
    Try
      If strPath.StartsWith(strSubVar) Then : strPath = strPath.Replace(strSubVar, strAppPath) : End If
    Catch e As Exception
    End Try
    Return strPath
  End Function

  Public Function Check_FileName(strFileName As String, ByRef strMode As String) As String
    Dim intCount As Integer = 1
    Try
      If My.Computer.FileSystem.FileExists(strFileName) Then
        Dim strFilePath As String = GetPath(strFileName)
        Dim strFileNoEx As String = GetFileName(strFileName, True)
        Dim strFileExt As String = GetExtension(strFileName)
        If strMode = "NUM" Then
          ' Counts up from 1 until a free name is found, e.g. if "log.txt" and "log(1).txt" exist,
          ' the result is "log(2).txt".
          While My.Computer.FileSystem.FileExists(strFilePath & strFileNoEx & "(" & intCount & ")" & strFileExt)
            intCount += 1
          End While
          Return strFilePath & strFileNoEx & "(" & intCount & ")" & strFileExt
        Else
          ' Any other mode is passed as the DateToString format, so "YMD" prefixes the current
          ' date and a space to the name.
          Return strFilePath & DateToString(, , strMode) & " " & strFileNoEx & strFileExt
        End If
      Else
        Return strFileName
      End If
    Catch e As Exception : Return "" : End Try
  End Function

  Public Function RemQuotes(strString As String) As String
    ' Each end is stripped on its own, so one quote character of either kind is removed from each
    ' side even if the two differ.
    If strString.StartsWith("""") Or strString.StartsWith("'") Then strString = strString.Substring(1)
    If strString.EndsWith("""") Or strString.EndsWith("'") Then strString = strString.Substring(0, strString.Length - 1)
    Return strString
  End Function

  Public Function MultiLine_to_SingleLine(strMultiLine As String, Optional ByRef strBreakText As String = "") As String
    If Not strMultiLine = "" Then
      ' Encodes line breaks and tabs as text tokens. SingleLine_to_MultiLine reverses this and
      ' also accepts "/n", "/t", "<s>" and "/s".
      strMultiLine = strMultiLine.Replace(vbCrLf, "<br>")
      strMultiLine = strMultiLine.Replace(vbTab, "<t>")
    End If
    Return strMultiLine
  End Function

  Public Function SingleLine_to_MultiLine(strSingleLine As String, Optional strBreakText As String = "") As String
    If Not strSingleLine = "" Then
      strSingleLine = strSingleLine.Replace("<br>", vbCrLf)
      strSingleLine = strSingleLine.Replace("/n", vbCrLf)
      strSingleLine = strSingleLine.Replace("<t>", vbTab)
      strSingleLine = strSingleLine.Replace("/t", vbTab)
      strSingleLine = strSingleLine.Replace("<s>", " ")
      strSingleLine = strSingleLine.Replace("/s", " ")
    End If
    Return strSingleLine
  End Function

  Public Function LastDayOfMonth(intMonth As Integer, Optional intYear As Integer = 0) As Integer
    If intYear = 0 Then intYear = Now.Year
    ' Day 0 of the following month is the last day of intMonth. For 12, month 13 rolls into
    ' January of the next year, giving 31.
    Return DateSerial(intYear, intMonth + 1, 0).Day
  End Function

  Public Function TagVal(strFull As String, strStartTag As String, strEndTag As String, Optional ByRef strBlankValue As String = "") As String
    Try
      If strFull.Contains(strStartTag) And strFull.Contains(strEndTag) Then
        ' Uses the first occurrence of each tag, e.g. ("a<x>5</x>", "<x>", "</x>") gives start 4
        ' and length 1, returning "5". If the end tag comes first, the negative length throws and
        ' "" is returned.
        Dim intPoint As Integer = strFull.IndexOf(strStartTag) + strStartTag.Length
        Dim intLength As Integer = strFull.IndexOf(strEndTag) - intPoint
        Return strFull.Substring(intPoint, intLength)
      Else : Return ""
      End If
    Catch e As Exception : Return ""
    End Try
  End Function

  Public Function SystemDirectory() As String
    Return Environment.SystemDirectory.ToString
  End Function

  Public Function ReadFileText(strFileName As String) As String
    If My.Computer.FileSystem.FileExists(strFileName) Then
      ' A missing file and a read error both return "", the same as an empty file.
      Try : Return My.Computer.FileSystem.ReadAllText(strFileName)
      Catch e As Exception : Return ""
      End Try
    End If
    Return ""
  End Function

  Public Function CurrentUser() As String
    ' The name is upper-cased, so comparisons against it must use upper case.
    Return Environment.UserName.ToUpper.ToString
  End Function

End Class
