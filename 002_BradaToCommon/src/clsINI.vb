' Reads and writes INI-style text made of bracketed [section] headers and key=value lines, where
' lines starting with ; or # are comments. Each reader opens the file with a StreamReader and
' walks it line by line. A flag tracks whether the current line lies inside the requested section,
' names are compared without regard to case, and the reader is closed in a Finally block. A
' missing file yields the default or an empty Collection. WriteINI instead splits the whole file
' in memory, rebuilds it in a StringBuilder with the key replaced or inserted, and overwrites the
' file only when something changed.
Imports System.IO
Public Class clsINI
    'pass file, section, and key to read
    Public Function ReadINI(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, Optional ByVal strDefault As String = "") As String
        ' Returns the value of the first matching key line in the section, or strDefault when the
        ' file, section or key is missing or the value is empty. Example: lines [Db] and "  Host =
        ' srv " with section "db" and key "HOST" give "srv".
        If My.Computer.FileSystem.FileExists(strFile) Then
            Dim strTemp As String = ""
            Dim strKeyNameTemp As String
            Dim strLine As String = ""
            Dim blnSectionFound As Boolean = False
            Dim filStreamReader As StreamReader = New StreamReader(strFile)
            Try
                ' The loop ends as soon as strTemp holds a value, so the first non-empty match
                ' wins; a matching key with an empty value leaves strTemp empty and the scan goes
                ' on. The scan does not stop at the end of the section, so a later header with the
                ' same name is searched too.
                While (filStreamReader.Peek <> -1) And (strTemp = "")
                    ' Trimming lets indented headers and keys match.
                    strLine = filStreamReader.ReadLine.Trim
                    If strLine.StartsWith("[") And strLine.EndsWith("]") Then
                        'bracket
                        strLine = strLine.Substring(1, strLine.Length - 2)
                        ' Any header other than the requested one switches the flag off, so keys
                        ' in other sections are ignored.
                        If strLine.ToUpper = strSection.ToUpper Then
                            'correct section found
                            blnSectionFound = True
                        Else
                            blnSectionFound = False
                        End If
                    ElseIf (blnSectionFound) And (strLine <> "") And Not (strLine.StartsWith(";") Or (strLine.StartsWith("#"))) And (strLine.Contains("=")) Then
                        'possible key
                        strKeyNameTemp = strLine.Substring(0, strLine.IndexOf("=")).Replace(vbTab, "").Trim.ToUpper
                        ' The line is split at the first =, so a value may itself contain =, e.g.
                        ' a=b=c gives key A and value b=c; tabs are removed from both parts.
                        strTemp = strLine.Substring(strLine.IndexOf("=") + 1).Replace(vbTab, "").Trim
                        If strKeyNameTemp = strKey.ToUpper Then
                            'correct key
                            'strTemp already has value
                        Else
                            ' Clearing a non-matching value keeps the While condition true so
                            ' scanning continues.
                            strTemp = ""
                        End If
                    End If
                End While
            Catch excThrown As Exception
            Finally

                ' The Catch swallows read errors, so a failure partway through returns whatever
                ' was found or the default; the reader is closed either way.
                filStreamReader.Close()
            End Try
            If strTemp <> "" Then
                Return strTemp
            Else
                Return strDefault
            End If
        Else
            Return strDefault
        End If

    End Function
    ''' <summary>
    ''' Gathers each key=value line of the section into a Collection, storing the value as the item
    ''' and the key name as the Collection key so callers can look values up by name.
    ''' </summary>
    Public Function ReadINISection(ByVal strFile As String, ByVal strSection As String) As Collection
        Dim collOutput As New Collection
        If My.Computer.FileSystem.FileExists(strFile) Then
            Dim strKeyNameTemp As String
            Dim strLine As String = ""
            Dim blnSectionFound As Boolean = False
            Dim blnAlreadyFound As Boolean = False
            Dim filStreamReader As StreamReader = New StreamReader(strFile)
            Try
                ' blnAlreadyFound ends the scan at the first header after the target section, so
                ' only its first occurrence is read; a repeated header with the same name just
                ' keeps the flag on.
                While (filStreamReader.Peek <> -1) And Not (blnAlreadyFound)
                    strLine = filStreamReader.ReadLine.Trim
                    If strLine.StartsWith("[") And strLine.EndsWith("]") Then
                        'bracket
                        strLine = strLine.Substring(1, strLine.Length - 2)
                        If strLine.ToUpper = strSection.ToUpper Then
                            'correct section found
                            blnSectionFound = True
                        Else
                            If blnSectionFound Then
                                'was in correct section and moved on
                                blnAlreadyFound = True
                            End If
                            blnSectionFound = False
                        End If
                    ElseIf (blnSectionFound) And (strLine <> "") And Not (strLine.StartsWith(";") Or (strLine.StartsWith("#"))) And (strLine.Contains("=")) Then
                        'possible key
                        strKeyNameTemp = strLine.Substring(0, strLine.IndexOf("=")).Replace(vbTab, "").Trim
                        ' Unlike ReadINI, the key name keeps its original case here.
                        Dim strTemp As String = strLine.Substring(strLine.IndexOf("=") + 1).Replace(vbTab, "").Trim
                        Try
                            ' Collection keys are compared without regard to case, so a repeated
                            ' key raises an exception that is swallowed and the first value stays.
                            ' Example: Port=1 then port=2 give one item, "1".
                            collOutput.Add(strTemp, strKeyNameTemp)
                        Catch excThrown As Exception
                            'already added this key once
                        End Try
                    End If
                End While
            Catch excThrown As Exception
            Finally

                filStreamReader.Close()
            End Try
            Return collOutput
        Else
            Return collOutput
        End If
    End Function
    ''' <summary>
    ''' Uses the same scan and stopping rule as ReadINISection, but each qualifying line is added
    ''' whole, trimmed and with tabs kept, with no Collection key, in file order.
    ''' </summary>
    Public Function ReadINISectionLines(ByVal strFile As String, ByVal strSection As String) As Collection
        Dim collOutput As New Collection
        If My.Computer.FileSystem.FileExists(strFile) Then
            Dim strLine As String = ""
            Dim blnSectionFound As Boolean = False
            Dim blnAlreadyFound As Boolean = False
            Dim filStreamReader As StreamReader = New StreamReader(strFile)
            Try
                While (filStreamReader.Peek <> -1) And Not (blnAlreadyFound)
                    strLine = filStreamReader.ReadLine.Trim
                    If strLine.StartsWith("[") And strLine.EndsWith("]") Then
                        'bracket
                        strLine = strLine.Substring(1, strLine.Length - 2)
                        If strLine.ToUpper = strSection.ToUpper Then
                            'correct section found
                            blnSectionFound = True
                        Else
                            If blnSectionFound Then
                                'was in correct section and moved on
                                blnAlreadyFound = True
                            End If
                            blnSectionFound = False
                        End If
                    ElseIf (blnSectionFound) And (strLine <> "") And Not (strLine.StartsWith(";") Or (strLine.StartsWith("#"))) And (strLine.Contains("=")) Then

                        Try
                            collOutput.Add(strLine)
                        Catch excThrown As Exception
                        End Try
                    End If
                End While
            Catch excThrown As Exception
            Finally

                filStreamReader.Close()
            End Try
            Return collOutput
        Else
            Return collOutput
        End If
    End Function
    Public Function INISectionList(ByVal strFile As String) As Collection
        'pass file, and this returnes a collection of sections found exactly as given in the ini file
        Dim collFound As New Collection
        If My.Computer.FileSystem.FileExists(strFile) Then
            Dim strLine As String = ""
            Dim filStreamReader As StreamReader = New StreamReader(strFile)
            Try
                While filStreamReader.Peek <> -1
                    strLine = filStreamReader.ReadLine.Trim
                    ' Every bracketed line is added, including repeated section names, with the
                    ' inner text untrimmed, so "[ Main ]" gives " Main ".
                    If strLine.StartsWith("[") And strLine.EndsWith("]") Then
                        strLine = strLine.Substring(1, strLine.Length - 2)
                        collFound.Add(strLine)
                    End If
                End While
            Catch excThrown As Exception
            Finally
                filStreamReader.Close()
            End Try
            Return collFound
        Else
            Return collFound
        End If

    End Function

    ''' <summary>
    ''' Sets strKey in strSection by replacing a matching line, inserting a new line at the end of
    ''' the section, or appending a new section; it does nothing when file, section or key is empty,
    ''' and all errors are swallowed.
    ''' </summary>
    Public Sub WriteINI(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strKeyValue As String)
        If (strFile <> "") And (strSection <> "") And (strKey <> "") Then
            Dim strAllText As String = ""
            Dim strSectionFound As String = ""
            Dim sb As New Text.StringBuilder
            Dim blnChanged As Boolean = False
            Try
                If My.Computer.FileSystem.FileExists(strFile) Then
                    strAllText = My.Computer.FileSystem.ReadAllText(strFile)
                    ' Lines end in CR LF, or in the LF that AppendLine writes on other systems.
                    ' Header and key lines are matched without trimming the whole line.
                    Dim strLines() As String = Split(strAllText.Replace(vbCrLf, vbLf), vbLf)
                    Dim blnKeyFound As Boolean = False
                    Dim blnSectionFound As Boolean = False
                    ' Every input line is copied to sb in order; inside the target section only
                    ' the replaced or inserted key line differs.
                    For x = 0 To strLines.Length - 1
                        If (strLines(x).StartsWith("[")) And (strLines(x).EndsWith("]")) Then
                            strSectionFound = strLines(x).Substring(1, strLines(x).Length - 2)

                            If strSectionFound.ToUpper = strSection.ToUpper Then
                                blnSectionFound = True
                            Else
                                blnSectionFound = False
                            End If
                        End If

                        If (blnSectionFound) Then
                            If Not (strLines(x) = "") And Not (strLines(x).StartsWith(";") Or strLines(x).StartsWith("#")) And (strLines(x).Contains("=")) Then
                                Dim strKeyNameTemp As String = strLines(x).Substring(0, strLines(x).IndexOf("=")).Replace(vbTab, "").Trim.ToUpper
                                ' Unlike the readers, the existing value keeps its tabs, and the
                                ' comparison with strKeyValue is case-sensitive, so a value
                                ' differing only in case is rewritten.
                                Dim strKeyValueTemp As String = strLines(x).Substring(strLines(x).IndexOf("=") + 1).Trim
                                If strKeyNameTemp = strKey.ToUpper Then
                                    If Not (strKeyValue = strKeyValueTemp) Then
                                        ' The rewritten line uses the caller's casing of strKey
                                        ' and drops any spacing around =.
                                        sb.AppendLine(strKey & "=" & strKeyValue)
                                        blnChanged = True
                                    Else
                                        sb.AppendLine(strLines(x))
                                    End If
                                    blnKeyFound = True
                                Else
                                    sb.AppendLine(strLines(x))
                                End If
                            Else
                                sb.AppendLine(strLines(x))

                            End If
                            ' A key not yet seen is added just before the next header or after the
                            ' file's last line. Example: [A], x=1, [B], y=2 with section A, key z
                            ' and value 5 become [A], x=1, z=5, [B], y=2.
                            If Not blnKeyFound Then
                                If (x < strLines.Length - 1) Then
                                    If strLines(x + 1).StartsWith("[") And strLines(x + 1).EndsWith("]") Then
                                        sb.AppendLine(strKey & "=" & strKeyValue)
                                        blnKeyFound = True
                                        blnChanged = True
                                    End If
                                Else
                                    sb.AppendLine(strKey & "=" & strKeyValue)
                                    blnKeyFound = True
                                    blnChanged = True
                                End If
                            End If
                        Else
                            'need to keep everything in existing file in case in different sections
                            sb.AppendLine(strLines(x))
                        End If
                    Next
                    ' Reached only when no header matched strSection, so a new section holding the
                    ' key is appended after all existing lines.
                    If Not blnKeyFound Then
                        sb.AppendLine("[" & strSection & "]")
                        sb.AppendLine(strKey & "=" & strKeyValue)
                        blnChanged = True
                    End If
                Else
                    ' A missing file is created with just this section and key.
                    sb.AppendLine("[" & strSection & "]")
                    sb.AppendLine(strKey & "=" & strKeyValue)
                    blnChanged = True
                End If
                If blnChanged Then
                    ' Trim drops the line break that AppendLine leaves after the last line, and
                    ' any leading or trailing blank lines; False overwrites rather than appends,
                    ' and skipping the write when nothing changed leaves the file untouched.
                    My.Computer.FileSystem.WriteAllText(strFile, sb.ToString.Trim, False)
                End If
            Catch excThrown As Exception

            End Try
        End If
    End Sub

End Class
