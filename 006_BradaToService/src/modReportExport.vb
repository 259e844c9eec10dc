Imports BradaTo_Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlServerCe

Module modReportExport

    ''' <summary>
    ''' Applies each stored export option of the schedule to crReport, and leaves its settings
    ''' untouched when there are no rows. An exception stops the loop at that row, keeps the
    ''' rows already applied and is swallowed.
    ''' </summary>
    Public Sub Set_Export_Options(ByRef crReport As clsReport, ByVal intScheduleID As Integer)
        ' Sets the export options

        Try
            Dim cnReports As New clsDatabase
            Dim adpExportOptions As SqlCeDataAdapter
            Dim dtExportOptions As DataTable
            Dim drExportOptions As DataRow

            ' Open the Export Options adapter
            adpExportOptions = New SqlCeDataAdapter("SELECT * FROM tblScheduleExportOptions WHERE " & _
                "SchedID=" & intScheduleID, cnReports.ReportSDF)

            ' Open the Export Options datatable
            dtExportOptions = New DataTable

            ' Fill the Export Options datatable
            adpExportOptions.Fill(dtExportOptions)

            ' Rows are applied in table order, so when two rows set the same property the
            ' later one wins. PDFExportAllPages and PDFExportPageRange both set
            ' ExportAllPages, so their order decides the result.
            If dtExportOptions.Rows.Count > 0 Then
                For Each drExportOptions In dtExportOptions.Rows
                    With crReport
                        ' A PropType that matches no case is ignored. CInt on a DBNull
                        ' PropType throws, which ends processing at that row.
                        Select Case CInt(drExportOptions("PropType"))
                            ' PDF
                            Case enumExportProperties.PDFExportAllPages : .ExportAllPages = True
                            Case enumExportProperties.PDFExportPageRange : .ExportAllPages = False
                            ' PropValue is converted implicitly to the property's type. A
                            ' value that cannot convert throws and skips the remaining rows.
                            Case enumExportProperties.PDFFirstPageNumber : .FirstPageNumber = drExportOptions("PropValue")
                            Case enumExportProperties.PDFLastPageNumber : .LastPageNumber = drExportOptions("PropValue")

                                ' HTML v4.0
                            Case enumExportProperties.HTMLEnableSeparated : .HTMLEnableSeparatedPages = drExportOptions("PropValue")
                            Case enumExportProperties.HTMLHasNavigator : .HTMLHasPageNavigator = drExportOptions("PropValue")
                            ' These option types are matched but change nothing on the report.
                            Case enumExportProperties.HTMLPictureTagURLFormat
                            Case enumExportProperties.HTMLPageNavTagURLFormat

                                ' XML TAB
                            Case enumExportProperties.TABUseConstColWidth : .ExcelUseConstantColumnWidth = drExportOptions("PropValue")
                            Case enumExportProperties.TABConstColWidth : .ExcelConstantColumnWidth = drExportOptions("PropValue")

                                ' XML TAB Only
                            Case enumExportProperties.TABAreaTypeSec
                                ' A numeric value is used directly as the area type. Otherwise
                                ' the display name must match exactly, case included, and
                                ' unmatched text leaves ExcelAreaType unchanged.
                                If IsNumeric(drExportOptions("PropValue")) Then
                                    .ExcelAreaType = drExportOptions("PropValue")
                                Else
                                    Select Case drExportOptions("PropValue").ToString
                                        Case "Detail" : .ExcelAreaType = enumAreaType.Detail
                                        Case "Group Footer" : .ExcelAreaType = enumAreaType.GroupFooter
                                        Case "Group Header" : .ExcelAreaType = enumAreaType.GroupHeader
                                        Case "Page Footer" : .ExcelAreaType = enumAreaType.PageFooter
                                        Case "Page Header" : .ExcelAreaType = enumAreaType.PageHeader
                                        Case "Report Footer" : .ExcelAreaType = enumAreaType.ReportFooter
                                        Case "Report Header" : .ExcelAreaType = enumAreaType.ReportHeader
                                    End Select
                                End If
                            Case enumExportProperties.TABHasHeadSec : .ExcelTabHasColumnHeadings = drExportOptions("PropValue")
                            ' Matched but not applied.
                            Case enumExportProperties.TABUseConstColWidthSec
                            Case enumExportProperties.TABConstColWidthSec

                                ' XML XLS Tab
                            Case enumExportProperties.XLSTABHasPageBkSec : .ExcelPageBreaks = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABUseCellFormatDatesSec : .ExcelConvertDateToString = drExportOptions("PropValue")

                                ' XML All
                            Case enumExportProperties.XLSTABHasGridLinesSec : .ExcelShowGridlines = drExportOptions("PropValue")

                            Case enumExportProperties.XLSTABUseHeadersFootersSec : .ExcelHeaderFooter = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABExportImages : .ExcelDoExportImages = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABExportHeadersFooters : .ExcelDoExportPageHeaderAndPageFooter = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABMaintainColumnAlign : .ExcelDoMaintainColumnAlignment = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABUseWorksheetFunct : .ExcelDoUseWorksheetFunctionsForSummaries = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABExportObjectFormatting : .ExcelDoExportObjectFormatting = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABSimplifyPageHead : .ExcelDoSimplifyPageHeaders = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABMaintainRelObjPos : .ExcelDoMaintainRelativeObjectPosition = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABInsertOutlines : .ExcelDoShowGroupOutlines = drExportOptions("PropValue")

                            Case enumExportProperties.TXTCharsPerInch : .UserDefinedCharactersPerInch = drExportOptions("PropValue")
                            Case enumExportProperties.TXTLinesPerInch : .NumberOfLinesPerPage = drExportOptions("PropValue")
                            ' ToString turns a DBNull delimiter into an empty string instead
                            ' of throwing.
                            Case enumExportProperties.CSVFieldsDelimit : .CharFieldDelimiter = drExportOptions("PropValue").ToString
                            Case enumExportProperties.CSVStrMarksDelim : .CharStringDelimiter = drExportOptions("PropValue").ToString

                                ' CSV
                            Case enumExportProperties.GroupSection : .CsvGroupSectionsOption = drExportOptions("PropValue")
                            Case enumExportProperties.ReportSection : .CsvReportSectionsOption = drExportOptions("PropValue")

                                ' Adobe
                            Case enumExportProperties.PDFCreateGroupTreeBookmarks : .PDFCreateBookmarksFromGroupTree = drExportOptions("PropValue")

                                ' MS RTF
                            Case enumExportProperties.RTFInsertPageBreaks : .RTFInsertPageBreaks = drExportOptions("PropValue")
                        End Select
                    End With
                Next
            End If
        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

End Module
