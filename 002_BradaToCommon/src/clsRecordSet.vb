Imports System.Data.SqlServerCe
Imports System.Data
Imports System.Data.Common
Public Class clsRecordSet
    Public Function CheckForRecords(ByRef strSQL As String, ByRef conDB As SqlCeConnection) As Boolean
        Try
            Dim daData As New SqlCeDataAdapter(strSQL, conDB)
            Dim dtData As New DataTable
            Dim intCount As Integer

            daData.Fill(dtData)
            intCount = dtData.Rows.Count
            If intCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any error, including bad SQL, reads as no rows.
            Return False
        End Try
    End Function
    Public Function GetMaxRecordCE(ByRef conConnection As SqlCeConnection, ByRef strTable As String, ByRef strField As String) As Integer
        'Returns the Maximum Record value for a particular field in your recordset.
        Try
            ' The alias must match the column name read back below.
            Dim daData As New SqlCeDataAdapter("SELECT Max(" & strField & ") AS MaxOf" & strField & " FROM " & strTable, conConnection)
            Dim dtData As New DataTable
            Dim drData As DataRow

            daData.Fill(dtData)
            drData = dtData.Rows(0)
            ' On an empty table MAX yields DBNull, which reads as 0; any other failure
            ' is passed on to the caller.
            If IsDBNull(drData.Item("MaxOf" & strField)) Then Return 0
            Return CInt(drData.Item("MaxOf" & strField))
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
