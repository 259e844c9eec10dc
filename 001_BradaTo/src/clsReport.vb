' Loads a Crystal Reports .rpt file and, depending on Mode, shows it in a viewer, prints it or
' exports it to disk, then records the outcome. A caller sets the write-only properties, calls
' RunReport, and reads Result, ResultText and the Error properties. When RunMode is "MAN", the
' interactive path runs: it prompts with dialogs and reports problems in message boxes. Any other
' RunMode runs the scheduled path, which applies stored and command-line parameters, turns
' failures into numeric result codes, and can mail, copy or upload the export. Both paths write to
' the log through ReportLog. The scheduled export gets its per-format settings from
' SetReportFormatOptions.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports System.Drawing.Printing
Imports BradaTo_Common

Public Class clsReport
    ''' <summary>
    ''' Path of the .rpt file to run. Both run paths overwrite it with the result of Rep_Path_Var,
    ''' so later steps use the expanded path: logging, the recent list, the mail placeholders and
    ''' the HTML folder name.
    ''' </summary>
    Private strReportFileName As String
    ''' <summary>
    ''' Compared against the eScheduleType values to choose viewer, print or export. Only values
    ''' above 0 make the run close and release the ReportDocument afterwards. The constructor
    ''' default is 0.
    ''' </summary>
    Private intMode As Integer
    ''' <summary>
    ''' Selects the run path in RunReport. Only the exact string "MAN" selects the interactive
    ''' Run_Report. Every other value, including an empty string, selects Run_Report_Sched.
    ''' </summary>
    Private strRunMode As String
    ''' <summary>
    ''' When True, both paths turn off saved data and refresh the document after loading. On the
    ''' scheduled path, False also lets viewer, print and export go ahead when
    ''' Check_Server_Conn_Scheduler fails, because the condition is "connected Or Not discard".
    ''' </summary>
    Private boolDiscardData As Boolean
    Private strLogFile As String
    Private strSchedName As String
    ''' <summary>
    ''' Defaults to the Windows user from the constructor. Used as the owner for variable
    ''' replacement in parameters, paths, subject and body, as the sender passed to clsSendMail, and
    ''' in the log user name when the process runs as SYSTEM.
    ''' </summary>
    Private strSchedOwner As String
    ''' <summary>
    ''' Selects the rows of tblReportParameters for a scheduled run and is passed to
    ''' Check_Server_Conn_Scheduler. It is concatenated into the SQL as a number.
    ''' </summary>
    Private intSchedID As Integer
    Private dtNextRunOld As Date
    Private dtNextRunNew As Date
    ''' <summary>
    ''' Handed to frmReportViewer as pintRefreshInterval whenever the viewer mode opens the report.
    ''' </summary>
    Private intRefreshInterval As Integer
    ''' <summary>
    ''' Handed to frmReportViewer as pboolCommandLineStart. Neither run path reads it otherwise.
    ''' </summary>
    Private boolCommandLineStart As Boolean
    'Printing
    Private boolPrint As Boolean
    ''' <summary>
    ''' Only the interactive path reads this. When True, PrintPrompt shows a print dialog instead of
    ''' printing straight to the report's printer.
    ''' </summary>
    Private boolSelectPrinter As Boolean
    ''' <summary>
    ''' Copy count for PrintToPrinter and the print dialog. The constructor default is 1.
    ''' </summary>
    Private intPrintCopies As Integer
    ''' <summary>
    ''' Only the scheduled path reads this. An empty value keeps the printer stored in the report;
    ''' otherwise it replaces PrintOptions.PrinterName before printing.
    ''' </summary>
    Private strPrinterName As String
    'Exporting
    Private strExportFile As String
    ''' <summary>
    ''' Built from the folder of the export file, then the report name from GetFileName with True, a
    ''' backslash, and the export file's name. HTML image cleanup, image listing, the embedded mail
    ''' body and opening a temporary HTML export all use this path.
    ''' </summary>
    Private strExportFileHTML As String
    ''' <summary>
    ''' Used only as the description text in the interactive save dialog's filter. The format that
    ''' is actually written comes from intExportFormatID.
    ''' </summary>
    Private strExportFormat As String
    ''' <summary>
    ''' Passed to clsReportExportProperties, which supplies the file extension, the Crystal
    ''' ExportFormatType, and the IsHTML and HasOptions flags both export paths rely on.
    ''' </summary>
    Private intExportFormatID As Integer
    ''' <summary>
    ''' Scheduled path only. When False, the export name goes through Check_FileName with "NUM"
    ''' before writing. When True, the name is used as it is.
    ''' </summary>
    Private boolOverwrite As Boolean
    ''' <summary>
    ''' Honoured only together with mail. The exported file and its HTML image folder are removed
    ''' after sending only when boolMail is still True at that point.
    ''' </summary>
    Private boolDeleteExportedFile As Boolean
    'export options
    Private boolPromptForExportOptions As Boolean
    ''' <summary>
    ''' Interactive export only. When True, the save dialog is skipped, the file goes to the system
    ''' temp folder, and the result is opened with Process.Start afterwards.
    ''' </summary>
    Private boolExportToTemp As Boolean
    ''' <summary>
    ''' Only the ExportAllPages setter writes this, and it stores the inverse. It drives the page
    ''' range in PrintPrompt and in the PDF, HTML, Word, RTF and Excel options built by
    ''' SetReportFormatOptions.
    ''' </summary>
    Private boolUsePageRange As Boolean
    ''' <summary>
    ''' Passed to PrintToPrinter on both paths whatever boolUsePageRange holds. In the print dialog
    ''' and the format options it applies only when a page range is in use.
    ''' </summary>
    Private intFirstPageNumber As Integer
    Private intLastPageNumber As Integer
    'PDF format options
    Private boolCreateBookmarksFromGroupTree As Boolean
    'RTF format options
    Private boolRTFInsertPageBreaks As Boolean
    'HTML formats options
    Private boolHTMLEnableSeparatedPages As Boolean
    Private boolHTMLHasPageNavigator As Boolean
    'XML format options
    Private boolXMLAllowMultipleFiles As Boolean
    'Excel formats options
    Private intExcelAreaType As Integer
    ''' <summary>
    ''' 0, 1 and 2 map to OncePerReport, OnEachPage and None for Excel exports. Any other value
    ''' leaves the library's default in place.
    ''' </summary>
    Private intExcelHeaderFooter As Integer
    Private intExcelConstantColumnWidth As Integer
    Private boolExcelConvertDateToString As Boolean
    Private boolExcelPageBreaks As Boolean
    Private boolExcelTabHasColumnHeadings As Boolean
    Private boolExcelUseConstantColumnWidth As Boolean
    Private boolExcelUseTabularFormat As Boolean
    Private boolExcelUseWorksheetFunctions As Boolean
    Private boolExcelShowGridlines As Boolean
    'ExcelData Options
    Private boolExcelDoExportImages As Boolean
    Private boolExcelDoExportObjectFormatting As Boolean
    Private boolExcelDoExportPageHeaderAndPageFooter As Boolean
    Private boolExcelDoMaintainColumnAlignment As Boolean
    Private boolExcelDoMaintainRelativeObjectPosition As Boolean
    Private boolExcelDoShowGroupOutlines As Boolean
    Private boolExcelDoSimplifyPageHeaders As Boolean
    Private boolExcelDoUseWorksheetFunctionsForSummaries As Boolean
    'Text Format
    Private intUserDefinedCharactersPerInch As Integer
    Private intNumberOfLinesPerPage As Integer
    'Char Format
    Private strCharFieldDelimiter As String
    Private strCharStringDelimiter As String
    ''' <summary>
    ''' 0, 1 and 2 select Export, ExportIsolated and DoNotExport in SetReportFormatOptions. Other
    ''' values leave the library default.
    ''' </summary>
    Private intCsvGroupSectionsOption As Integer
    Private intCsvReportSectionsOption As Integer
    'File Encryption
    Private boolEncryptFile As Boolean
    'Mailing
    Private boolMail As Boolean
    Private strMailTo As String
    Private strMailCc As String
    Private strMailBcc As String
    Private strMailSub As String
    Private strMailText As String
    Private boolEmbedHTML As Boolean
    Private strMailType As String
    Private boolConfirmEmail As Boolean
    Private boolDontEmailEmpty As Boolean
    Private boolAttachReport As Boolean
    Private boolForceLogon As Boolean
    'Changing DB Conn
    Private strDB_Server As String
    Private strDB_DatabaseName As String
    Private strDB_UserName As String
    Private strDB_Password As String
    'Parameters
    Private colParamName As New Collection
    Private colParamValue As New Collection
    'Result Code
    Private intResult As Int16 = 0
    ''' <summary>
    ''' Result codes that callers test: 0 when the report ran, 5 for an unexpected error whose
    ''' description, number and line are kept in ErrorDesc, ErrorNum and ErrorLine.
    ''' </summary>
    Public Enum ReportResult
        Ran = 0
        Failed = 5
    End Enum
    'Errors
    Private intErrorLine As Integer
    Private strErrorNum As String
    Private strErrorDesc As String

    ''' <summary>
    ''' Sets the defaults every run depends on: interactive mode, PDF as the format description,
    ''' data discarded before running, one copy, MAPI mail with attachment, a 720 Excel column
    ''' width, and CSV separated by commas with quoted strings. The schedule owner starts as the
    ''' current user.
    ''' </summary>
    Public Sub New()
        Dim mObjMisc As New clsMiscFunctions
        strSchedOwner = mObjMisc.CurrentUser
        intMode = 0
        strRunMode = "MAN"
        boolDiscardData = True
        strExportFormat = "Acrobat Format (PDF)"
        strLogFile = pstrDataPath & "\ReportLog.log"
        'other
        boolPrint = False
        intPrintCopies = 1
        boolMail = False
        strMailType = "MAPI"
        boolDontEmailEmpty = False
        boolAttachReport = True
        'other defaults
        boolOverwrite = False
        boolUsePageRange = False
        boolDeleteExportedFile = False
        boolEncryptFile = False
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
        intCsvGroupSectionsOption = CsvExportSectionsOption.Export
        intCsvReportSectionsOption = CsvExportSectionsOption.Export
    End Sub
    'Result Properties
    Public ReadOnly Property Result() As Int16
        Get
            Return intResult
        End Get
    End Property
    Public ReadOnly Property ErrorLine() As Integer
        Get
            Return intErrorLine
        End Get
    End Property
    Public ReadOnly Property ErrorNum() As String
        Get
            Return strErrorNum
        End Get
    End Property
    Public ReadOnly Property ErrorDesc() As String
        Get
            Return strErrorDesc
        End Get
    End Property

    'General Properties
    Public WriteOnly Property ReportFileName() As String
        Set(ByVal value As String)
            strReportFileName = value
        End Set
    End Property
    Public WriteOnly Property Mode() As Integer
        Set(ByVal value As Integer)
            intMode = value
        End Set
    End Property
    Public WriteOnly Property RunMode() As String
        Set(ByVal value As String)
            strRunMode = value
        End Set
    End Property
    Public WriteOnly Property DiscardData() As Boolean
        Set(ByVal value As Boolean)
            boolDiscardData = value
        End Set
    End Property
    Public WriteOnly Property LogFile() As String
        Set(ByVal value As String)
            strLogFile = value
        End Set
    End Property
    Public WriteOnly Property SchedName() As String
        Set(ByVal value As String)
            strSchedName = value
        End Set
    End Property
    Public WriteOnly Property SchedOwner() As String
        Set(ByVal value As String)
            ' An empty owner is ignored, so the current-user default from the constructor stays in
            ' effect.
            If value <> "" Then
                strSchedOwner = value
            End If
        End Set
    End Property
    Public WriteOnly Property SchedID() As Integer
        Set(ByVal value As Integer)
            intSchedID = value
        End Set
    End Property
    Public WriteOnly Property NextRunNew() As Date
        Set(ByVal value As Date)
            dtNextRunNew = value
        End Set
    End Property
    Public WriteOnly Property NextRunOld() As Date
        Set(ByVal value As Date)
            dtNextRunOld = value
        End Set
    End Property
    Public WriteOnly Property CommandLineStart() As Boolean
        Set(ByVal value As Boolean)
            boolCommandLineStart = value
        End Set
    End Property

    'Print Properties
    Public WriteOnly Property PrintOut() As Boolean
        Set(ByVal value As Boolean)
            boolPrint = value
        End Set
    End Property
    Public WriteOnly Property SelectPrinter() As Boolean
        Set(ByVal value As Boolean)
            boolSelectPrinter = value
        End Set
    End Property
    Public WriteOnly Property PrintCopies() As Integer
        Set(ByVal value As Integer)
            intPrintCopies = value
        End Set
    End Property
    Public WriteOnly Property PrinterName() As String
        Set(ByVal value As String)
            strPrinterName = value
        End Set
    End Property

    'Export Properties
    Public WriteOnly Property ExportFile() As String
        Set(ByVal value As String)
            strExportFile = value
        End Set
    End Property
    Public WriteOnly Property ExportFormat() As String
        Set(ByVal value As String)
            strExportFormat = value
        End Set
    End Property
    Public WriteOnly Property ExportFormatIndex() As Integer
        Set(ByVal value As Integer)
            intExportFormatID = value
        End Set
    End Property
    Public WriteOnly Property ExportToTemp() As Boolean
        Set(ByVal value As Boolean)
            boolExportToTemp = value
        End Set
    End Property
    Public WriteOnly Property EncryptFile() As Boolean
        Set(ByVal value As Boolean)
            boolEncryptFile = value
        End Set
    End Property
    Public WriteOnly Property Overwrite() As Boolean
        Set(ByVal value As Boolean)
            boolOverwrite = value
        End Set
    End Property
    Public WriteOnly Property DeleteExportedFile() As Boolean
        Set(ByVal value As Boolean)
            boolDeleteExportedFile = value
        End Set
    End Property
    Public WriteOnly Property PromptForExportOptions() As Boolean
        Set(ByVal value As Boolean)
            boolPromptForExportOptions = value
        End Set
    End Property
    Public WriteOnly Property ExportAllPages() As Boolean
        Set(ByVal value As Boolean)
            ' Stores the inverse: passing False turns on the page range, so the First and Last
            ' page numbers become active.
            If value = True Then
                boolUsePageRange = False
            Else
                boolUsePageRange = True
            End If
        End Set
    End Property
    Public WriteOnly Property FirstPageNumber() As Integer
        Set(ByVal value As Integer)
            intFirstPageNumber = value
        End Set
    End Property
    Public WriteOnly Property LastPageNumber() As Integer
        Set(ByVal value As Integer)
            intLastPageNumber = value
        End Set
    End Property
    Public WriteOnly Property PDFCreateBookmarksFromGroupTree() As Boolean
        Set(ByVal value As Boolean)
            boolCreateBookmarksFromGroupTree = value
        End Set
    End Property
    Public WriteOnly Property RTFInsertPageBreaks() As Boolean
        Set(ByVal value As Boolean)
            boolRTFInsertPageBreaks = value
        End Set
    End Property
    Public WriteOnly Property HTMLEnableSeparatedPages() As Boolean
        Set(ByVal value As Boolean)
            boolHTMLEnableSeparatedPages = value
        End Set
    End Property
    Public WriteOnly Property HTMLHasPageNavigator() As Boolean
        Set(ByVal value As Boolean)
            boolHTMLHasPageNavigator = value
        End Set
    End Property
    Public WriteOnly Property XMLAllowMultipleFiles() As Boolean
        Set(ByVal value As Boolean)
            boolXMLAllowMultipleFiles = value
        End Set
    End Property
    Public WriteOnly Property ExcelAreaType() As Integer
        Set(ByVal value As Integer)
            intExcelAreaType = value
        End Set
    End Property
    Public WriteOnly Property ExcelHeaderFooter() As Integer
        Set(ByVal value As Integer)
            intExcelHeaderFooter = value
        End Set
    End Property
    Public WriteOnly Property ExcelConstantColumnWidth() As Integer
        Set(ByVal value As Integer)
            intExcelConstantColumnWidth = value
        End Set
    End Property
    Public WriteOnly Property ExcelConvertDateToString() As Boolean
        Set(ByVal value As Boolean)
            boolExcelConvertDateToString = value
        End Set
    End Property
    Public WriteOnly Property ExcelPageBreaks() As Boolean
        Set(ByVal value As Boolean)
            boolExcelPageBreaks = value
        End Set
    End Property
    Public WriteOnly Property ExcelTabHasColumnHeadings() As Boolean
        Set(ByVal value As Boolean)
            boolExcelTabHasColumnHeadings = value
        End Set
    End Property
    Public WriteOnly Property ExcelUseConstantColumnWidth() As Boolean
        Set(ByVal value As Boolean)
            boolExcelUseConstantColumnWidth = value
        End Set
    End Property
    Public WriteOnly Property ExcelUseTabularFormat() As Boolean
        Set(ByVal value As Boolean)
            boolExcelUseTabularFormat = value
        End Set
    End Property
    Public WriteOnly Property ExcelUseWorksheetFunctions() As Boolean
        Set(ByVal value As Boolean)
            boolExcelUseWorksheetFunctions = value
        End Set
    End Property
    Public WriteOnly Property ExcelShowGridlines() As Boolean
        Set(ByVal value As Boolean)
            boolExcelShowGridlines = value
        End Set
    End Property
    Public WriteOnly Property ExcelDoExportImages() As Boolean
        Set(ByVal value As Boolean)
            boolExcelDoExportImages = value
        End Set
    End Property
    Public WriteOnly Property ExcelDoExportObjectFormatting() As Boolean
        Set(ByVal value As Boolean)
            boolExcelDoExportObjectFormatting = value
        End Set
    End Property
    Public WriteOnly Property ExcelDoExportPageHeaderAndPageFooter() As Boolean
        Set(ByVal value As Boolean)
            boolExcelDoExportPageHeaderAndPageFooter = value
        End Set
    End Property
    Public WriteOnly Property ExcelDoMaintainColumnAlignment() As Boolean
        Set(ByVal value As Boolean)
            boolExcelDoMaintainColumnAlignment = value
        End Set
    End Property
    Public WriteOnly Property ExcelDoMaintainRelativeObjectPosition() As Boolean
        Set(ByVal value As Boolean)
            boolExcelDoMaintainRelativeObjectPosition = value
        End Set
    End Property
    Public WriteOnly Property ExcelDoShowGroupOutlines() As Boolean
        Set(ByVal value As Boolean)
            boolExcelDoShowGroupOutlines = value
        End Set
    End Property
    Public WriteOnly Property ExcelDoSimplifyPageHeaders() As Boolean
        Set(ByVal value As Boolean)
            boolExcelDoSimplifyPageHeaders = value
        End Set
    End Property
    Public WriteOnly Property ExcelDoUseWorksheetFunctionsForSummaries() As Boolean
        Set(ByVal value As Boolean)
            boolExcelDoUseWorksheetFunctionsForSummaries = value
        End Set
    End Property
    Public WriteOnly Property UserDefinedCharactersPerInch() As Integer
        Set(ByVal value As Integer)
            intUserDefinedCharactersPerInch = value
        End Set
    End Property
    Public WriteOnly Property NumberOfLinesPerPage() As Integer
        Set(ByVal value As Integer)
            intNumberOfLinesPerPage = value
        End Set
    End Property
    Public WriteOnly Property CharFieldDelimiter() As String
        Set(ByVal value As String)
            strCharFieldDelimiter = value
        End Set
    End Property
    Public WriteOnly Property CharStringDelimiter() As String
        Set(ByVal value As String)
            strCharStringDelimiter = value
        End Set
    End Property
    Public WriteOnly Property CsvGroupSectionsOption() As Integer
        Set(ByVal value As Integer)
            intCsvGroupSectionsOption = value
        End Set
    End Property
    Public WriteOnly Property CsvReportSectionsOption() As Integer
        Set(ByVal value As Integer)
            intCsvReportSectionsOption = value
        End Set
    End Property

    'Mail Properties
    Public WriteOnly Property Mail() As Boolean
        Set(ByVal value As Boolean)
            boolMail = value
        End Set
    End Property
    Public WriteOnly Property ConfirmEmail() As Boolean
        Set(ByVal value As Boolean)
            boolConfirmEmail = value
        End Set
    End Property
    Public WriteOnly Property MailTo() As String
        Set(ByVal value As String)
            strMailTo = value
        End Set
    End Property
    Public WriteOnly Property MailCc() As String
        Set(ByVal value As String)
            strMailCc = value
        End Set
    End Property
    Public WriteOnly Property MailBcc() As String
        Set(ByVal value As String)
            strMailBcc = value
        End Set
    End Property
    Public WriteOnly Property MailSubject() As String
        Set(ByVal value As String)
            strMailSub = value
        End Set
    End Property
    Public WriteOnly Property MailBody() As String
        Set(ByVal value As String)
            strMailText = value
        End Set
    End Property
    Public WriteOnly Property MailEmbedHTML() As Boolean
        Set(ByVal value As Boolean)
            boolEmbedHTML = value
        End Set
    End Property
    Public WriteOnly Property MailType() As String
        Set(ByVal value As String)
            strMailType = value
        End Set
    End Property
    Public WriteOnly Property DontEmailEmpty() As Boolean
        Set(ByVal value As Boolean)
            boolDontEmailEmpty = value
        End Set
    End Property
    Public WriteOnly Property AttachReport() As Boolean
        Set(ByVal value As Boolean)
            boolAttachReport = value
        End Set
    End Property
    Public WriteOnly Property ForceLogon() As Boolean
        Set(ByVal value As Boolean)
            boolForceLogon = value
        End Set
    End Property

    'Database Connection Properties
    Public WriteOnly Property DB_Server() As String
        Set(ByVal value As String)
            strDB_Server = value
        End Set
    End Property
    Public WriteOnly Property DB_DatabaseName() As String
        Set(ByVal value As String)
            strDB_DatabaseName = value
        End Set
    End Property
    Public WriteOnly Property DB_UserName() As String
        Set(ByVal value As String)
            strDB_UserName = value
        End Set
    End Property
    Public WriteOnly Property DB_Password() As String
        Set(ByVal value As String)
            strDB_Password = value
        End Set
    End Property

    'Parameter Properties
    Public WriteOnly Property ParamName() As Collection
        Set(ByVal value As Collection)
            ' Stores the caller's Collection reference rather than a copy, so items the caller
            ' adds later are seen by the run.
            colParamName = value
        End Set
    End Property
    Public WriteOnly Property ParamValue() As Collection
        Set(ByVal value As Collection)
            colParamValue = value
        End Set
    End Property

    'Refresh Viewer Property
    Public WriteOnly Property RefreshInterval() As Integer
        Set(ByVal value As Integer)
            intRefreshInterval = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the wait cursor around the whole run. Run_Report_Sched sets it again itself, and both
    ''' run methods restore the default cursor before returning.
    ''' </summary>
    Public Sub RunReport()
        Cursor.Current = Cursors.WaitCursor
        If strRunMode = "MAN" Then
            Run_Report()
        Else
            Run_Report_Sched()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Turns the current intResult into text through clsReport_Common. The progress bar message and
    ''' the log row both take their text from here.
    ''' </summary>
    Public Function ResultText() As String
        Dim mObjReportComm As New clsReport_Common
        Return mObjReportComm.ResultText(intResult)
    End Function

    ''' <summary>
    ''' Interactive run. It loads the report and offers the scanner or parameter dialog, then views,
    ''' prints or exports. Problems are reported in message boxes or through clsException rather
    ''' than in intResult, and the method always ends by stopping the progress bar.
    ''' </summary>
    Private Sub Run_Report()
        Dim boolReportExportDeleted As Boolean
        Dim strExportName As String = ""
        ' This local hides the ExportFile field, so the ExportFile property has no effect here and
        ' the interactive export builds its own target.
        Dim strExportFile As String = ""

        Dim mObjReportParam As New clsReportParameters
        Dim mObjMisc As New clsMiscFunctions
        Dim mObjLangCap As New clsLanguage
        Dim mObjINI As New clsINI
        Dim mObjReportComm As New clsReport_Common
        Dim boolReportCancelled As Boolean = False
        Dim rd As New ReportDocument
        Dim mObjMail As clsSendMail

        Try

            '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
            If strReportFileName <> "" And strReportFileName.ToUpper.EndsWith("RPT") Then

                ' Only non-empty names ending in RPT, in any case, reach this point. Anything else
                ' skips straight to PB_Stop.
                strReportFileName = mObjMisc.Rep_Path_Var(strReportFileName)

                If My.Computer.FileSystem.FileExists(strReportFileName) Then
                    rd.Load(strReportFileName)
                    If boolDiscardData = True Then
                        rd.ReportOptions.EnableSaveDataWithReport = False
                        rd.Refresh()
                    End If
                    ' Runs on the loaded document before either parameter dialog, and
                    ' Read_Parameters runs on it after printing or exporting.
                    mObjReportParam.Get_Parameters(rd, strReportFileName)

                    'Check for Parameter Value Scanner settings
                    If mObjINI.ReadINI(pstrDataPath & "\Scanner.ini", mObjMisc.GetFileName(strReportFileName, True), "ParamName") <> "" Then
                        ' The scanner dialog wins whenever Scanner.ini in the data folder has a
                        ' ParamName entry under the report's name. Otherwise frmParamPrompt is
                        ' shown only if the BradaToParameterScreen registry setting is "1" and the
                        ' report has parameters.
                        frmParameterScanner.pcrReport = rd
                        frmParameterScanner.pstrReportName = mObjMisc.GetFileName(strReportFileName, True)
                        frmParameterScanner.ShowDialog()
                    ElseIf GetSetting(pstrAppTitle, "Settings", "BradaToParameterScreen", "0") = "1" Then
                        'Check to see if we should display the standard BradaTo Parameter dialog
                        If rd.ParameterFields.Count > 0 Then
                            ' Only this dialog can cancel the run. Its pboolReportCancelled flag
                            ' ends the Try before any mode handling, the recent list or the log,
                            ' but PB_Stop and the closing block still run.
                            Dim fParamPrompt As New frmParamPrompt
                            With fParamPrompt
                                .pcrReport = rd
                                .ShowDialog()
                                boolReportCancelled = .pboolReportCancelled
                            End With
                        End If
                    End If
                    'If we clicked cancel on the Parameter screen, exit
                    If boolReportCancelled Then Exit Try

                    ' After the Select, the report is added to the recent list and logged through
                    ' ReportLog with the scheduler flag False. This happens even when the login
                    ' check below failed.
                    Select Case intMode

                        Case eScheduleType.ReportOnly 'Open in Viewer
                            Dim frmView As New frmReportViewer
                            ' The document is handed to the viewer form and stays in use there. A
                            ' failed connection check shows the login message only if the user did
                            ' not cancel the login dialog, which pboolCancelLogin records.
                            If Check_Server_Conn(rd, strReportFileName, boolDiscardData, boolForceLogon) Then
                                frmView.crNewReport = rd
                                frmView.strReportFileName = strReportFileName
                                frmView.pboolCommandLineStart = boolCommandLineStart
                                frmView.pintRefreshInterval = intRefreshInterval
                                frmView.Show()
                            Else
                                If Not pboolCancelLogin Then
                                    MessageBox.Show(mObjLangCap.MsgStringMod("clsReport", "ServerLogin", "Could not log on to the database server."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                            End If

                        Case eScheduleType.Print 'Print Directly to Printer
                            If Check_Server_Conn(rd, strReportFileName, boolDiscardData, boolForceLogon) Then
                                ' ParamPrompt runs before printing so that any remaining report
                                ' parameters are dealt with before output starts.
                                ParamPrompt(rd)
                                PB_Start("Running: " & strReportFileName)
                                If boolSelectPrinter Then
                                    PrintPrompt(rd)
                                Else
                                    ' Prints intPrintCopies uncollated copies over the configured
                                    ' first and last page numbers, using the printer stored in the
                                    ' report.
                                    rd.PrintToPrinter(intPrintCopies, False, intFirstPageNumber, intLastPageNumber)
                                End If
                                mObjReportParam.Read_Parameters(rd, strReportFileName)
                            Else
                                If Not pboolCancelLogin Then
                                    MessageBox.Show(mObjLangCap.MsgStringMod("clsReport", "ServerLogin", "Could not log on to the database server."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                            End If

                        Case eScheduleType.Export 'Export Directly to File
                            If Check_Server_Conn(rd, strReportFileName, boolDiscardData, boolForceLogon) Then
                                ParamPrompt(rd)
                                ' In export mode the report can also be printed first, using the
                                ' same printer choice as the Print mode.
                                If boolPrint Then
                                    If boolSelectPrinter Then
                                        PrintPrompt(rd)
                                    Else
                                        rd.PrintToPrinter(intPrintCopies, False, intFirstPageNumber, intLastPageNumber)
                                    End If
                                End If

                                Dim mObjExportProp As New clsReportExportProperties(intExportFormatID)

                                ' The starting folder is the last export folder stored in the
                                ' registry under frmMain's name. If CheckDir rejects it, the data
                                ' folder is used instead.
                                Dim strExportDir As String = GetSetting(pstrAppTitle, "Settings", frmMain.Name & "_LastExportDir", pstrDataPath)
                                If Not mObjMisc.CheckDir(strExportDir, False, False) Then strExportDir = pstrDataPath

                                strExportName = strReportFileName
                                strExportName = mObjMisc.GetFileName(strExportName, True)

                                If boolExportToTemp Then
                                    ' The temp target is the temp folder plus the report name,
                                    ' with the format's extension added when it is missing.
                                    strExportFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & strExportName
                                    If Not strExportFile.EndsWith("." & mObjExportProp.FileExtension) Then strExportFile = strExportFile & "." & mObjExportProp.FileExtension
                                Else
                                    With frmMain.cdlExportFileSave
                                        .Filter = strExportFormat & " (*." & mObjExportProp.FileExtension & ")|*." & mObjExportProp.FileExtension & "|All Files (*.*)|*.*"
                                        .InitialDirectory = strExportDir
                                        .FileName = strExportName & "." & mObjExportProp.FileExtension
                                        .Title = "Save File"
                                        ' Cancelling the dialog leaves the target empty. Export,
                                        ' encryption and mail are skipped, but Read_Parameters
                                        ' still runs afterwards.
                                        If .ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                                            strExportFile = .FileName
                                        Else
                                            strExportFile = ""
                                        End If
                                    End With
                                End If

                                If strExportFile <> "" Then
                                    strExportFileHTML = mObjMisc.GetPath(strExportFile) & mObjMisc.GetFileName(strReportFileName, True) & "\" & mObjMisc.GetFileName(strExportFile)

                                    'Create Destination Options (File)
                                    Dim mObjDestinationOptions As New DiskFileDestinationOptions
                                    mObjDestinationOptions.DiskFileName = strExportFile

                                    'Create Export Options
                                    Dim mObjExportOptions As New ExportOptions
                                    With mObjExportOptions
                                        'Set the format to HTML to allow access to HTMLBaseFolderName and HTMLFileName.
                                        If mObjExportProp.IsHTML Then
                                            ' Only HTML gets format options on this path. The
                                            ' other formats export with no ExportFormatOptions
                                            ' unless the options dialog fills them in, so this
                                            ' class's per-format fields do not apply here.
                                            Dim mObjHTML_ExpOpt As New HTMLFormatOptions
                                            mObjHTML_ExpOpt.HTMLBaseFolderName = mObjMisc.GetPath(strExportFile)
                                            mObjHTML_ExpOpt.HTMLFileName = mObjMisc.GetFileName(strExportFile, False)
                                            .ExportFormatOptions = mObjHTML_ExpOpt
                                        End If
                                        .ExportDestinationType = ExportDestinationType.DiskFile
                                        .ExportDestinationOptions = mObjDestinationOptions
                                        .ExportFormatType = mObjExportProp.FormatType
                                        'Prompt for Export options
                                        If boolPromptForExportOptions And mObjExportProp.HasOptions Then
                                            ' pintSchedID 0 tells the dialog that no schedule is
                                            ' involved. It edits the same ExportOptions object
                                            ' that is exported next.
                                            With frmExportOptions
                                                .pintSchedID = 0
                                                .popExportSettings = mObjExportOptions
                                                .ShowDialog()
                                            End With
                                        End If
                                    End With 'mObjExportOptions

                                    'Delete existing export folder for HTML
                                    If mObjExportProp.IsHTML Then mObjReportComm.RemoveImageFiles(strExportFileHTML)

                                    ' Only {Report} is filled in here. The {Time} marker is left
                                    ' in the text passed to PB_Start.
                                    PB_Start(mObjLangCap.LoadLangStringMod("clsReport", "RunningReport", "Running: " & strExportName & "({Time} seconds)").Replace("{Report}", strExportName))

                                    'Export the report
                                    rd.Export(mObjExportOptions)

                                    'Convert RTF to TXT
                                    If (mObjExportProp.FormatType = ExportFormatType.RichText Or mObjExportProp.FormatType = ExportFormatType.EditableRTF) And Not strExportFile.ToLower.EndsWith(".rtf") Then
                                        ' An RTF-format export saved under another extension is
                                        ' converted to text. For example, choosing "Sales.txt"
                                        ' with RichText writes RTF to that file, then Rtf_to_Txt
                                        ' rewrites it.
                                        Dim mObjTxtFileEnc As New clsEncodeTxtFile
                                        mObjTxtFileEnc.FileName = strExportFile
                                        mObjTxtFileEnc.Rtf_to_Txt()
                                    End If

                                    'Encrypt File
                                    Dim mObjEncrypt As New clsEncrypt
                                    ' HTML exports are never encrypted. The key is the decrypted
                                    ' Security/EncKey value from the settings INI, or a fixed key
                                    ' string in the code when that entry is empty. For example,
                                    ' "Sales.pdf" becomes "Sales.pdfev", the plain file is
                                    ' deleted, and every later step uses the "ev" name.
                                    If boolEncryptFile And Not mObjExportProp.IsHTML Then
                                        Dim strEncKey As String
                                        strEncKey = mObjINI.ReadINI(pstrSettings, "Security", "EncKey")
                                        If strEncKey <> "" Then
                                            strEncKey = mObjEncrypt.Decrypt_String(strEncKey)
                                        Else
                                            strEncKey = "ENC_KEY_PLACEHOLDER"
                                        End If
                                        mObjEncrypt.Encrypt_File(strExportFile, strExportFile & "ev", strEncKey)
                                        My.Computer.FileSystem.DeleteFile(strExportFile)
                                        strExportFile = strExportFile & "ev"
                                    End If

                                    'Remember last export dir
                                    SaveSetting(pstrAppTitle, "Settings", frmMain.Name & "_LastExportDir", mObjMisc.GetPath(strExportFile, True))

                                    ' The folder stored here comes from the final file name, so
                                    ' after encryption it is the folder of the "ev" file. Mail is
                                    ' offered only when frmMain's export frame is visible and its
                                    ' email box is checked: either through frmEmailMessage, or
                                    ' through a MAPI message opened with the file attached.
                                    If Not boolReportExportDeleted And frmMain.fraExport.Visible And frmMain.chkEmail.CheckState = CheckState.Checked Then
                                        If frmMain.chkDefaultEmailProgram.CheckState = CheckState.Unchecked Then
                                            frmEmailMessage.strFileAttachment = strExportFile
                                            frmEmailMessage.ShowDialog()
                                        Else
                                            mObjMail = New clsSendMail
                                            With mObjMail
                                                .MailType = "MAPI"
                                                .AddAttachment = strExportFile
                                                .OpenMail()
                                            End With
                                        End If
                                    End If
                                End If

                                ' Runs whether or not a file was written, including after a
                                ' cancelled save dialog.
                                mObjReportParam.Read_Parameters(rd, strReportFileName)

                                If boolExportToTemp Then
                                    ' A temp export ending in ".htm" is opened through its HTML
                                    ' folder path. Everything else, including an encrypted "ev"
                                    ' file, is opened by its own name.
                                    If strExportFile.EndsWith(".htm") Then
                                        Process.Start(strExportFileHTML)
                                    Else
                                        Process.Start(strExportFile)
                                    End If
                                End If

                            Else
                                If Not pboolCancelLogin Then
                                    MessageBox.Show(mObjLangCap.MsgStringMod("clsReport", "ServerLogin", "Could not log on to the database server."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                            End If

                    End Select

                    'Add to recently run list
                    mObjReportComm.Add_Recent(strReportFileName)

                    'Log the completion of the report
                    ReportLog(strReportFileName)

                Else
                    ' Shown when the expanded path does not exist. Nothing is logged or added to
                    ' the recent list in this case.
                    MessageBox.Show(mObjLangCap.MsgStringMod("clsReport", "NoReportFile", "The report file specified can not be found."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                Debug.Print("No Match")
            End If
            'If no report file was selected, just exit the sub
            '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

        Catch ex As Exception
            ' Two error numbers get their own messages: the one for a file in use and 52, which
            ' shows the not-found message. Every other exception goes to clsException.
            If Err.Number = -2147206452 Then
                MessageBox.Show(mObjLangCap.MsgStringMod("clsReport", "Error1", "The file is in use by another application."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf Err.Number = 52 Then
                MessageBox.Show(mObjLangCap.MsgStringMod("clsReport", "Error2", "The report file specified can not be found."), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim objExcept As New clsException(ex)
            End If
        End Try

        ' Runs on every path, including a rejected file name and a caught exception, using the
        ' export name, which may still be empty.
        PB_Stop(strExportName & " - " & ResultText())

        Cursor.Current = Cursors.Default

        Try
            ' When the mode is above 0, the document and mail object are released. Errors while
            ' closing are ignored on purpose so they cannot replace the run's outcome.
            If intMode > 0 Then
                rd.Close()
                rd = Nothing
                mObjMail = Nothing
            End If
        Catch ex As Exception
            'If there are any errors closing the report
        End Try

    End Sub
    ''' <summary>
    ''' Copies the report's print options into .NET printer and page settings. It then shows the
    ''' extended dialog with the copy count and, when a page range is in use, the first and last
    ''' pages filled in. The report prints only on OK, with whatever the user chose. Errors go to
    ''' clsException.
    ''' </summary>
    Private Sub PrintPrompt(ByRef rd As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        Try
            Dim mPS As New PrinterSettings
            Dim mPgS As New PageSettings
            rd.PrintOptions.CopyTo(mPS, mPgS)
            Dim mPD As New System.Windows.Forms.PrintDialog
            With mPD
                .UseEXDialog = True
                .AllowSomePages = True
                .PrinterSettings = mPS
                .PrinterSettings.Copies = intPrintCopies
                If boolUsePageRange Then
                    .PrinterSettings.PrintRange = Drawing.Printing.PrintRange.SomePages
                    .PrinterSettings.FromPage = intFirstPageNumber
                    .PrinterSettings.ToPage = intLastPageNumber
                End If
                If (.ShowDialog = DialogResult.OK) Then
                    rd.PrintToPrinter(.PrinterSettings, mPgS, False)
                End If
            End With

        Catch ex As Exception
            Dim objExcept As New clsException(ex, True, True, Me.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' When the report has parameters, attaches it to a CrystalReportViewer that is never shown and
    ''' refreshes it, so the viewer's own parameter handling runs on the document. Any error from
    ''' this is swallowed, and the caller continues to print or export.
    ''' </summary>
    Private Sub ParamPrompt(ByRef rd As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        If rd.ParameterFields.Count > 0 Then
            Try
                Dim crv As New CrystalReportViewer
                With crv
                    .ReportSource = rd
                    .RefreshReport()
                End With
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Unattended run: no dialogs, with the outcome recorded as intResult codes 0 to 12. Stored
    ''' parameters are applied first, then command-line ones, then view, print or export. The export
    ''' branch can add printing, mail, network copies and FTP or HTTP upload. After the Try, a valid
    ''' RPT name is logged with the scheduler flag True, even when the run failed.
    ''' </summary>
    Private Sub Run_Report_Sched()
        Cursor.Current = Cursors.WaitCursor
        Dim intMailResult As Integer
        Dim strParamNum As String = ""
        Dim strParamVal As String = ""
        Dim strFileExt As String = ""
        Dim arrExportName As String() = Nothing
        Dim strExportDir As String = ""

        Dim mObjDatabase As New clsDatabase
        Dim mObjVariables As New clsVariables
        Dim mObjReportParam As New clsReportParameters
        Dim mObjMisc As New clsMiscFunctions
        Dim mObjINI As New clsINI
        Dim mObjReportComm As New clsReport_Common
        Dim rd As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim mObjMail As clsSendMail

        Try
            '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
            If strReportFileName <> "" And strReportFileName.ToUpper.EndsWith("RPT") Then

                ' As on the interactive path, only non-empty names ending in RPT are processed.
                ' Other names leave intResult unchanged and skip logging.
                strReportFileName = mObjMisc.Rep_Path_Var(strReportFileName)

                If My.Computer.FileSystem.FileExists(strReportFileName) Then

                    rd.Load(strReportFileName)

                    If boolDiscardData = True Then
                        rd.ReportOptions.EnableSaveDataWithReport = False
                        rd.Refresh()
                    End If

                    'Add parameters from the database
                    Dim ds As New SqlServerCe.SqlCeDataAdapter("SELECT ParamNum,ParamVal FROM tblReportParameters WHERE SchedID=" & intSchedID & " ORDER BY SortOrder,ID", mObjDatabase.ReportSDF)
                    Dim dt As New DataTable
                    ds.Fill(dt)
                    For Each row As DataRow In dt.Rows
                        strParamNum = row("ParamNum").ToString
                        strParamVal = mObjVariables.Replace_Variables(row("ParamVal").ToString, strSchedOwner)
                        If Not mObjReportParam.Set_Report_Params(rd, strParamNum, strParamVal) Then
                            intResult = 3 'Error
                        End If
                    Next

                    'Add parameters from the command line (which will override scheduled parameters if the param name is the same)
                    For i As Integer = 1 To colParamName.Count
                        ' Each command-line value has its variables replaced for the owner,
                        ' exactly like the stored ones. A failure also sets code 3 without
                        ' stopping the run.
                        If Not mObjReportParam.Set_Report_Params(rd, colParamName(i).ToString, mObjVariables.Replace_Variables(colParamValue(i).ToString, strSchedOwner)) Then
                            intResult = 3 'Error
                        End If
                    Next

                    Select Case intMode

                        Case eScheduleType.ReportOnly 'Open in Viewer
                            Dim frmView As New frmReportViewer
                            ' With saved data kept (boolDiscardData False), a failed connection
                            ' check does not stop viewing, printing or exporting. Otherwise a
                            ' failed check sets code 7.
                            If Check_Server_Conn_Scheduler(rd, strDB_Server, strDB_DatabaseName, strDB_UserName, strDB_Password, intSchedID, strReportFileName) Or Not boolDiscardData Then
                                frmView.crNewReport = rd
                                frmView.strReportFileName = strReportFileName
                                frmView.pboolCommandLineStart = boolCommandLineStart
                                frmView.pintRefreshInterval = intRefreshInterval
                                frmView.Show()
                            Else
                                intResult = 7 'Server Login Failed
                            End If

                        Case eScheduleType.Print 'Print Directly to Printer
                            If Check_Server_Conn_Scheduler(rd, strDB_Server, strDB_DatabaseName, strDB_UserName, strDB_Password, intSchedID, strReportFileName) Or Not boolDiscardData Then
                                If strPrinterName <> "" Then rd.PrintOptions.PrinterName = strPrinterName
                                rd.PrintToPrinter(intPrintCopies, False, intFirstPageNumber, intLastPageNumber)
                            Else
                                intResult = 7 'Server Login Failed
                            End If

                        Case eScheduleType.Export 'Export Directly to File
                            If Check_Server_Conn_Scheduler(rd, strDB_Server, strDB_DatabaseName, strDB_UserName, strDB_Password, intSchedID, strReportFileName) Or Not boolDiscardData Then

                                Dim mObjExportProp As New clsReportExportProperties(intExportFormatID)

                                strFileExt = mObjExportProp.FileExtension

                                Dim boolDirCreated As Boolean = False

                                ' ExportFile can list several targets separated by "|". For
                                ' example, "C:\Out\Sales|\\srv\share" exports to the expanded
                                ' first entry, and the whole array goes to CopyExportFiles
                                ' afterwards.
                                If strExportFile.Contains("|") Then
                                    arrExportName = strExportFile.Split("|"c)
                                    strExportFile = mObjMisc.Rep_Path_Var(arrExportName(0))
                                Else
                                    strExportFile = mObjMisc.Rep_Path_Var(strExportFile)
                                    ' With a single target, the array gets two slots and an empty
                                    ' first entry before it is passed to CopyExportFiles.
                                    ReDim arrExportName(1)
                                    arrExportName(0) = ""
                                End If
                                ' Variables are replaced after Rep_Path_Var, so both kinds of
                                ' placeholder may appear in a scheduled export path.
                                strExportFile = mObjVariables.Replace_Variables(strExportFile, strSchedOwner)

                                Dim mObjFTP As New clsFTPUpload
                                Dim boolFTPExport, boolHTTPExport As Boolean
                                Dim strFTPUrl As String = ""
                                Dim strHTTPUrl As String = ""
                                boolFTPExport = False
                                boolHTTPExport = False
                                If strExportFile.StartsWith("ftp://") Then
                                    boolFTPExport = True
                                    strFTPUrl = strExportFile
                                    strExportFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & mObjFTP.GetFileName(strFTPUrl)
                                End If
                                If strExportFile.StartsWith("http://") Or strExportFile.StartsWith("https://") Then
                                    boolHTTPExport = True
                                    strHTTPUrl = strExportFile
                                    strExportFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\" & mObjFTP.GetFileName(strHTTPUrl)
                                End If

                                ' Adds the format's extension unless the name already ends with
                                ' it, or with .tmp, .txt or .xml. For example, "C:\Out\Sales" with
                                ' a PDF format becomes "C:\Out\Sales.pdf", while "Sales.txt" is
                                ' kept for an RTF export that is converted to text.
                                If Not strExportFile.EndsWith(strFileExt) And Not strExportFile.EndsWith(".tmp") And Not strExportFile.EndsWith(".txt") And Not strExportFile.EndsWith(".xml") Then
                                    strExportFile = strExportFile & "." & strFileExt
                                End If

                                ' Built only after the final extension is known, so HTML cleanup,
                                ' the embedded body and the image lists use the same folder the
                                ' export writes into.
                                strExportFileHTML = mObjMisc.GetPath(strExportFile) & mObjMisc.GetFileName(strReportFileName, True) & "\" & mObjMisc.GetFileName(strExportFile)

                                ' CheckDir is given the full export path with both flags True. Its
                                ' result is not checked.
                                strExportDir = strExportFile
                                mObjMisc.CheckDir(strExportDir, True, True)

                                ' Must come before SetReportFormatOptions, because that method
                                ' reads this field for the HTML folder and file names.
                                If Not boolOverwrite Then strExportFile = mObjMisc.Check_FileName(strExportFile, "NUM")
                                'Create Destination Options (File)
                                Dim mObjDestinationOptions As New DiskFileDestinationOptions
                                mObjDestinationOptions.DiskFileName = strExportFile

                                'Create Export Options
                                Dim mObjExportOptions As New ExportOptions
                                With mObjExportOptions
                                    .ExportDestinationType = ExportDestinationType.DiskFile
                                    .ExportDestinationOptions = mObjDestinationOptions
                                    .ExportFormatType = mObjExportProp.FormatType
                                    ' Per-format settings come from this class's fields. A format
                                    ' that SetReportFormatOptions does not handle, or a failure
                                    ' inside it, leaves the options as Nothing.
                                    .ExportFormatOptions = SetReportFormatOptions(mObjExportProp.FormatType)
                                End With 'mObjExportOptions

                                'Delete existing export folder for HTML
                                If mObjExportProp.IsHTML Then mObjReportComm.RemoveImageFiles(strExportFileHTML)

                                'Export the report
                                rd.Export(mObjExportOptions)

                                'Convert RTF to TXT
                                If (mObjExportProp.FormatType = ExportFormatType.RichText Or mObjExportProp.FormatType = ExportFormatType.EditableRTF) And Not strExportFile.ToLower.EndsWith(".rtf") Then
                                    ' Converts RTF output written under another extension to plain
                                    ' text, as on the interactive path. Because of the extension
                                    ' rule above, a ".txt" target with an RTF format ends up here.
                                    Dim mObjTxtFileEnc As New clsEncodeTxtFile
                                    mObjTxtFileEnc.FileName = strExportFile
                                    mObjTxtFileEnc.Rtf_to_Txt()
                                End If

                                'Encrypt File
                                Dim mObjEncrypt As New clsEncrypt
                                ' Same encryption as the interactive path. After it, printing,
                                ' mail, copying, upload and deletion all use the "ev" file, and
                                ' HTML exports are left unencrypted.
                                If boolEncryptFile And Not mObjExportProp.IsHTML Then
                                    Dim strEncKey As String
                                    strEncKey = mObjINI.ReadINI(pstrSettings, "Security", "EncKey")
                                    If strEncKey <> "" Then
                                        strEncKey = mObjEncrypt.Decrypt_String(strEncKey)
                                    Else
                                        strEncKey = "ENC_KEY_PLACEHOLDER"
                                    End If
                                    mObjEncrypt.Encrypt_File(strExportFile, strExportFile & "ev", strEncKey)
                                    My.Computer.FileSystem.DeleteFile(strExportFile)
                                    strExportFile = strExportFile & "ev"
                                End If

                                ' Printing follows the export, using the configured printer name
                                ' when one is set.
                                If boolPrint Then
                                    If strPrinterName <> "" Then rd.PrintOptions.PrinterName = strPrinterName
                                    rd.PrintToPrinter(intPrintCopies, False, intFirstPageNumber, intLastPageNumber)
                                End If

                                ' An empty report clears the mail flag on this instance. The
                                ' delete step further down needs boolMail, so the exported file is
                                ' also kept.
                                If boolDontEmailEmpty And rd.Rows.Count = 0 Then boolMail = False

                                If boolMail Then
                                    mObjMail = New clsSendMail

                                    With mObjMail
                                        .EmailUser = strSchedOwner
                                        .MailType = strMailType
                                        .MailTo = strMailTo
                                        .MailCc = strMailCc
                                        .MailBcc = strMailBcc
                                        .MailSubject = mObjVariables.Replace_Variables(strMailSub, strSchedOwner)
                                        ' The placeholders are replaced in the field itself, so a
                                        ' second run on the same instance finds them already
                                        ' filled. Each link form becomes an anchor whose target
                                        ' and text are both the path, for example a link to the
                                        ' final "ev" name after encryption.
                                        strMailText = strMailText.Replace("<ReportFile>", strReportFileName)
                                        strMailText = strMailText.Replace("<ReportFileLink>", "<a href=""" & strReportFileName & """>" & strReportFileName & "</a>")
                                        strMailText = strMailText.Replace("<ExportFile>", strExportFile)
                                        strMailText = strMailText.Replace("<ExportFileLink>", "<a href=""" & strExportFile & """>" & strExportFile & "</a>")
                                        .MailBody = mObjVariables.Replace_Variables(strMailText, strSchedOwner)
                                        .ConfirmEmail = boolConfirmEmail
                                        ' Embedding an HTML export puts the HTML file's text in
                                        ' the body. Image references starting "images/" plus the
                                        ' export name and an underscore are rewritten to "cid:"
                                        ' references, and each image is attached by content ID.
                                        ' For any other format, the exported file's text replaces
                                        ' the body.
                                        If boolEmbedHTML Then
                                            If mObjExportProp.IsHTML Then
                                                Dim strImageName As String = mObjMisc.GetFileName(strExportFile, True) & "_"
                                                .MailBodyHTML = mObjMisc.ReadFileText(strExportFileHTML).Replace("images/" & strImageName, "cid:" & strImageName)
                                                For Each objImageFile As Object In mObjReportComm.ListImageFiles(strExportFileHTML)
                                                    .AddAttachmentCID = objImageFile.ToString
                                                Next
                                            Else
                                                .MailBody = mObjMisc.ReadFileText(strExportFile)
                                            End If
                                        Else
                                            ' Without embedding, the export is attached only when
                                            ' boolAttachReport is set, while HTML images are
                                            ' always attached.
                                            If boolAttachReport Then .AddAttachment = strExportFile
                                            If mObjExportProp.IsHTML Then
                                                For Each objImageFile As Object In mObjReportComm.ListImageFiles(strExportFileHTML)
                                                    .AddAttachment = objImageFile.ToString
                                                Next
                                            End If
                                        End If
                                        ' Error dialogs are turned off because nobody is watching
                                        ' a scheduled run. The send result is checked after the
                                        ' Select.
                                        .ShowErrorMessages = False
                                        .SendMail()
                                        intMailResult = .Result
                                    End With

                                End If

                                'Copy the exported file(s) to shared network drive location(s)
                                mObjReportComm.CopyExportFiles(arrExportName, strFileExt, strSchedOwner)

                                ' FTP and HTTP uploads run after the network copies. A failure
                                ' sets code 11 or 12 respectively, and that code then skips the
                                ' mail check after the Select.
                                If boolFTPExport Then
                                    If Not mObjFTP.UploadFTPFile(strFTPUrl, strExportFile) Then
                                        'File could not be uploaded to FTP
                                        intResult = 11
                                    End If
                                End If
                                'Upload to HTTP drive
                                If boolHTTPExport Then
                                    ' The upload error is caught here so that a failed HTTP upload
                                    ' records code 12 instead of reaching the outer Catch.
                                    Try
                                        My.Computer.Network.UploadFile(strExportFile, strHTTPUrl)
                                    Catch ex As Exception
                                        'File could not be uploaded to HTTP
                                        intResult = 12
                                    End Try

                                End If
                                ' The local export and its HTML image folder are removed only when
                                ' mail was sent and deletion was requested. FTP and HTTP uploads
                                ' happen before this.
                                If boolMail And boolDeleteExportedFile Then
                                    If My.Computer.FileSystem.FileExists(strExportFile) Then
                                        My.Computer.FileSystem.DeleteFile(strExportFile)
                                    End If
                                    'Delete existing export folder for HTML
                                    If mObjExportProp.IsHTML Then mObjReportComm.RemoveImageFiles(strExportFileHTML)
                                End If
                            Else
                                ' Failed server login for an export with discard-data on. Nothing
                                ' is written.
                                intResult = 7 'Server Login Failed
                            End If

                    End Select

                    'If the email was sent (or shouldn't have been sent, set code 0 (success)
                    If intResult = ReportResult.Ran Then
                        ' Mail is looked at only when nothing else has failed. intMailResult stays
                        ' 0 when no mail was sent, so a clean run keeps 0, while a nonzero send
                        ' result gives code 4.
                        If intMailResult = 0 Then
                            intResult = ReportResult.Ran
                        Else
                            intResult = 4
                        End If
                    End If

                Else
                    ' The expanded path does not exist. Logging still happens because the name
                    ' passed the RPT check.
                    intResult = 1 'Report File Does Not Exist
                End If

            End If  'If no report file was selected, just exit the sub
            '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

            'End the Report
        Catch ex As CrystalDecisions.CrystalReports.Engine.ParameterFieldException
            ' Crystal's exception types are caught before the general ones. Parameter errors give
            ' 3, logon 7, formula 8, print 9 and subreport 10.
            intResult = 3
        Catch ex As CrystalDecisions.CrystalReports.Engine.LogOnException
            intResult = 7
        Catch ex As CrystalDecisions.CrystalReports.Engine.FormulaException
            intResult = 8
        Catch ex As CrystalDecisions.CrystalReports.Engine.PrintException
            intResult = 9
        Catch ex As CrystalDecisions.CrystalReports.Engine.SubreportException
            intResult = 10
        Catch ex As System.IO.IOException
            ' Any IOException gives code 2, the same code as the in-use error number below.
            intResult = 2
        Catch ex As Exception
            ' Error numbers not covered by the typed Catches are mapped as follows: -2147206452 to
            ' 2, 9 to 3 and 13 to 6. Anything else gives code 5 and copies the description and
            ' number into the error fields.
            If Err.Number = -2147206452 Then
                intResult = 2
            ElseIf Err.Number = 9 Then
                intResult = 3
            ElseIf Err.Number = 13 Then
                intResult = 6
            Else
                intResult = ReportResult.Failed 'General Error
                strErrorDesc = Err.Description
                strErrorNum = Err.Number.ToString
                intErrorLine = Erl()
            End If
        End Try

        'Log the completion of the report, or its failure
        If strReportFileName <> "" AndAlso strReportFileName.ToUpper.EndsWith("RPT") Then ReportLog(strReportFileName, True)

        Cursor.Current = Cursors.Default

        Try
            ' The closing rule matches the interactive path: only modes above 0 release the
            ' document, and errors while closing are ignored.
            If intMode > 0 Then
                rd.Close()
                rd = Nothing
                mObjMail = Nothing
            End If
        Catch ex As Exception
            'If there are any errors closing the report
        End Try

    End Sub
    ''' <summary>
    ''' Builds the format options for a scheduled export from this class's fields. Word and RichText
    ''' share one options type. The page range is applied to PDF, HTML, Word, RTF and Excel. XML
    ''' gets an empty options object. Unlisted formats, or any exception, return Nothing, which
    ''' leaves the export without format options.
    ''' </summary>
    Private Function SetReportFormatOptions(ByVal expFormatType As CrystalDecisions.Shared.ExportFormatType) As CrystalDecisions.Shared.ExportFormatOptions
        Try
            Select Case expFormatType
                Case ExportFormatType.PortableDocFormat
                    Dim mFO As New PdfFormatOptions
                    With mFO
                        .CreateBookmarksFromGroupTree = boolCreateBookmarksFromGroupTree
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return mFO

                Case ExportFormatType.HTML40
                    Dim mFO As New HTMLFormatOptions
                    With mFO
                        Dim mObjMisc As New clsMiscFunctions
                        ' Reads the strExportFile field, so the caller must have settled the final
                        ' export path before asking for HTML options.
                        .HTMLBaseFolderName = mObjMisc.GetPath(strExportFile)
                        .HTMLFileName = mObjMisc.GetFileName(strExportFile, False)
                        .HTMLEnableSeparatedPages = boolHTMLEnableSeparatedPages
                        .HTMLHasPageNavigator = boolHTMLHasPageNavigator
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return mFO

                Case ExportFormatType.WordForWindows
                    Dim mFO As New PdfRtfWordFormatOptions
                    With mFO
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return mFO
                Case ExportFormatType.RichText
                    Dim mFO As New PdfRtfWordFormatOptions
                    With mFO
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                    End With
                    Return mFO
                Case ExportFormatType.EditableRTF
                    Dim mFO As New EditableRTFExportFormatOptions
                    With mFO
                        .UsePageRange = boolUsePageRange
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                        .InsertPageBreaks = boolRTFInsertPageBreaks
                    End With
                    Return mFO
                Case ExportFormatType.CharacterSeparatedValues
                    Dim mFO As New CharacterSeparatedValuesFormatOptions
                    With mFO
                        .Delimiter = strCharStringDelimiter
                        .SeparatorText = strCharFieldDelimiter
                        ' Sets Standard CSV mode; the separator and the string delimiter come from
                        ' the fields swapped as noted on the fields.
                        .ExportMode = CsvExportMode.Standard
                        Select Case intCsvGroupSectionsOption
                            Case 0
                                .GroupSectionsOption = CsvExportSectionsOption.Export
                            Case 1
                                .GroupSectionsOption = CsvExportSectionsOption.ExportIsolated
                            Case 2
                                .GroupSectionsOption = CsvExportSectionsOption.DoNotExport
                        End Select
                        Select Case intCsvReportSectionsOption
                            Case 0
                                .ReportSectionsOption = CsvExportSectionsOption.Export
                            Case 1
                                .ReportSectionsOption = CsvExportSectionsOption.ExportIsolated
                            Case 2
                                .ReportSectionsOption = CsvExportSectionsOption.DoNotExport
                        End Select
                    End With
                    Return mFO
                Case ExportFormatType.Excel
                    Dim mFO As New ExcelFormatOptions
                    With mFO
                        Select Case intExcelHeaderFooter
                            Case 0
                                .ExportPageHeadersAndFooters = ExportPageAreaKind.OncePerReport
                            Case 1
                                .ExportPageHeadersAndFooters = ExportPageAreaKind.OnEachPage
                            Case 2
                                .ExportPageHeadersAndFooters = ExportPageAreaKind.None
                        End Select
                        ' The same 0 to 7 mapping is used for both Excel types: Detail,
                        ' GroupFooter, GroupHeader, PageFooter, PageHeader, ReportFooter,
                        ' ReportHeader, WholeReport. Any other value keeps the library default.
                        Select Case intExcelAreaType
                            Case 0
                                .ExcelAreaType = AreaSectionKind.Detail
                            Case 1
                                .ExcelAreaType = AreaSectionKind.GroupFooter
                            Case 2
                                .ExcelAreaType = AreaSectionKind.GroupHeader
                            Case 3
                                .ExcelAreaType = AreaSectionKind.PageFooter
                            Case 4
                                .ExcelAreaType = AreaSectionKind.PageHeader
                            Case 5
                                .ExcelAreaType = AreaSectionKind.ReportFooter
                            Case 6
                                .ExcelAreaType = AreaSectionKind.ReportHeader
                            Case 7
                                .ExcelAreaType = AreaSectionKind.WholeReport
                        End Select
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
                    Return mFO
                Case ExportFormatType.ExcelRecord
                    Dim mFO As New ExcelDataOnlyFormatOptions
                    With mFO
                        Select Case intExcelAreaType
                            Case 0
                                .ExcelAreaType = AreaSectionKind.Detail
                            Case 1
                                .ExcelAreaType = AreaSectionKind.GroupFooter
                            Case 2
                                .ExcelAreaType = AreaSectionKind.GroupHeader
                            Case 3
                                .ExcelAreaType = AreaSectionKind.PageFooter
                            Case 4
                                .ExcelAreaType = AreaSectionKind.PageHeader
                            Case 5
                                .ExcelAreaType = AreaSectionKind.ReportFooter
                            Case 6
                                .ExcelAreaType = AreaSectionKind.ReportHeader
                            Case 7
                                .ExcelAreaType = AreaSectionKind.WholeReport
                        End Select
                        ' The data-only Excel type takes the ExcelDo fields plus the shared area
                        ' and column-width settings. It does not use the page range.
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
                    Return mFO
                Case ExportFormatType.Text
                    Dim mFO As New TextFormatOptions
                    With mFO
                        .CharactersPerInch = intUserDefinedCharactersPerInch
                        .LinesPerPage = intNumberOfLinesPerPage
                    End With
                    Return mFO
                Case ExportFormatType.Xml
                    Dim mFO As New XmlExportFormatOptions
                    With mFO
                    End With
                    Return mFO
                Case Else
                    Return Nothing
            End Select
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes one row to tblReportLog in the report database when the configured LogLevel allows
    ''' it. The row holds the display name, the result code and text, the scheduler flag and the
    ''' user. Any failure is passed to clsException.
    ''' </summary>
    Private Sub ReportLog(ByVal strReportFile As String, Optional ByRef boolScheduler As Boolean = False)
        Dim boolLogReport As Boolean
        Dim mObjINI As New clsINI
        Dim strLogLevel As String = mObjINI.ReadINI(pstrSettings, "Options", "LogLevel", "3")
        ' LogLevel from the settings INI, default "3": "0" turns logging off, "1" logs only code
        ' 0, "2" logs only codes above 0, and "3" or any other value logs every run.
        If strLogLevel = "0" Then
            'off
            boolLogReport = False
        ElseIf strLogLevel = "1" Then
            'success only
            If intResult = ReportResult.Ran Then
                boolLogReport = True
            End If
        ElseIf strLogLevel = "2" Then
            'errors only
            If intResult > 0 Then
                boolLogReport = True
            End If
        ElseIf strLogLevel = "3" Then
            'All
            boolLogReport = True
        Else
            'Default
            boolLogReport = True
        End If
        Try
            Dim mObjMisc As New clsMiscFunctions

            ' boolLogReport starts False, so level "1" with a failed run, or level "2" with a
            ' successful one, writes nothing.
            If boolLogReport Then
                'Add log record
                Dim mUser As String = mObjMisc.CurrentUser
                ' A run under the SYSTEM account is logged as "SVC - " plus the schedule owner.
                ' For example, owner "jdoe" is logged as "SVC - jdoe".
                If mUser = "SYSTEM" Then mUser = "SVC - " & strSchedOwner

                Dim strTempName As String

                ' Without a schedule name, the log shows only the report's file name from
                ' GetFileName with False. With one, it shows, for example, "Nightly (" plus that
                ' name plus ")".
                If strSchedName = "" Then
                    strTempName = mObjMisc.GetFileName(strReportFile, False)
                Else
                    strTempName = strSchedName & " (" & mObjMisc.GetFileName(strReportFile, False) & ")"
                End If

                Dim mObjDatabase As New clsDatabase
                ' Single quotes are doubled and N literals are used, so names and texts with
                ' apostrophes or non-ASCII characters are stored as given. CInt of the flag writes
                ' -1 for scheduled runs and 0 for interactive ones.
                mObjDatabase.ExecuteSQL_CE(mObjDatabase.ReportSDF, "INSERT INTO tblReportLog (ReportName,ResultCode,ResultText,Scheduler,WinUser)VALUES(N'" & strTempName.Replace("'", "''") & "'," & intResult & ",N'" & ResultText().Replace("'", "''") & "'," & CInt(boolScheduler) & ",N'" & mUser.Replace("'", "''") & "')")
            End If
            Exit Sub
        Catch ex As Exception
            Dim objExcept As New clsException(ex, True, True, Me.ToString)
        End Try


    End Sub

End Class
