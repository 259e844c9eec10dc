' Copies a schedule's stored export settings onto a report object before export.
' Set_Export_Options reads each row of tblScheduleExportOptions for the schedule ID from the
' report database. Each row names one setting by its PropType code and carries the value in
' PropValue. The matching clsReport property is set from that value, and codes with no matching
' property are skipped. Rows are applied in the order the query returns them, so a repeated
' setting takes the last row's value. Any failure stops the loop and is passed to clsException.
#Region " Imports "

Imports BradaTo_Common
Imports System.Data.SqlServerCe

#End Region

Module modReportExport

#Region " Public functions "

    ''' <summary>
    ''' crReport is changed in place. Properties with no row in the table keep whatever value
    ''' crReport already had.
    ''' </summary>
    Public Sub Set_Export_Options(ByRef crReport As clsReport, ByVal intScheduleID As Integer)
        Try
            Dim dbBradaTo = New clsDatabase
            ' The schedule ID is bound as the @SchedID parameter rather than joined into the SQL
            ' text.
            Dim daSES As New SqlCeDataAdapter("SELECT * FROM tblScheduleExportOptions WHERE SchedID=@SchedID", dbBradaTo.ReportSDF)
            daSES.SelectCommand.Parameters.AddWithValue("@SchedID", intScheduleID)
            Dim dtSES As New DataTable
            daSES.Fill(dtSES)

            ' When the schedule has no stored options, crReport is left untouched.
            If dtSES.Rows.Count > 0 Then
                For Each drSES As DataRow In dtSES.Rows
                    With crReport
                        ' PropType is cast to enuScheduleFields, so the stored number must equal
                        ' one of its values. A code that matches no Case falls through with no
                        ' effect.
                        Select Case CType(drSES.Item("PropType"), BradaTo_Common.enuScheduleFields)
                            ' ExportAllPages and ExportCertainPages act as flags, and their
                            ' PropValue is never read. Whichever of the two rows comes later
                            ' decides ExportAllPages.
                            Case BradaTo_Common.enuScheduleFields.ExportAllPages
                                .ExportAllPages = True
                            Case BradaTo_Common.enuScheduleFields.ExportCertainPages
                                .ExportAllPages = False
                            Case BradaTo_Common.enuScheduleFields.FirstPageNumber
                                ' CType converts stored text such as "3" to the integer 3. A value
                                ' that cannot be converted throws, so this row and all rows after
                                ' it are not applied.
                                .FirstPageNumber = CType(drSES.Item("PropValue"), Integer)
                            Case BradaTo_Common.enuScheduleFields.LastPageNumber
                                .LastPageNumber = CType(drSES.Item("PropValue"), Integer)
                            Case BradaTo_Common.enuScheduleFields.HTML_SeparatePages
                                ' Boolean settings accept "True" or "False" text, or a number,
                                ' where 0 means False and any other number means True.
                                .HTMLEnableSeparatedPages = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.HTML_PageNavigator
                                .HTMLHasPageNavigator = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XML_AllowMultipleFiles
                                .XMLAllowMultipleFiles = CType(drSES.Item("PropValue"), Boolean)
                            ' These codes are matched but set nothing on crReport, so their rows
                            ' are consumed without effect.
                            Case BradaTo_Common.enuScheduleFields.HTML_ImagePath
                                'Not in CR
                            Case BradaTo_Common.enuScheduleFields.XLS_SameColumnWidth
                                .ExcelUseConstantColumnWidth = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_ColumnWidth
                                .ExcelConstantColumnWidth = CType(drSES.Item("PropValue"), Integer)
                            Case BradaTo_Common.enuScheduleFields.XLS_CertainAreaType
                                ' The area type may be stored either as the enumeration's number
                                ' or as a display name. For example, "Group Footer" becomes
                                ' ExcelAreaType.GroupFooter, while a name outside this list leaves
                                ' ExcelAreaType unchanged.
                                If IsNumeric(drSES.Item("PropValue")) Then
                                    .ExcelAreaType = CType(drSES.Item("PropValue"), Integer)
                                Else
                                    Select Case drSES.Item("PropValue").ToString
                                        Case "Detail"
                                            .ExcelAreaType = CrystalDecisions.Shared.ExcelAreaType.Details
                                        Case "Group Footer"
                                            .ExcelAreaType = CrystalDecisions.Shared.ExcelAreaType.GroupFooter
                                        Case "Group Header"
                                            .ExcelAreaType = CrystalDecisions.Shared.ExcelAreaType.GroupHeader
                                        Case "Page Footer"
                                            .ExcelAreaType = CrystalDecisions.Shared.ExcelAreaType.PageFooter
                                        Case "Page Header"
                                            .ExcelAreaType = CrystalDecisions.Shared.ExcelAreaType.PageHeader
                                        Case "Report Footer"
                                            .ExcelAreaType = CrystalDecisions.Shared.ExcelAreaType.ReportFooter
                                        Case "Report Header"
                                            .ExcelAreaType = CrystalDecisions.Shared.ExcelAreaType.ReportHeader
                                    End Select
                                End If
                            Case BradaTo_Common.enuScheduleFields.XLS_FirstRowColumnHeading
                                .ExcelTabHasColumnHeadings = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_FillEmptyColumns
                                'Not in CR
                            Case BradaTo_Common.enuScheduleFields.XLS_FillEmptyColumnsWith
                                'Not in CR
                            Case BradaTo_Common.enuScheduleFields.XLS_PageBreaks
                                .ExcelPageBreaks = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_ConvertDatesToString
                                .ExcelConvertDateToString = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_ShowGridLines
                                .ExcelShowGridlines = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_HeadingFooterOnEachPage
                                ' This setting is stored as an integer code and passed on without
                                ' a range check.
                                .ExcelHeaderFooter = CType(drSES.Item("PropValue"), Integer)
                            Case BradaTo_Common.enuScheduleFields.XLS_ExportImages
                                .ExcelDoExportImages = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_ExportPageHeaderAndFooter
                                .ExcelDoExportPageHeaderAndPageFooter = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_MaintainColumnAlignment
                                .ExcelDoMaintainColumnAlignment = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_UseWorksheetFunctions
                                .ExcelDoUseWorksheetFunctionsForSummaries = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_ExportObjectFormatting
                                .ExcelDoExportObjectFormatting = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_SimplifyPageHeaders
                                .ExcelDoSimplifyPageHeaders = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_MaintainRelativeObjectPosition
                                .ExcelDoMaintainRelativeObjectPosition = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.XLS_ShowGroupOutlines
                                .ExcelDoShowGroupOutlines = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.TEXT_CharactersPerInch
                                .UserDefinedCharactersPerInch = CType(drSES.Item("PropValue"), Integer)
                            Case BradaTo_Common.enuScheduleFields.TEXT_LinesBeforePageBreak
                                .NumberOfLinesPerPage = CType(drSES.Item("PropValue"), Integer)
                            Case BradaTo_Common.enuScheduleFields.TEXT_FieldDelimiter
                                ' Both delimiters are copied as text with no conversion, so any
                                ' stored string is accepted without error.
                                .CharFieldDelimiter = drSES.Item("PropValue").ToString
                            Case BradaTo_Common.enuScheduleFields.TEXT_StringDelimiter
                                .CharStringDelimiter = drSES.Item("PropValue").ToString
                            Case BradaTo_Common.enuScheduleFields.CSV_ReportGroupOnSingleLine
                                ' Both CSV options are integer codes assigned as stored, with no
                                ' check against the valid options.
                                .CsvGroupSectionsOption = CType(drSES.Item("PropValue"), Integer)
                            Case BradaTo_Common.enuScheduleFields.CSV_WhenReportGroupChangesSkipLines
                                .CsvReportSectionsOption = CType(drSES.Item("PropValue"), Integer)
                            Case BradaTo_Common.enuScheduleFields.PDF_CreateBookmarksFromGroupTree
                                .PDFCreateBookmarksFromGroupTree = CType(drSES.Item("PropValue"), Boolean)
                            Case BradaTo_Common.enuScheduleFields.RTF_InsertPageBreaks
                                .RTFInsertPageBreaks = CType(drSES.Item("PropValue"), Boolean)
                        End Select
                    End With
                Next
            End If
        Catch ex As Exception
            ' The error is reported with the module name as its source. The Sub then returns
            ' normally, so a caller cannot tell that the options were only partly applied.
            Dim err As clsException = New clsException(ex, True, True, "BradaTo.modReportExport")
        End Try
    End Sub

#End Region

End Module
