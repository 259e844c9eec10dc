''' <summary>
''' The PropType codes of tblScheduleExportOptions, as frmExportOptions writes and reads them.
''' </summary>
Public Enum enuScheduleFields
    ''' <summary>
    ''' Each value is the number stored in PropType. Changing a value would make rows that are
    ''' already saved be read back as a different option, so a new option needs a number that is not
    ''' yet used.
    ''' </summary>
    ExportAllPages = 1
    ExportCertainPages = 2
    FirstPageNumber = 3
    LastPageNumber = 4
    HTML_SeparatePages = 5
    HTML_PageNavigator = 6
    XML_AllowMultipleFiles = 7
    HTML_ImagePath = 8
    XLS_SameColumnWidth = 9
    XLS_ColumnWidth = 10
    XLS_CertainAreaType = 11
    XLS_FirstRowColumnHeading = 12
    XLS_FillEmptyColumns = 13
    XLS_FillEmptyColumnsWith = 14
    XLS_PageBreaks = 15
    XLS_ConvertDatesToString = 16
    XLS_ShowGridLines = 17
    ''' <summary>
    ''' Codes 18 and 19 are not assigned. The numbers are grouped by format: text options start at
    ''' 20, further Excel options at 50, CSV at 60, PDF at 70 and RTF at 80.
    ''' </summary>
    TEXT_CharactersPerInch = 20
    TEXT_LinesBeforePageBreak = 21
    TEXT_FieldDelimiter = 22
    TEXT_StringDelimiter = 23
    XLS_HeadingFooterOnEachPage = 50
    XLS_ExportImages = 51
    XLS_ExportPageHeaderAndFooter = 52
    XLS_MaintainColumnAlignment = 53
    XLS_UseWorksheetFunctions = 54
    XLS_ExportObjectFormatting = 55
    XLS_SimplifyPageHeaders = 56
    XLS_MaintainRelativeObjectPosition = 57
    XLS_ShowGroupOutlines = 58
    CSV_ReportGroupOnSingleLine = 60
    CSV_WhenReportGroupChangesSkipLines = 61
    PDF_CreateBookmarksFromGroupTree = 70
    RTF_InsertPageBreaks = 80
End Enum
