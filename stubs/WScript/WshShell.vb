' Stand-in for the Windows shell's "WScript.Shell" object, found by CreateObject through its
' ProgId. There is no Windows shell here: a shortcut's Save writes the shortcut's fields as
' "Name=Value" lines to the link path.
<System.Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WshShell
    Public Function CreateShortcut(ByVal strPathLink As String) As WshShortcut
        Return New WshShortcut With {.FullName = strPathLink}
    End Function
End Class

Public Class WshShortcut
    Public Property FullName As String
    Public Property TargetPath As String = ""
    Public Property Arguments As String = ""
    Public Property Description As String = ""
    Public Property WorkingDirectory As String = ""
    Public Property IconLocation As String = ""
    Public Property WindowStyle As Integer = 1

    Public Sub Save()
        IO.File.WriteAllLines(FullName, New String() {"TargetPath=" & TargetPath, "Arguments=" & Arguments, "Description=" & Description, "WorkingDirectory=" & WorkingDirectory, "IconLocation=" & IconLocation, "WindowStyle=" & WindowStyle})
    End Sub
End Class
