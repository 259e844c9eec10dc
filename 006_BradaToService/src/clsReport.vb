' Runs one Crystal Reports .rpt file for a schedule and records how the run went. The caller sets
' the write-only properties (report path, mode, print and export settings, mail, credentials,
' extra parameters) and then calls RunReport. The scheduled path loads the report and applies
' parameters from tblReportParameters and from the supplied collections. It then prints, or
' exports and optionally encrypts, mails, copies and uploads the exported file. Failures go into
' one shared result code, which ReportLog writes to tblReportLog and FinishSchedule uses to update
' the tblSchedule row; Result, ResultText and the error properties expose it afterwards.
Imports System.Data.SqlServerCe

''' <summary>
''' One instance holds the state for one run, and Run_Report_Sched rewrites several fields as it
''' works (strReportFileName, strExportFile, strMailText, boolMail). A second run on the same
''' instance therefore starts from those rewritten values, not from what the caller originally set.
''' </summary>
Public Class clsReport
    ''' <summary>
    ''' Nothing runs unless this ends in RPT (compared in upper case). The scheduled path replaces
    ''' it with the &lt;PATH&gt;-expanded form from Rep_Path_Var, and that expanded path is what
    ''' gets logged and substituted into mail bodies.
    ''' </summary>
    Private strReportFileName As String
    ''' <summary>
    ''' Chooses the action after parameters are set: 1 prints, 2 exports (with the optional encrypt,
    ''' print, mail, copy and upload steps), and 0 or any other value only loads and parameterises
    ''' the report. The report object is closed at the end only when this is above 0.
    ''' </summary>
    Private intMode As Integer
    ''' <summary>
    ''' "MAN" (the default set in New) sends RunReport to Run_Report; any other string goes to
    ''' Run_Report_Sched.
    ''' </summary>
    Private strRunMode As String
    ''' <summary>
    ''' True (the default) turns off saved data and refreshes the report from its source. False
    ''' keeps the saved data and also lets printing or exporting go ahead when the server connection
    ''' check fails.
    ''' </summary>
    Private boolDiscardData As Boolean
    Private strLogFile As String
    Private strSchedName As String
    Private strSchedOwner As String
    ''' <summary>
    ''' Keys both the tblReportParameters query and the tblSchedule row that FinishSchedule updates;
    ''' an unset value of 0 is used as-is in both statements.
    ''' </summary>
    Private intSchedID As Integer
    ''' <summary>
    ''' FinishSchedule writes dtNextRunNew to the schedule after a zero result and dtNextRunOld
    ''' after any non-zero result.
    ''' </summary>
    Private dtNextRunOld, dtNextRunNew As DateTime

    'Printing/Exporting 
    Private boolCommandLineStart As Boolean
    Private boolPrint As Boolean
    Private boolSelectPrinter As Boolean
    ''' <summary>
    ''' Copy count passed to PrintToPrinter, both in print mode and when printing after an export.
    ''' </summary>
    Private intPrintCopies As Integer 'Enter in Database as default = 1
    ''' <summary>
    ''' Left empty, the printer stored in the report is kept; a non-empty value overrides it before
    ''' each print.
    ''' </summary>
    Private strPrinterName As String
    Private strExportFile As String     'Enter in database as DEFAULT
    ''' <summary>
    ''' Built during export from the export folder plus a subfolder named from the report file; the
    ''' HTML steps read, clean and attach images relative to this path.
    ''' </summary>
    Private strExportFileHTML As String 'Used for HTML output. Location of HTML.rpt
    Private strExportFormat As String   'Enter in Database as DEFAULT
    ''' <summary>
    ''' Passed to clsReportExportProperties, which supplies the file extension, the Crystal format
    ''' type and whether the format counts as HTML.
    ''' </summary>
    Private intExportFormatID As Integer
    ''' <summary>
    ''' boolOverwrite False makes Check_FileName pick a numbered name instead of replacing an
    ''' existing file. boolDeleteExportedFile only has an effect when mail is still switched on at
    ''' the end of the export.
    ''' </summary>
    Private boolOverwrite, boolDeleteExportedFile As Boolean
    Private boolPromptForExportOptions As Boolean
    Private boolExportToTemp As Boolean 'Used when exporting and printing. The report will be exported to the Temp folder and deleted after printing.
    ''' <summary>
    ''' Only set through ExportAllPages, as its inverse; the page-range format options use it
    ''' together with the first and last page numbers.
    ''' </summary>
    Private boolUsePageRange As Boolean
    ''' <summary>
    ''' Sent to PrintToPrinter unconditionally, and to the export format options as the range
    ''' bounds; both stay 0 unless set.
    ''' </summary>
    Private intFirstPageNumber, intLastPageNumber As Integer
    Private boolCreateBookmarksFromGroupTree, boolRTFInsertPageBreaks, boolHTMLEnableSeparatedPages, boolHTMLHasPageNavigator, boolXMLAllowMultipleFiles As Boolean
    ''' <summary>
    ''' intExcelAreaType is matched against enumAreaType members. intExcelHeaderFooter 0, 1 or 2
    ''' picks once per report, on each page or none, and New leaves it at 0.
    ''' </summary>
    Private intExcelAreaType, intExcelHeaderFooter, intExcelConstantColumnWidth As Integer
    Private boolExcelConvertDateToString, boolExcelPageBreaks, boolExcelTabHasColumnHeadings, boolExcelUseConstantColumnWidth As Boolean
    Private boolExcelUseTabularFormat, boolExcelUseWorksheetFunctions, boolExcelShowGridlines, boolExcelDoExportImages As Boolean
    Private boolExcelDoExportObjectFormatting, boolExcelDoExportPageHeaderAndPageFooter, boolExcelDoMaintainColumnAlignment As Boolean
    Private boolExcelDoMaintainRelativeObjectPosition, boolExcelDoShowGroupOutlines, boolExcelDoSimplifyPageHeaders, boolExcelDoUseWorksheetFunctionsForSummaries As Boolean
    Private intUserDefinedCharactersPerInch, intNumberOfLinesPerPage As Integer
    ''' <summary>
    ''' Maps to the CSV SeparatorText, so the default "," goes between fields.
    ''' </summary>
    Private strCharFieldDelimiter As String
    ''' <summary>
    ''' Maps to the CSV Delimiter, so the default double quote wraps each value, giving rows such as
    ''' "a","b".
    ''' </summary>
    Private strCharStringDelimiter As String
    ''' <summary>
    ''' Both CSV options accept 0 (export), 1 (export isolated) or 2 (do not export); any other
    ''' value leaves the library default untouched.
    ''' </summary>
    Private intCsvGroupSectionsOption As Integer
    Private intCsvReportSectionsOption As Integer
    ''' <summary>
    ''' When set, non-HTML exports are replaced on disk by an encrypted copy ending in "ev".
    ''' </summary>
    Private boolEncryptFile As Boolean

    'Email
    Private boolMail As Boolean
    ''' <summary>
    ''' The body may contain &lt;ReportFile&gt;, &lt;ReportFileLink&gt;, &lt;ExportFile&gt; and
    ''' &lt;ExportFileLink&gt;, which are replaced in this field itself during a run.
    ''' </summary>
    Private strMailTo, strMailCc, strMailBcc, strMailSub, strMailText As String
    ''' <summary>
    ''' With an HTML export, the HTML page becomes the mail body with inline images; with any other
    ''' format, the exported file's text becomes the body.
    ''' </summary>
    Private boolEmbedHTML As Boolean
    Private strMailType As String 'Enter in Database as default = MAPI
    Private boolConfirmEmail As Boolean
    ''' <summary>
    ''' When True and the report returns zero rows, no mail is sent and the exported file is kept.
    ''' </summary>
    Private boolDontEmailEmpty As Boolean 'Enter in Database as default = false
    Private boolAttachReport As Boolean 'Enter in Database as default=True

    'Credentials and Optional Paramaters
    Private boolForceLogon As Boolean
    ''' <summary>
    ''' Passed to Check_Server_Conn_Scheduler before printing or exporting; the report parameters
    ''' are set before that check.
    ''' </summary>
    Private strDB_Server, strDB_DatabaseName, strDB_UserName, strDB_Password As String
    ''' <summary>
    ''' Extra parameter names, read by 1-based index; colParamValue must hold at least as many
    ''' items, with value N pairing with name N.
    ''' </summary>
    Private colParamName As New Collection
    Private colParamValue As New Collection

    'Results
    Private intResult As Int16 = 0
    ''' <summary>
    ''' These three are written only by the catch-all branch that sets result 5; otherwise they keep
    ''' their earlier values.
    ''' </summary>
    Private intErrorLine As Integer
    Private strErrorNum As String
    Private strErrorDesc As String

    ''' <summary>
    ''' Sets defaults so a schedule needs to supply only what differs: mode 0, manual run mode,
    ''' discard saved data, PDF format name, one copy, MAPI mail and attachments on.
    ''' </summary>
    Public Sub New()
        Dim objMisc As New BradaTo_Common.clsMiscFunctions
        ' The owner defaults to the current user; SchedOwner can replace it with any non-empty
        ' name, and the owner is then used for variable substitution, mail sending and copy
        ' targets.
        strSchedOwner = objMisc.CurrentUser()
        intMode = 0  'Default to Export
        strRunMode = "MAN" 'Default to Manual Run
        boolDiscardData = True
        strExportFormat = "Acrobat Format (PDF)"
        ' pstrDataPath is a shared global path; the log file name is only stored here.
        strLogFile = pstrDataPath & "\ReportLog.log"
        boolPrint = False
        intPrintCopies = 1
        boolMail = False
        strMailType = "MAPI"
        boolDontEmailEmpty = False
        boolAttachReport = True
        boolOverwrite = False
        boolUsePageRange = False
        boolDeleteExportedFile = False
        boolEncryptFile = False
        'clsReportExportProperties
        boolCreateBookmarksFromGroupTree = False
        boolRTFInsertPageBreaks = True
        boolHTMLEnableSeparatedPages = False
        boolHTMLHasPageNavigator = False
        boolXMLAllowMultipleFiles = True
        intExcelAreaType = 0
        intExcelConstantColumnWidth = 720
        boolExcelUseConstantColumnWidth = True
        boolExcelTabHasColumnHeadings = True
        boolExcelPageBreaks = True
        boolExcelDoExportImages = False
        boolExcelDoExportObjectFormatting = False
        boolExcelDoExportPageHeaderAndPageFooter = True
        boolExcelDoMaintainColumnAlignment = True
        boolExcelDoMaintainRelativeObjectPosition = False
        boolExcelDoShowGroupOutlines = False
        boolExcelDoSimplifyPageHeaders = True
        boolExcelDoUseWorksheetFunctionsForSummaries = False
        intUserDefinedCharactersPerInch = 12
        intNumberOfLinesPerPage = 60
        strCharFieldDelimiter = ","
        strCharStringDelimiter = """"
        intCsvGroupSectionsOption = 0
        intCsvReportSectionsOption = 0
    End Sub

#Region "PROPS"
    ''' <summary>
    ''' Numeric run outcome; ResultText turns it into text through the shared common report helper.
    ''' </summary>
    Public ReadOnly Property Result() As Int16
        Get
            Result = intResult
        End Get
    End Property
    ''' <summary>
    ''' Only meaningful when Result is 5, the general-error case.
    ''' </summary>
    Public ReadOnly Property ErrorLine() As Integer
        Get
            ErrorLine = intErrorLine
        End Get
    End Property
    Public ReadOnly Property ErrorNum() As String
        Get
            ErrorNum = strErrorNum
        End Get
    End Property
    Public ReadOnly Property ErrorDesc() As String
        Get
            ErrorDesc = strErrorDesc
        End Get
    End Property

    ''' <summary>
    ''' Set before RunReport; it must end in RPT, or the scheduled path does nothing but finish the
    ''' schedule.
    ''' </summary>
    Public WriteOnly Property ReportFileName() As String
        Set(ByVal Value As String)
            strReportFileName = Value
        End Set
    End Property
    Public WriteOnly Property Mode() As Integer
        Set(ByVal Value As Integer)
            intMode = Value
        End Set
    End Property
    Public WriteOnly Property RunMode() As String
        Set(ByVal Value As String)
            strRunMode = Value
        End Set
    End Property
    Public WriteOnly Property DiscardData() As Boolean
        Set(ByVal Value As Boolean)
            boolDiscardData = Value
        End Set
    End Property
    Public WriteOnly Property LogFile() As String
        Set(ByVal Value As String)
            strLogFile = Value
        End Set
    End Property
    Public WriteOnly Property SchedName() As String
        Set(ByVal Value As String)
            strSchedName = Value
        End Set
    End Property
    Public WriteOnly Property SchedOwner() As String
        Set(ByVal Value As String)
            ' An empty string is ignored, so the current user set in New stays as owner.
            If Value <> "" Then strSchedOwner = Value
        End Set
    End Property
    Public WriteOnly Property SchedID() As Integer
        Set(ByVal Value As Integer)
            intSchedID = Value
        End Set
    End Property
    Public WriteOnly Property NextRunNew() As Date
        Set(ByVal Value As Date)
            dtNextRunNew = Value
        End Set
    End Property
    Public WriteOnly Property NextRunOld() As Date
        Set(ByVal Value As Date)
            dtNextRunOld = Value
        End Set
    End Property

    'From the Print/Export Dialog
    Public WriteOnly Property CommandLineStart() As Boolean
        Set(ByVal Value As Boolean)
            boolCommandLineStart = Value
        End Set
    End Property
    Public WriteOnly Property PrintOut() As Boolean
        Set(ByVal Value As Boolean)
            boolPrint = Value
        End Set
    End Property
    Public WriteOnly Property SelectPrinter() As Boolean
        Set(ByVal Value As Boolean)
            boolSelectPrinter = Value
        End Set
    End Property
    Public WriteOnly Property PrintCopies() As Integer
        Set(ByVal Value As Integer)
            intPrintCopies = Value
        End Set
    End Property
    Public WriteOnly Property PrinterName() As String
        Set(ByVal Value As String)
            strPrinterName = Value
        End Set
    End Property
    Public WriteOnly Property ExportFile() As String
        Set(ByVal Value As String)
            strExportFile = Value
        End Set
    End Property
    Public WriteOnly Property ExportFormat() As String
        Set(ByVal Value As String)
            strExportFormat = Value
        End Set
    End Property
    Public WriteOnly Property ExportFormatIndex() As Integer
        Set(ByVal Value As Integer)
            intExportFormatID = Value
        End Set
    End Property
    Public WriteOnly Property ExportToTemp() As Boolean
        Set(ByVal Value As Boolean)
            boolExportToTemp = Value
        End Set
    End Property
    Public WriteOnly Property EncryptFile() As Boolean
        Set(ByVal Value As Boolean)
            boolEncryptFile = Value
        End Set
    End Property
    Public WriteOnly Property Overwrite() As Boolean
        Set(ByVal Value As Boolean)
            boolOverwrite = Value
        End Set
    End Property
    Public WriteOnly Property DeleteExportedFile() As Boolean
        Set(ByVal Value As Boolean)
            boolDeleteExportedFile = Value
        End Set
    End Property
    Public WriteOnly Property PromptForExportOptions() As Boolean
        Set(ByVal Value As Boolean)
            boolPromptForExportOptions = Value
        End Set
    End Property

    'CrystalDecisions.ReportSource.ExportOptions.FormatOptions
    Public WriteOnly Property ExportAllPages() As Boolean
        Set(ByVal Value As Boolean)
            ' Inverted into boolUsePageRange: True exports all pages, and False makes the first
            ' and last page numbers apply.
            If Value = True Then
                boolUsePageRange = False
            Else
                boolUsePageRange = True
            End If
        End Set
    End Property
    Public WriteOnly Property FirstPageNumber() As Integer
        Set(ByVal Value As Integer)
            intFirstPageNumber = Value
        End Set
    End Property
    Public WriteOnly Property LastPageNumber() As Integer
        Set(ByVal Value As Integer)
            intLastPageNumber = Value
        End Set
    End Property
    Public WriteOnly Property PDFCreateBookmarksFromGroupTree() As Boolean
        Set(ByVal Value As Boolean)
            boolCreateBookmarksFromGroupTree = Value
        End Set
    End Property
    Public WriteOnly Property RTFInsertPageBreaks() As Boolean
        Set(ByVal Value As Boolean)
            boolRTFInsertPageBreaks = Value
        End Set
    End Property
    Public WriteOnly Property HTMLEnableSeparatedPages() As Boolean
        Set(ByVal Value As Boolean)
            boolHTMLEnableSeparatedPages = Value
        End Set
    End Property
    Public WriteOnly Property HTMLHasPageNavigator() As Boolean
        Set(ByVal Value As Boolean)
            boolHTMLHasPageNavigator = Value
        End Set
    End Property
    Public WriteOnly Property XMLAllowMultipleFiles() As Boolean
        Set(ByVal Value As Boolean)
            boolXMLAllowMultipleFiles = Value
        End Set
    End Property
    Public WriteOnly Property ExcelAreaType() As Integer
        Set(ByVal Value As Integer)
            intExcelAreaType = Value
        End Set
    End Property
    Public WriteOnly Property ExcelHeaderFooter() As Integer
        Set(ByVal Value As Integer)
            intExcelHeaderFooter = Value
        End Set
    End Property
    Public WriteOnly Property ExcelConstantColumnWidth() As Integer
        Set(ByVal Value As Integer)
            intExcelConstantColumnWidth = Value
        End Set
    End Property
    Public WriteOnly Property ExcelConvertDateToString() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelConvertDateToString = Value
        End Set
    End Property
    Public WriteOnly Property ExcelPageBreaks() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelPageBreaks = Value
        End Set
    End Property
    Public WriteOnly Property ExcelTabHasColumnHeadings() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelTabHasColumnHeadings = Value
        End Set
    End Property
    Public WriteOnly Property ExcelUseConstantColumnWidth() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelUseConstantColumnWidth = Value
        End Set
    End Property
    Public WriteOnly Property ExcelUseTabularFormat() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelUseTabularFormat = Value
        End Set
    End Property
    Public WriteOnly Property ExcelUseWorksheetFunctions() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelUseWorksheetFunctions = Value
        End Set
    End Property
    Public WriteOnly Property ExcelShowGridlines() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelShowGridlines = Value
        End Set
    End Property
    Public WriteOnly Property ExcelDoExportImages() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelDoExportImages = Value
        End Set
    End Property
    Public WriteOnly Property ExcelDoExportObjectFormatting() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelDoExportObjectFormatting = Value
        End Set
    End Property
    Public WriteOnly Property ExcelDoExportPageHeaderAndPageFooter() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelDoExportPageHeaderAndPageFooter = Value
        End Set
    End Property
    Public WriteOnly Property ExcelDoMaintainColumnAlignment() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelDoMaintainColumnAlignment = Value
        End Set
    End Property
    Public WriteOnly Property ExcelDoMaintainRelativeObjectPosition() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelDoMaintainRelativeObjectPosition = Value
        End Set
    End Property
    Public WriteOnly Property ExcelDoShowGroupOutlines() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelDoShowGroupOutlines = Value
        End Set
    End Property
    Public WriteOnly Property ExcelDoSimplifyPageHeaders() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelDoSimplifyPageHeaders = Value
        End Set
    End Property
    Public WriteOnly Property ExcelDoUseWorksheetFunctionsForSummaries() As Boolean
        Set(ByVal Value As Boolean)
            boolExcelDoUseWorksheetFunctionsForSummaries = Value
        End Set
    End Property
    Public WriteOnly Property UserDefinedCharactersPerInch() As Integer
        Set(ByVal Value As Integer)
            intUserDefinedCharactersPerInch = Value
        End Set
    End Property
    Public WriteOnly Property NumberOfLinesPerPage() As Integer
        Set(ByVal Value As Integer)
            intNumberOfLinesPerPage = Value
        End Set
    End Property
    Public WriteOnly Property CharFieldDelimiter() As String
        Set(ByVal Value As String)
            strCharFieldDelimiter = Value
        End Set
    End Property
    Public WriteOnly Property CharStringDelimiter() As String
        Set(ByVal Value As String)
            strCharStringDelimiter = Value
        End Set
    End Property
    Public WriteOnly Property CsvGroupSectionsOption() As Integer
        Set(ByVal Value As Integer)
            intCsvGroupSectionsOption = Value
        End Set
    End Property
    Public WriteOnly Property CsvReportSectionsOption() As Integer
        Set(ByVal Value As Integer)
            intCsvReportSectionsOption = Value
        End Set
    End Property

    'Email
    Public WriteOnly Property Mail() As Boolean
        Set(ByVal Value As Boolean)
            boolMail = Value
        End Set
    End Property
    Public WriteOnly Property ConfirmEmail() As Boolean
        Set(ByVal Value As Boolean)
            boolConfirmEmail = Value
        End Set
    End Property
    Public WriteOnly Property MailTo() As String
        Set(ByVal Value As String)
            strMailTo = Value
        End Set
    End Property
    Public WriteOnly Property MailCc() As String
        Set(ByVal Value As String)
            strMailCc = Value
        End Set
    End Property
    Public WriteOnly Property MailBcc() As String
        Set(ByVal Value As String)
            strMailBcc = Value
        End Set
    End Property
    Public WriteOnly Property MailSubject() As String
        Set(ByVal Value As String)
            strMailSub = Value
        End Set
    End Property
    Public WriteOnly Property MailBody() As String
        Set(ByVal Value As String)
            strMailText = Value
        End Set
    End Property
    Public WriteOnly Property MailEmbedHTML() As Boolean
        Set(ByVal Value As Boolean)
            boolEmbedHTML = Value
        End Set
    End Property
    Public WriteOnly Property MailType() As String
        Set(ByVal Value As String)
            strMailType = Value
        End Set
    End Property
    Public WriteOnly Property DontEmailEmpty() As Boolean
        Set(ByVal Value As Boolean)
            boolDontEmailEmpty = Value
        End Set
    End Property
    Public WriteOnly Property AttachReport() As Boolean
        Set(ByVal Value As Boolean)
            boolAttachReport = Value
        End Set
    End Property

    'Credentials and Optional Parameters
    Public WriteOnly Property ForceLogon() As Boolean
        Set(ByVal Value As Boolean)
            boolForceLogon = Value
        End Set
    End Property
    Public WriteOnly Property DB_Server() As String
        Set(ByVal Value As String)
            strDB_Server = Value
        End Set
    End Property
    Public WriteOnly Property DB_DatabaseName() As String
        Set(ByVal Value As String)
            strDB_DatabaseName = Value
        End Set
    End Property
    Public WriteOnly Property DB_UserName() As String
        Set(ByVal Value As String)
            strDB_UserName = Value
        End Set
    End Property
    Public WriteOnly Property DB_Password() As String
        Set(ByVal Value As String)
            strDB_Password = Value
        End Set
    End Property
    ''' <summary>
    ''' Replaces the whole collection rather than adding to it; order matters because values are
    ''' paired by index.
    ''' </summary>
    Public WriteOnly Property ParamName() As Collection
        Set(ByVal Value As Collection)
            colParamName = Value
        End Set
    End Property
    ''' <summary>
    ''' Values go through Replace_Variables for the schedule owner before they are applied.
    ''' </summary>
    Public WriteOnly Property ParamValue() As Collection
        Set(ByVal Value As Collection)
            colParamValue = Value
        End Set
    End Property
#End Region

#Region "METHODS"
    ''' <summary>
    ''' RunMode "MAN" goes to Run_Report; any other run mode goes to the scheduled path, which also
    ''' updates the schedule row.
    ''' </summary>
    Public Sub RunReport()
        If strRunMode = "MAN" Then
            Run_Report()
        Else
            Run_Report_Sched()
        End If
    End Sub
    ''' <summary>
    ''' Also used by ReportLog and FinishSchedule, so the logged and stored text always matches the
    ''' current intResult.
    ''' </summary>
    Public Function ResultText() As String
        Dim objReportCommon As New BradaTo_Common.clsReport_Common
        Return objReportCommon.ResultText(intResult)
    End Function
#End Region

#Region "PRIVATE METHODS"
    Private Sub Run_Report()
    End Sub

    ''' <summary>
    ''' Loads, parameterises and prints or exports the report, mapping each failure to a result
    ''' code. It then logs the run, closes the report when the mode is above 0, and calls
    ''' FinishSchedule, even when the file name was rejected.
    ''' </summary>
    Private Sub Run_Report_Sched()
        Dim intMailResult, v As Integer
        Dim strParamName As String = ""
        Dim strParamValue As String = ""
        Dim strFileExt As String = ""
        Dim boolResult As Boolean
        Dim objINI As New BradaTo_Common.clsINI
        Dim objMisc As New BradaTo_Common.clsMiscFunctions
        Dim objReportCommon As New BradaTo_Common.clsReport_Common
        Dim objReportParams As New BradaTo_Common.clsReportParameters
        Dim objReportX As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim objMailRpt As BradaTo_Common.clsSendMail
        Dim objVars As New BradaTo_Common.clsVariables
        Dim objDB As New BradaTo_Common.clsDatabase
        Dim objImage As Object
        Dim strArrayLocations() As String
        Dim strReportImage As String
        Rem Get tblReportParameters contents
        Dim dA As SqlCeDataAdapter
        Dim dT As DataTable
        Dim dR As DataRow

        Try
            ' A name that is empty or has no RPT ending skips all report work; intResult keeps its
            ' value, no log row is written, and FinishSchedule still runs.
            If strReportFileName <> "" And strReportFileName.ToUpper.EndsWith("RPT") = True Then
                ' Expands the <PATH> token so the existence check and Load see the real location.
                strReportFileName = objMisc.Rep_Path_Var(strReportFileName, "", "<PATH>")
                'Check to see if the to-be-opened report actually exists.
                If My.Computer.FileSystem.FileExists(strReportFileName) Then
                    ' A missing file sets result 1 in the Else branch below.
                    objReportX.Load(strReportFileName)

                    'If report uses saved data as the source, use the static data, otherwise refresh the report.
                    If boolDiscardData Then
                        ' Turning off saved data before Refresh makes the report fetch live data
                        ' instead of using what was stored in the .rpt.
                        objReportX.ReportOptions.EnableSaveDataWithReport = False
                        objReportX.Refresh()
                    End If

                    'Set the Report Parameters
                    dA = New SqlCeDataAdapter("SELECT ParamNum,ParamVal FROM tblReportParameters WHERE SchedID=" & intSchedID & " ORDER BY SortOrder,ID", objDB.ReportSDF)
                    dT = New DataTable
                    dA.Fill(dT)
                    Rem Loop thru all parameters returned from dataset.
                    For Each dR In dT.Rows
                        strParamName = dR("ParamNum").ToString
                        ' Stored values may contain variables, which are resolved per owner at run
                        ' time.
                        strParamValue = objVars.Replace_Variables(dR("ParamVal").ToString, strSchedOwner)

                        ' A failed parameter sets result 3 but the loop goes on, so the remaining
                        ' parameters are still applied.
                        If objReportParams.Set_Report_Params(objReportX, strParamName, strParamValue) = False Then
                            intResult = 3
                        End If
                    Next

                    'Set the remaining parameters which include the manual run parameters.
                    For v = 1 To colParamName.Count
                        ' Applied after the saved rows, so these collection parameters are set
                        ' last.
                        If objReportParams.Set_Report_Params(objReportX, colParamName.Item(v).ToString, objVars.Replace_Variables(colParamValue.Item(v).ToString, strSchedOwner)) = False Then
                            intResult = 3
                        End If
                    Next

                    'perform ANY aditional crystal report functions here.
                    Select Case intMode
                        ' Mode 0 adds nothing; the report has already been loaded, refreshed if
                        ' requested and parameterised.
                        Case 0 'Refresh Report So Data Is Current
                        Case 1 'Print Report
                            ' VB's Or evaluates both sides, so the connection check runs even when
                            ' saved data is kept. Printing goes ahead if the check passes or
                            ' boolDiscardData is False; otherwise result 7 is set.
                            If Check_Server_Conn_Scheduler(objReportX, strDB_Server, strDB_DatabaseName, strDB_UserName, strDB_Password, intSchedID, strReportFileName) = True Or boolDiscardData = False Then
                                If strPrinterName <> "" Then objReportX.PrintOptions.PrinterName = strPrinterName
                                ' The False argument asks for uncollated copies, and the page
                                ' numbers are passed as set, 0 by default.
                                objReportX.PrintToPrinter(intPrintCopies, False, intFirstPageNumber, intLastPageNumber)
                            Else
                                intResult = 7
                            End If
                        Case 2 'Export Report
                            If Check_Server_Conn_Scheduler(objReportX, strDB_Server, strDB_DatabaseName, strDB_UserName, strDB_Password, intSchedID, strReportFileName) = True Or boolDiscardData = False Then
                                ' Supplies the extension, the format type and the HTML flag for
                                ' the chosen format index.
                                Dim objExpProps As New BradaTo_Common.clsReportExportProperties(intExportFormatID)
                                strFileExt = objExpProps.FileExtension
                                boolResult = False
                                'Parse Export Paths
                                If strExportFile.Contains("|") Then
                                    ' For example "C:\Out\a.pdf|D:\Copies" writes the export to
                                    ' C:\Out\a.pdf after <PATH> expansion, while the whole array,
                                    ' with the unexpanded first entry in slot 0, goes later to
                                    ' CopyExportFiles with the extension and owner.
                                    strArrayLocations = strExportFile.Split(CChar("|"))
                                    strExportFile = objMisc.Rep_Path_Var(strArrayLocations(0), "", "<PATH>")
                                Else
                                    strExportFile = objMisc.Rep_Path_Var(strExportFile, "", "<PATH>")
                                    ' Without a separator the array gets two slots: slot 0 is ""
                                    ' and slot 1 stays Nothing, so CopyExportFiles always receives
                                    ' an array.
                                    ReDim strArrayLocations(1)
                                    strArrayLocations(0) = ""
                                End If
                                ' Variables are resolved after path expansion, so a URL or path
                                ' can include owner-specific values.
                                strExportFile = objVars.Replace_Variables(strExportFile, strSchedOwner)
                                Dim objFTP As New BradaTo_Common.clsFTPUpload
                                Dim boolFTPUpload As Boolean = False
                                Dim strFTPUploadFile As String = ""
                                ' For an FTP target the export is first written to the temp folder
                                ' under the URL's file name; the upload further down sends that
                                ' local file to the remembered URL.
                                If strExportFile.StartsWith("ftp://") Then
                                    boolFTPUpload = True
                                    strFTPUploadFile = strExportFile
                                    strExportFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & objFTP.GetFileName(strFTPUploadFile)
                                End If
                                Dim boolHTTPUpload As Boolean = False
                                Dim strHTTPUploadFile As String = ""
                                'Now some uploads to HTTP sites will work with HTTP, some with either HTTP or HTTPS, but some 
                                'REQUIRE HTTPS. Therefore I will specifically look for HTTPS as well. This HTTP check will catch both.
                                If strExportFile.StartsWith("http://") Or strExportFile.StartsWith("https://") Then
                                    ' The same temp-file approach is used for web targets, and the
                                    ' file name is still taken with the FTP helper's GetFileName.
                                    boolHTTPUpload = True
                                    strHTTPUploadFile = strExportFile
                                    strExportFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & objFTP.GetFileName(strHTTPUploadFile)
                                End If
                                ' For example, "C:\Out\Sales" with extension "pdf" becomes
                                ' "C:\Out\Sales.pdf". A name already ending in the format
                                ' extension, .tmp, .txt or .xml is kept as is, even if that suffix
                                ' differs from the format.
                                If strExportFile.EndsWith(strFileExt) = False And strExportFile.EndsWith(".tmp") = False And strExportFile.EndsWith(".txt") = False And strExportFile.EndsWith(".xml") = False Then
                                    strExportFile = strExportFile & "." & strFileExt
                                End If
                                ' Computed before Check_FileName, so it uses the name as
                                ' requested, not any numbered variant chosen for the export file.
                                strExportFileHTML = objMisc.GetPath(strExportFile) & objMisc.GetFileName(strReportFileName, True) & "\" & objMisc.GetFileName(strExportFile)
                                ' Creates the target folder if needed before the export writes
                                ' into it.
                                objMisc.CheckDir(strExportFile)
                                ' Without overwrite, an existing file leads to a numbered name;
                                ' everything after this, including the HTML format options, uses
                                ' the adjusted name.
                                If boolOverwrite = False Then strExportFile = objMisc.Check_FileName(strExportFile, "NUM")
                                Dim objDiskOpt As New CrystalDecisions.Shared.DiskFileDestinationOptions
                                objDiskOpt.DiskFileName = strExportFile
                                'Designate Export Options
                                Dim expOptions As New CrystalDecisions.Shared.ExportOptions
                                With expOptions
                                    .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                                    .ExportDestinationOptions = objDiskOpt
                                    .ExportFormatType = objExpProps.FormatType
                                    ' SetReportFormatOptions reads the class fields and
                                    ' strExportFile as it stands here, and gives Nothing for
                                    ' unlisted formats or when it fails.
                                    .ExportFormatOptions = SetReportFormatOptions(objExpProps.FormatType)
                                End With
                                ' Old image files from an earlier HTML export are removed first,
                                ' so later attachments only come from this run.
                                If objExpProps.IsHTML = True Then objReportCommon.RemoveImageFiles(strExportFileHTML)
                                objReportX.Export(expOptions)

                                ' An RTF-type export written under a non-.rtf name (for example a
                                ' .txt target) is converted in place to plain text.
                                If (objExpProps.FormatType = CrystalDecisions.[Shared].ExportFormatType.RichText Or objExpProps.FormatType = CrystalDecisions.[Shared].ExportFormatType.EditableRTF) And Not strExportFile.ToLower.EndsWith(".rtf") Then
                                    Dim objRtfEncode As New BradaTo_Common.clsEncodeTxtFile
                                    With objRtfEncode
                                        .FileName = strExportFile
                                        .Rtf_to_Txt()
                                    End With
                                End If

                                'Encrypt File If Set to True.
                                Dim objCrypt As New BradaTo_Common.clsEncrypt
                                ' HTML exports are never encrypted, because their images are
                                ' separate files next to the page.
                                If boolEncryptFile And Not objExpProps.IsHTML Then
                                    Dim s_EncKey As String
                                    ' The stored key is held encrypted in the settings INI and is
                                    ' decrypted before use.
                                    s_EncKey = objINI.ReadINI(pstrSettings, "Security", "EncKey", "")
                                    If s_EncKey <> "" Then
                                        s_EncKey = objCrypt.Decrypt_String(s_EncKey)
                                    Else
                                        ' When the INI holds no key, a fixed key built into this
                                        ' code is used instead.
                                        s_EncKey = "ENCRYPTION_KEY_PLACEHOLDER"
                                    End If
                                    ' For example "Sales.pdf" is encrypted into "Sales.pdfev" and
                                    ' the plain file is deleted. From here on the mail, copy,
                                    ' upload and delete steps work with the encrypted file.
                                    objCrypt.Encrypt_File(strExportFile, strExportFile & "ev", s_EncKey)
                                    My.Computer.FileSystem.DeleteFile(strExportFile)
                                    strExportFile = strExportFile & "ev"
                                End If

                                'Print Report to Currently Printer or selected printer (Add Option)
                                If boolPrint = True Then
                                    ' In export mode, printing is an extra step after the file has
                                    ' been written and uses the same copies and page numbers as
                                    ' print mode.
                                    If strPrinterName <> "" Then objReportX.PrintOptions.PrinterName = strPrinterName
                                    objReportX.PrintToPrinter(intPrintCopies, False, intFirstPageNumber, intLastPageNumber)
                                End If

                                ' Rows.Count reflects the refreshed or saved data. Switching mail
                                ' off here also keeps the export file from being deleted later.
                                If boolDontEmailEmpty And objReportX.Rows.Count = 0 Then boolMail = False
                                If boolMail = True Then
                                    objMailRpt = New BradaTo_Common.clsSendMail
                                    With objMailRpt
                                        ' The mail is sent as the schedule owner, using the
                                        ' configured mail type, MAPI by default.
                                        .EmailUser = strSchedOwner
                                        .MailType = strMailType

                                        Rem Replace variables in mail subject
                                        .MailTo = strMailTo
                                        .MailCc = strMailCc
                                        .MailBcc = strMailBcc
                                        .MailSubject = objVars.Replace_Variables(strMailSub, strSchedOwner)
                                        Rem Add report and export paths for emails
                                        strMailText = strMailText.Replace("<ReportFile>", strReportFileName)
                                        strMailText = strMailText.Replace("<ReportFileLink>", "<a href=" & Chr(34) & strReportFileName & Chr(34) & ">" & strReportFileName & "</a>")
                                        strMailText = strMailText.Replace("<ExportFile>", strExportFile)
                                        strMailText = strMailText.Replace("<ExportFileLink>", "<a href=" & Chr(34) & strExportFile & Chr(34) & ">" & strExportFile & "</a>")
                                        Rem Replace variables in mail body
                                        .MailBody = objVars.Replace_Variables(strMailText, strSchedOwner)
                                        .ConfirmEmail = boolConfirmEmail
                                        ' Embedding replaces attachments entirely; AttachReport is
                                        ' only considered when nothing is embedded.
                                        If boolEmbedHTML Then
                                            If objExpProps.IsHTML Then
                                                strReportImage = objMisc.GetFileName(strExportFile, True) & "_"
                                                ' Image references are rewritten to content IDs. For
                                                ' example, for "Sales.htm", "images/Sales_1.jpg"
                                                ' becomes "cid:Sales_1.jpg", and each listed image
                                                ' is attached under its CID so the mail client shows
                                                ' it inline.
                                                .MailBodyHTML = objMisc.ReadFileText(strExportFileHTML).Replace("images/" & strReportImage, "cid:" & strReportImage)
                                                For Each objImage In objReportCommon.ListImageFiles(strExportFileHTML)
                                                    .AddAttachmentCID = objImage.ToString
                                                Next
                                            Else
                                                ' A non-HTML export is read as text and overrides
                                                ' the body built above.
                                                .MailBody = objMisc.ReadFileText(strExportFile)
                                            End If
                                        Else
                                            ' HTML images are attached alongside the page even
                                            ' when AttachReport is False, so the report page is
                                            ' not sent without its images.
                                            If boolAttachReport Then .AddAttachment = strExportFile
                                            If objExpProps.IsHTML Then
                                                For Each objImage In objReportCommon.ListImageFiles(strExportFileHTML)
                                                    .AddAttachment = objImage.ToString
                                                Next
                                            End If
                                        End If
                                        ' Runs unattended, so mail errors are reported through
                                        ' Result instead of message boxes.
                                        .ShowErrorMessages = False
                                        .SendMail()
                                        ' Any non-zero mail result later becomes overall result 4,
                                        ' provided no other code was set.
                                        intMailResult = .Result
                                    End With
                                End If

                                'If Additional Export Paths were selected, copy the export file(s)
                                objReportCommon.CopyExportFiles(strArrayLocations, strFileExt, strSchedOwner)

                                'If FTP Upload path chosen, copy the file over
                                If boolFTPUpload Then
                                    ' Copies to extra locations happen before uploads; a failed
                                    ' FTP upload sets 11 without stopping the web upload or the
                                    ' delete step.
                                    If objFTP.UploadFTPFile(strFTPUploadFile, strExportFile) = False Then
                                        intResult = 11
                                    End If
                                End If

                                'If HTTPS/HTTP Upload path chosen, upload/"copy" the file over
                                If boolHTTPUpload Then
                                    Try
                                        ' An upload exception is caught here so it sets 12 without
                                        ' reaching the outer handlers.
                                        My.Computer.Network.UploadFile(strExportFile, strHTTPUploadFile)
                                    Catch ex As Exception
                                        intResult = 12
                                    End Try
                                End If
                                'Delete Report Export File and corresponding HTML image file (if applicable)
                                If boolMail And boolDeleteExportedFile Then
                                    ' Deletion happens only when mail was actually attempted and
                                    ' DeleteExportedFile is set, after all copies and uploads have
                                    ' used the file.
                                    If My.Computer.FileSystem.FileExists(strExportFile) Then
                                        My.Computer.FileSystem.DeleteFile(strExportFile)
                                    End If
                                    ' Clears the HTML image files too, matching the attachments
                                    ' sent by the mail step.
                                    If objExpProps.IsHTML Then objReportCommon.RemoveImageFiles(strExportFileHTML)
                                End If
                            Else
                                intResult = 7
                            End If
                    End Select

                    'If result has Warning value but succeeds, set result based on enum value
                    If intResult = 0 Then
                        ' Only a run with no other code can be downgraded to 4 by a mail failure;
                        ' intMailResult stays 0 when no mail was sent.
                        If intMailResult = 0 Then
                            intResult = 0
                        Else
                            intResult = 4
                        End If
                    End If
                Else
                    ' The path passed the RPT check but no file exists there after <PATH>
                    ' expansion.
                    intResult = 1
                End If
            End If
        Catch CR_ParamException As CrystalDecisions.CrystalReports.Engine.ParameterFieldException
            ' Crystal's own exception types map to distinct codes: parameter 3, logon 7, formula
            ' 8, print 9, subreport 10.
            intResult = 3
        Catch CRLogOnex As CrystalDecisions.CrystalReports.Engine.LogOnException
            intResult = 7
        Catch CR_FormulaEx As CrystalDecisions.CrystalReports.Engine.FormulaException
            intResult = 8
        Catch CR_PrintEx As CrystalDecisions.CrystalReports.Engine.PrintException
            intResult = 9
        Catch CR_SubReportEx As CrystalDecisions.CrystalReports.Engine.SubreportException
            intResult = 10
        Catch ioex As IO.IOException
            ' File system errors while loading, exporting, encrypting or deleting map to 2.
            intResult = 2
        Catch ex As Exception
            ' Remaining errors are sorted by the VB Err number: that specific negative code maps
            ' to 2, 9 to 3 and 13 to 6.
            If Err.Number = -2147206452 Then
                intResult = 2
            ElseIf Err.Number = 9 Then
                intResult = 3
            ElseIf Err.Number = 13 Then
                intResult = 6
            Else
                ' Anything else is result 5, and only this branch stores the description, number
                ' and Erl value for the error properties.
                intResult = 5
                strErrorDesc = Err.Description
                strErrorNum = Err.Number.ToString
                intErrorLine = Erl()
            End If
        End Try
        ' Logged after the result is final and before cleanup; True marks the row as coming from
        ' the scheduler.
        If strReportFileName <> "" AndAlso strReportFileName.ToUpper.EndsWith("RPT") Then ReportLog(strReportFileName, True)

        Try
            'Close Open Report and other objects in memory
            If intMode > 0 Then

                ' In mode 0 this block is skipped and the report is not closed here; errors during
                ' closing are ignored.
                objReportX.Close()
                objReportX = Nothing
                objMailRpt = Nothing

            End If
        Catch ex As Exception
        End Try

        'If this is a scheduled report, finish other schedule related tasks
        FinishSchedule()
    End Sub

    ''' <summary>
    ''' Builds the Crystal format options object for the given export type from this instance's
    ''' settings. Page ranges use boolUsePageRange with the first and last page numbers. Unlisted
    ''' types and any exception give Nothing, which is then passed straight to the export.
    ''' </summary>
    Private Function SetReportFormatOptions(ByVal expFormatType As CrystalDecisions.Shared.ExportFormatType) As CrystalDecisions.Shared.ExportFormatOptions
        Dim objMisc As BradaTo_Common.clsMiscFunctions
        Try
            objMisc = New BradaTo_Common.clsMiscFunctions
            Select Case expFormatType
                ' PDF honours the group-tree bookmark flag in addition to the page range.
                Case CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                    Dim formatOpts As New CrystalDecisions.Shared.PdfFormatOptions
                    With formatOpts
                        .CreateBookmarksFromGroupTree = boolCreateBookmarksFromGroupTree
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return formatOpts
                ' The folder and file name come from strExportFile after the export path has been
                ' finalised, so the HTML output lands next to the chosen export file.
                Case CrystalDecisions.Shared.ExportFormatType.HTML40
                    Dim htmlFormatOpts As New CrystalDecisions.Shared.HTMLFormatOptions
                    With htmlFormatOpts
                        .HTMLBaseFolderName = objMisc.GetPath(strExportFile)
                        .HTMLFileName = objMisc.GetFileName(strExportFile)
                        .HTMLEnableSeparatedPages = boolHTMLEnableSeparatedPages
                        .HTMLHasPageNavigator = boolHTMLHasPageNavigator
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return htmlFormatOpts
                ' Word uses the shared PDF/RTF/Word options and only carries the page range.
                Case CrystalDecisions.Shared.ExportFormatType.WordForWindows
                    Dim formatOpts As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    With formatOpts
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return formatOpts
                ' Plain RichText also carries only the page range; the text conversion afterwards
                ' is decided by the file name.
                Case CrystalDecisions.Shared.ExportFormatType.RichText
                    Dim RtfFormatOpts As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    With RtfFormatOpts
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return RtfFormatOpts
                Case CrystalDecisions.Shared.ExportFormatType.EditableRTF
                    ' Editable RTF adds the page-break flag, which New defaults to True.
                    Dim RtfFormatOpts As New CrystalDecisions.Shared.EditableRTFExportFormatOptions
                    With RtfFormatOpts
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                        .InsertPageBreaks = boolRTFInsertPageBreaks
                    End With
                    Return RtfFormatOpts
                ' CSV always uses standard export mode; only the separators and the two section
                ' options vary.
                Case CrystalDecisions.Shared.ExportFormatType.CharacterSeparatedValues
                    Dim formatOpts As New CrystalDecisions.Shared.CharacterSeparatedValuesFormatOptions
                    With formatOpts
                        .Delimiter = strCharStringDelimiter
                        .SeparatorText = strCharFieldDelimiter
                        .ExportMode = CrystalDecisions.Shared.CsvExportMode.Standard
                        'Export Group Sections
                        Select Case intCsvGroupSectionsOption
                            ' Values outside 0 to 2 skip every Case, so the option keeps its
                            ' library default.
                            Case 0
                                .GroupSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.Export
                            Case 1
                                .GroupSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.ExportIsolated
                            Case 2
                                .GroupSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.DoNotExport
                        End Select
                        'Export Report Sections
                        Select Case intCsvReportSectionsOption
                            Case 0
                                .ReportSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.Export
                            Case 1
                                .ReportSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.ExportIsolated
                            Case 2
                                .ReportSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.DoNotExport
                        End Select
                    End With
                    Return formatOpts
                Case CrystalDecisions.Shared.ExportFormatType.Excel
                    Dim formatOpts As New CrystalDecisions.Shared.ExcelFormatOptions
                    With formatOpts
                        ' 0 exports page headers and footers once per report, 1 on each page, and
                        ' 2 leaves them out.
                        Select Case intExcelHeaderFooter
                            Case 0
                                .ExportPageHeadersAndFooters = CrystalDecisions.Shared.ExportPageAreaKind.OncePerReport
                            Case 1
                                .ExportPageHeadersAndFooters = CrystalDecisions.Shared.ExportPageAreaKind.OnEachPage
                            Case 2
                                .ExportPageHeadersAndFooters = CrystalDecisions.Shared.ExportPageAreaKind.NoPageArea
                        End Select
                        ' Only enumAreaType members are handled; any other stored value leaves the
                        ' library's area type unchanged.
                        Select Case intExcelAreaType
                            Case enumAreaType.Detail
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.Detail
                            Case enumAreaType.GroupFooter
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.GroupFooter
                            Case enumAreaType.GroupHeader
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.GroupHeader
                            Case enumAreaType.PageFooter
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.PageFooter
                            Case enumAreaType.PageHeader
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.PageHeader
                            Case enumAreaType.ReportFooter
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.ReportFooter
                            Case enumAreaType.ReportHeader
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.ReportHeader
                            Case enumAreaType.WholeReport
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.WholeReport
                        End Select
                        ' Gridlines, date conversion and page breaks apply only to the formatted
                        ' Excel export, not to the data-only branch below.
                        .ConvertDateValuesToString = boolExcelConvertDateToString
                        .ExcelUseConstantColumnWidth = boolExcelUseConstantColumnWidth
                        .ExcelConstantColumnWidth = intExcelConstantColumnWidth
                        .ExcelTabHasColumnHeadings = boolExcelTabHasColumnHeadings
                        .ExportPageBreaksForEachPage = boolExcelPageBreaks
                        .ShowGridLines = boolExcelShowGridlines
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return formatOpts
                Case CrystalDecisions.Shared.ExportFormatType.ExcelRecord
                    ' Data-only Excel uses its own set of flags (images, formatting, alignment,
                    ' outlines, summaries), and page-range settings are not applied here.
                    Dim formatOpts As New CrystalDecisions.Shared.ExcelDataOnlyFormatOptions
                    With formatOpts
                        Select Case intExcelAreaType
                            Case enumAreaType.Detail
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.Detail
                            Case enumAreaType.GroupFooter
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.GroupFooter
                            Case enumAreaType.GroupHeader
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.GroupHeader
                            Case enumAreaType.PageFooter
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.PageFooter
                            Case enumAreaType.PageHeader
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.PageHeader
                            Case enumAreaType.ReportFooter
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.ReportFooter
                            Case enumAreaType.ReportHeader
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.ReportHeader
                            Case enumAreaType.WholeReport
                                .ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.WholeReport
                        End Select
                        .ExcelUseConstantColumnWidth = boolExcelUseConstantColumnWidth
                        .ExcelConstantColumnWidth = intExcelConstantColumnWidth
                        .ExportImages = boolExcelDoExportImages
                        .ExportObjectFormatting = boolExcelDoExportObjectFormatting
                        .ExportPageHeaderAndPageFooter = boolExcelDoExportPageHeaderAndPageFooter
                        .MaintainColumnAlignment = boolExcelDoMaintainColumnAlignment
                        .MaintainRelativeObjectPosition = boolExcelDoMaintainRelativeObjectPosition
                        .ShowGroupOutlines = boolExcelDoShowGroupOutlines
                        .SimplifyPageHeaders = boolExcelDoSimplifyPageHeaders
                        .UseWorksheetFunctionsForSummaries = boolExcelDoUseWorksheetFunctionsForSummaries
                    End With
                    Return formatOpts
                ' Text export uses characters per inch and lines per page, defaulting to 12 and
                ' 60.
                Case CrystalDecisions.Shared.ExportFormatType.Text
                    Dim formatOpts As New CrystalDecisions.Shared.TextFormatOptions
                    With formatOpts
                        .CharactersPerInch = intUserDefinedCharactersPerInch
                        .LinesPerPage = intNumberOfLinesPerPage
                    End With
                    Return formatOpts
                ' XML gets a fresh options object with no settings changed.
                Case CrystalDecisions.Shared.ExportFormatType.Xml
                    Dim formatOpts As New CrystalDecisions.Shared.XmlExportFormatOptions
                    With formatOpts
                    End With
                    Return formatOpts
                ' Any other format gets no format options; the export then runs with only the
                ' destination and format type set.
                Case Else
                    Return Nothing
            End Select
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes one row to tblReportLog for the finished run, filtered by the LogLevel INI setting;
    ''' any failure is swallowed so logging never changes the result.
    ''' </summary>
    Private Sub ReportLog(ByVal strReportFile As String, Optional ByRef boolScheduler As Boolean = False)
        Dim boolWriteLog As Boolean
        Dim objINI As New BradaTo_Common.clsINI
        Dim objMisc As New BradaTo_Common.clsMiscFunctions
        Dim strWinUser, strSchedReportName As String
        Dim objDB As BradaTo_Common.clsDatabase
        ' Missing settings default to "3". Level 0 logs nothing, 1 logs only a zero result, 2 only
        ' a non-zero result, and 3 or any other value logs everything.
        Dim s_LogLevel As String = objINI.ReadINI(pstrSettings, "Options", "LogLevel", "3")

        Select Case s_LogLevel
            Case "0"
                boolWriteLog = False
            Case "1"
                If intResult = 0 Then
                    boolWriteLog = True
                End If
            Case "2"
                If intResult > 0 Then
                    boolWriteLog = True
                End If
            Case "3"
                boolWriteLog = True
            Case Else
                boolWriteLog = True
        End Select

        Try
            If boolWriteLog Then
                'Set Scheduler User
                strWinUser = objMisc.CurrentUser
                ' When running as the SYSTEM account, the entry names the schedule owner, for
                ' example "SVC - jdoe".
                If strWinUser = "SYSTEM" Then strWinUser = "SVC - " & strSchedOwner

                'Set Report Name
                If strSchedName = "" Then
                    ' With no schedule name only the file name is logged; otherwise it is
                    ' combined, for example "Daily Sales (Sales.rpt)".
                    strSchedReportName = objMisc.GetFileName(strReportFile)
                Else
                    strSchedReportName = strSchedName & " (" & objMisc.GetFileName(strReportFile) & ")"
                End If

                objDB = New BradaTo_Common.clsDatabase
                ' Single quotes are doubled in every text value. CInt(True) is -1 in VB, so
                ' scheduler rows store -1 in Scheduler.
                objDB.ExecuteSQL_CE(objDB.ReportSDF, "INSERT INTO tblReportLog (ReportName,ResultCode,ResultText,Scheduler,WinUser)VALUES(N'" & _
                    strSchedReportName.Replace("'", "''") & "'," & intResult & ",N'" & ResultText.Replace("'", "''") & "'," & CInt(boolScheduler) _
                    & ",N'" & strWinUser.Replace("'", "''") & "')")
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Updates the tblSchedule row after each scheduled run and logs the outcome. A zero result
    ''' resets ErrCnt and moves NextRun forward; any non-zero result, including mail-only failures,
    ''' increments ErrCnt and keeps the old next-run time.
    ''' </summary>
    Private Sub FinishSchedule()
        Dim objLogFile As New BradaTo_Common.clsLogFile
        Try
            Dim strSQL_EXEC As String
            If intResult = 0 Then
                ' The date is joined into the SQL text through VB's implicit Date-to-String
                ' conversion, which follows the current culture.
                strSQL_EXEC = "UPDATE tblSchedule SET ErrCnt=0,LastResult=N'" & ResultText.Replace("'", "''") & "',NextRun=N'" & dtNextRunNew & "' WHERE ID=" & intSchedID.ToString
                objLogFile.ServiceLog(vbTab & "Next Run: " & dtNextRunNew.ToString, enumLogImportance.DeepDetail)
            Else
                ' Uses dtNextRunOld so a failed run keeps its previous next-run time, and ErrCnt
                ' counts consecutive failures until a success resets it.
                strSQL_EXEC = "UPDATE tblSchedule SET ErrCnt=ErrCnt+1,LastResult=N'" & ResultText.Replace("'", "''") & "',NextRun=N'" & dtNextRunOld & "' WHERE ID=" & intSchedID.ToString
                objLogFile.ServiceLog(vbTab & "Next Run: " & dtNextRunOld.ToString, enumLogImportance.DeepDetail)
            End If

            Dim objDB As New BradaTo_Common.clsDatabase
            objDB.ExecuteSQL_CE(objDB.ReportSDF, strSQL_EXEC)

            ' Logged at StartStopErrors level, so the result line appears even when detail logging
            ' is off.
            objLogFile.ServiceLog(vbTab & "RESULT: " & ResultText & " (" & Now.TimeOfDay.ToString & ")", enumLogImportance.StartStopErrors)
            ' Set only after the database update succeeds; if the update throws, the flag stays as
            ' it was and the error is logged instead.
            pboolSchedComplete = True
        Catch ex As Exception
            ' The third argument marks this log entry as an error; the exception does not
            ' propagate beyond this method.
            objLogFile.ServiceLog("ERROR(FinishSchedule): " & ex.Message, enumLogImportance.StartStopErrors, True)
        End Try
    End Sub

#End Region
End Class
