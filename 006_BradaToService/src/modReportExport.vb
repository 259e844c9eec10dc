' Copies the export settings saved for one schedule onto a clsReport before it runs.
' Set_Export_Options reads the schedule's rows from tblScheduleExportOptions. For each row, the
' PropType code, matched against enumExportProperties, picks one report property that takes the
' row's PropValue. The area-type option may arrive as a number or as a section label, which
' enumAreaType turns into its area number. Unknown codes and some known ones set nothing, and any
' error ends the pass quietly, leaving the report with whatever was set so far.
Imports BradaTo_Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlServerCe

Module modReportExport

    ' The PropType codes of tblScheduleExportOptions, as the program's export options form
    ' writes them
    Public Enum enumExportProperties
        PDFExportAllPages = 1
        PDFExportPageRange = 2
        PDFFirstPageNumber = 3
        PDFLastPageNumber = 4
        HTMLEnableSeparated = 5
        HTMLHasNavigator = 6
        HTMLPictureTagURLFormat = 7
        HTMLPageNavTagURLFormat = 8
        TABUseConstColWidth = 9
        TABConstColWidth = 10
        TABAreaTypeSec = 11
        TABHasHeadSec = 12
        TABUseConstColWidthSec = 13
        TABConstColWidthSec = 14
        XLSTABHasPageBkSec = 15
        XLSTABUseCellFormatDatesSec = 16
        XLSTABHasGridLinesSec = 17
        TXTCharsPerInch = 20
        TXTLinesPerInch = 21
        CSVFieldsDelimit = 22
        CSVStrMarksDelim = 23
        XLSTABUseHeadersFootersSec = 50
        XLSTABExportImages = 51
        XLSTABExportHeadersFooters = 52
        XLSTABMaintainColumnAlign = 53
        XLSTABUseWorksheetFunct = 54
        XLSTABExportObjectFormatting = 55
        XLSTABSimplifyPageHead = 56
        XLSTABMaintainRelObjPos = 57
        XLSTABInsertOutlines = 58
        GroupSection = 60
        ReportSection = 61
        PDFCreateGroupTreeBookmarks = 70
        RTFInsertPageBreaks = 80
    End Enum

    ' The area numbers clsReport.SetReportFormatOptions maps to the report sections
    Public Enum enumAreaType
        ''' <summary>
        ''' A numeric value stored for TABAreaTypeSec is passed straight through, so it must use
        ''' these numbers.
        ''' </summary>
        Detail = 0
        GroupFooter = 1
        GroupHeader = 2
        PageFooter = 3
        PageHeader = 4
        ReportFooter = 5
        ReportHeader = 6
        WholeReport = 7
    End Enum

    ''' <summary>
    ''' crReport is changed in place and the schedule ID selects the rows; a schedule with no rows
    ''' leaves every export property as it was.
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

            If dtExportOptions.Rows.Count > 0 Then
                ' The query has no ORDER BY, so when two rows touch the same property, such as
                ' both the all-pages and page-range codes, the row read last decides.
                For Each drExportOptions In dtExportOptions.Rows
                    With crReport
                        ' PropValue is untyped and assigned through implicit conversion. A value
                        ' that cannot convert to the property's type raises an error, which skips
                        ' this row and every row after it.
                        Select Case CInt(drExportOptions("PropType"))
                            ' PDF
                            Case enumExportProperties.PDFExportAllPages : .ExportAllPages = True
                            Case enumExportProperties.PDFExportPageRange : .ExportAllPages = False
                            Case enumExportProperties.PDFFirstPageNumber : .FirstPageNumber = drExportOptions("PropValue")
                            Case enumExportProperties.PDFLastPageNumber : .LastPageNumber = drExportOptions("PropValue")

                                ' HTML v4.0
                            Case enumExportProperties.HTMLEnableSeparated : .HTMLEnableSeparatedPages = drExportOptions("PropValue")
                            Case enumExportProperties.HTMLHasNavigator : .HTMLHasPageNavigator = drExportOptions("PropValue")
                            ' These codes, like the two section-width codes further down, are
                            ' accepted but change nothing on the report.
                            Case enumExportProperties.HTMLPictureTagURLFormat
                            Case enumExportProperties.HTMLPageNavTagURLFormat

                                ' XML TAB
                            Case enumExportProperties.TABUseConstColWidth : .ExcelUseConstantColumnWidth = drExportOptions("PropValue")
                            Case enumExportProperties.TABConstColWidth : .ExcelConstantColumnWidth = drExportOptions("PropValue")

                                ' XML TAB Only
                            Case enumExportProperties.TABAreaTypeSec
                                ' A numeric value is taken as the area number itself. Otherwise
                                ' the label is matched exactly, so "Group Header" gives 2 and
                                ' "Page Footer" gives 3.
                                If IsNumeric(drExportOptions("PropValue")) Then
                                    .ExcelAreaType = drExportOptions("PropValue")
                                Else
                                    ' A label outside this list, or one with different casing,
                                    ' leaves ExcelAreaType unchanged. No label maps to WholeReport
                                    ' (7), which can only be set by its number.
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
                            Case enumExportProperties.TABUseConstColWidthSec
                            Case enumExportProperties.TABConstColWidthSec

                                ' XML XLS Tab
                            Case enumExportProperties.XLSTABHasPageBkSec : .ExcelPageBreaks = drExportOptions("PropValue")
                            Case enumExportProperties.XLSTABUseCellFormatDatesSec : .ExcelConvertDateToString = drExportOptions("PropValue")

                                ' XML All
                            Case enumExportProperties.XLSTABHasGridLinesSec : .ExcelShowGridlines = drExportOptions("PropValue")

                            ' Codes 50 to 58 each set one Excel option on the report from
                            ' PropValue, converted to that option's type.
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
                            ' The lines-per-inch code sets NumberOfLinesPerPage with the stored
                            ' value as it is.
                            Case enumExportProperties.TXTLinesPerInch : .NumberOfLinesPerPage = drExportOptions("PropValue")
                            ' Delimiters are converted with ToString, so a stored character or
                            ' string is passed on as text.
                            Case enumExportProperties.CSVFieldsDelimit : .CharFieldDelimiter = drExportOptions("PropValue").ToString
                            Case enumExportProperties.CSVStrMarksDelim : .CharStringDelimiter = drExportOptions("PropValue").ToString

                                ' CSV
                            Case enumExportProperties.GroupSection : .CsvGroupSectionsOption = drExportOptions("PropValue")
                            ' GroupSection and ReportSection take PropValue as the report's CSV
                            ' section options, converted to whatever type those properties hold.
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
