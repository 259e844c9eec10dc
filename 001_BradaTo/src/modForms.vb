''' <summary>
''' Maps a CheckState to "1" when checked and "0" otherwise, including indeterminate.
''' </summary>
Module modForms

    Public Function ChkSt(ByVal chkState As CheckState) As String
        If chkState = CheckState.Checked Then
            Return "1"
        Else
            Return "0"
        End If
    End Function

End Module
