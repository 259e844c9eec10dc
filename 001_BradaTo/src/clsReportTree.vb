''' <summary>
''' Reads the selected node of frmMain.trReportList once, when constructed. Selecting another node
''' later does not change ReportName or SelectType.
''' </summary>
Class clsReportTree

    Private strReportName As String
    Private strSelectType As String

    ReadOnly Property ReportName() As String
        Get
            Return strReportName
        End Get
    End Property

    ReadOnly Property SelectType() As String
        Get
            Return strSelectType
        End Get
    End Property

    Sub New()
        Call ReadSelection()
    End Sub

    Private Sub ReadSelection()
        ' Any exception, including no selected node, leaves both properties Nothing.
        Try
            Dim strSelect As String = _
                frmMain.trReportList.SelectedNode.Name

            ' Names shorter than three characters leave SelectType as Nothing.
            If strSelect.Length >= 3 Then
                strSelectType = strSelect.Substring(0, 3)
            End If

            ' is Folder/Report/Data node type
            If strSelect.StartsWith("FCR") Or _
                strSelect.StartsWith("RCR") Or _
                    strSelect.StartsWith("DCR") Then
                ' Drops the three-character prefix. For example, "RCRSales.rpt" becomes
                ' "Sales.rpt". Names not ending in .RPT leave ReportName as Nothing.
                strSelect = strSelect.Substring(3)

                ' if an .rpt filename remove prefix and pass back
                If strSelect.ToUpper.EndsWith(".RPT") Then
                    strReportName = strSelect
                End If
            Else
                ' node name is 'ALL' or empty
            End If
        Catch ex As Exception
            ' no report highlighted or invalid name, root tree selected
        End Try
    End Sub

End Class
