' Fills a combo box with the names of files matching an extension in one folder, without searching
' subfolders.
Imports System
Imports System.Collections.ObjectModel
Imports BradaTo_Common

Module modFiles

    Public Sub List_Files(ByVal strFolder As String, ByRef cboComboBox As ComboBox, ByRef strExtension As String, ByRef boolTrimExt As Boolean)
        Dim collection As ReadOnlyCollection(Of String)
        Dim File As String
        Dim clsMisc As clsMiscFunctions
        Try
            If strFolder <> "" Then
                ' strExtension is ByRef, so the caller's value is normalised too: "" becomes
                ' "*.*", "txt" becomes "*.txt", and "*.txt" is left unchanged.
                If strExtension = "" Then
                    strExtension = "*.*"
                Else
                    If Not strExtension.StartsWith("*.") Then strExtension = "*." & strExtension
                End If

                collection = My.Computer.FileSystem.GetFiles(strFolder, FileIO.SearchOption.SearchTopLevelOnly, strExtension)
                ' Items are appended without clearing the list first. An empty strFolder adds
                ' nothing, and an exception is reported through clsException.
                For Each File In collection
                    clsMisc = New clsMiscFunctions
                    cboComboBox.Items.Add(clsMisc.GetFileName(File, boolTrimExt))
                Next
            End If
        Catch ex As Exception
            Dim clsE As New clsException(ex, True, True, "BradaTo.modFiles")
        End Try
    End Sub

End Module
