Imports System.Text

''' <summary>
''' Converts a file in place to another text encoding, or turns RTF content into plain text;
''' FileName, and optionally Encoding or EncodingText, must be set before either method runs.
''' </summary>
Public Class clsEncodeTxtFile
    Private strFile As String
    Private encEncoding As System.Text.Encoding = System.Text.Encoding.UTF8

    Public WriteOnly Property FileName() As String
        Set(ByVal value As String)
            strFile = value
        End Set
    End Property
    Public WriteOnly Property Encoding() As System.Text.Encoding
        Set(ByVal value As System.Text.Encoding)
            encEncoding = value
        End Set
    End Property
    Public WriteOnly Property EncodingText() As String
        Set(ByVal value As String)
            ' Matching is exact and case-sensitive, so any value other than "UTF8", including
            ' "utf8", selects ASCII.
            Select Case value
                Case "UTF8"
                    encEncoding = System.Text.Encoding.UTF8
                Case "ASCII"
                    encEncoding = System.Text.Encoding.ASCII
                Case Else
                    encEncoding = System.Text.Encoding.ASCII
            End Select
        End Set
    End Property

    Public Function EncodeFile() As Boolean
        Try
            ' Choosing ASCII makes this a no-op that returns False; the check compares against the
            ' shared ASCII instance.
            If encEncoding Is System.Text.Encoding.ASCII Then
                Return False
            Else
                If My.Computer.FileSystem.FileExists(strFile) Then
                    Dim strContent As String = My.Computer.FileSystem.ReadAllText(strFile)
                    ' The whole file is read into memory and written back over itself (append
                    ' False) in the chosen encoding.
                    My.Computer.FileSystem.WriteAllText(strFile, strContent, False, encEncoding)
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Rtf_to_Txt() As Boolean
        Try
            If My.Computer.FileSystem.FileExists(strFile) Then
                Dim strContent As String = My.Computer.FileSystem.ReadAllText(strFile)
                ' The source is deleted before the conversion and write, so if a later step
                ' throws, False is returned with the original already gone.
                My.Computer.FileSystem.DeleteFile(strFile)
                Dim rtbTemp As New RichTextBox
                rtbTemp.Rtf = strContent
                strContent = rtbTemp.Text
                If strFile.ToLower.EndsWith(".xml") Then
                    strContent = RemoveLines(strContent)
                End If
                ' Replaces every case-sensitive ".rtf" in the path, so a name without it is
                ' written back under the same name; strFile keeps the new path for later calls.
                strFile = strFile.Replace(".rtf", ".txt")
                My.Computer.FileSystem.WriteAllText(strFile, strContent, False, encEncoding)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Function RemoveLines(ByVal strFileCont As String) As String
        Try
            Dim strBuild As New StringBuilder
            Dim aryLines As String()
            ' Empty entries are dropped, so "a", a blank line and "b" become "a" and "b", each
            ' followed by a newline; lines holding only spaces stay.
            aryLines = strFileCont.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
            For Each strLine As String In aryLines
                strBuild.AppendLine(strLine)
            Next
            Return strBuild.ToString
        Catch ex As Exception
            Return strFileCont
        End Try
    End Function
End Class
