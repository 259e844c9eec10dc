' Turns one start-up string into an action. RunCommands sends strings that do not begin with "CMD
' " or "CMD[" to StartApp (when they begin with STU in any case) or to LaunchFile. All other
' strings go through a fixed pipeline: the private fields are filled from the command-line
' arguments, then from an INI config file, then defaults are applied, then a row from tblSchedule
' is laid over them. Start_Report then copies the fields into a clsReport and runs it. The fields
' are the only link between these steps, so the call order decides which source wins: config
' strings fill only blanks, while config flags, config numbers and most schedule columns
' overwrite. CommandString must be set before RunCommands is called.
Option Strict On

Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports BradaTo_Common

''' <summary>
''' An instance holds the settings for one run. The parameter collections are only ever appended to,
''' so a second RunCommands call on the same instance would keep the first call's parameters and add
''' new ones after them.
''' </summary>
Friend Class clsCommandLine

    'command line settings
    Private strCommandString As String
    ''' <summary>
    ''' Path of the report to run. It comes from R=, or from the config key Files/Report only while
    ''' still blank, and a loaded schedule row replaces it unconditionally.
    ''' </summary>
    Private strReportFile As String
    ''' <summary>
    ''' Run mode: 0 preview, 1 quiet, 2 export, 3 schedules, matching the letters P, Q, E and S. Any
    ''' other number is taken as given. RunCommands unloads all forms after the report unless this
    ''' is 0.
    ''' </summary>
    Private intMode As Integer
    ''' <summary>
    ''' When False, Start_Report sets the report's RunMode to "AUTO". When True, RunMode is left as
    ''' clsReport has it.
    ''' </summary>
    Private boolManMode As Boolean = False
    Private boolDiscardData As Boolean = True
    ''' <summary>
    ''' Schedule lookups happen only when this is non-empty and intMode is 3.
    ''' </summary>
    Private strSchedName As String
    ''' <summary>
    ''' Taken from the schedule row's UserName. If it is still blank at Start_Report, it falls back
    ''' to clsMiscFunctions.CurrentUser.
    ''' </summary>
    Private strSchedOwner As String
    ''' <summary>
    ''' Stays 0 unless a schedule row is loaded. A non-zero value makes Start_Report take export
    ''' options from Set_Export_Options instead of the fields below, and write the run result back
    ''' to tblSchedule.
    ''' </summary>
    Private intSchedID As Integer = 0
    Private strConfigFile As String
    ''' <summary>
    ''' Passed unchanged to clsReport.RefreshInterval. It is only settable through REF= on the
    ''' command line.
    ''' </summary>
    Private intRefreshInterval As Integer = 0
    ''' <summary>
    ''' Gates every message box in this class and is handed to clsException. SM=false on the command
    ''' line therefore turns off the error dialogs, including those raised while parsing later
    ''' arguments.
    ''' </summary>
    Private boolShowMessages As Boolean = True
    Private boolPrint As Boolean = False
    Private boolSelPrint As Boolean = False
    ''' <summary>
    ''' Defaults to 1. Set_Default_settings turns an explicit 0 back into 1, but only for values
    ''' from the command line or config file.
    ''' </summary>
    Private intPrintCopies As Integer = 1
    Private strPrinter As String
    ''' <summary>
    ''' Either a numeric ID or the ExportFormatID that clsReportExportProperties derives from a
    ''' format name. Negative values become 0 in Set_Default_settings.
    ''' </summary>
    Private intExportFormat As Integer
    Private strExportFile As String
    Private boolOverwrite As Boolean = False
    Private boolDeleteExportedFile As Boolean = False
    Private boolPromptForExportOptions As Boolean = False

    'report export settings
    Private boolExportAllPages As Boolean = True
    ''' <summary>
    ''' The first and last page numbers matter to the report only when boolExportAllPages is False.
    ''' From the command line they pass through CShort, so the values are limited to the Short range
    ''' even though they are stored as Integer.
    ''' </summary>
    Private intFirstPageNumber As Integer
    Private intLastPageNumber As Integer
    Private boolEncryptFile As Boolean = False
    Private boolHTMLEnableSeparatedPages As Boolean = False
    Private boolHTMLHasPageNavigator As Boolean = False
    Private boolXMLAllowMultipleFiles As Boolean = True
    Private intExcelAreaType As Integer = 0
    Private boolExcelUseConstantColumnWidth As Boolean = True
    ''' <summary>
    ''' Column width handed to clsReport.ExcelConstantColumnWidth when
    ''' boolExcelUseConstantColumnWidth is True. It can be overridden by EW= or by
    ''' Excel/ConstantColumnWidth.
    ''' </summary>
    Private intExcelConstantColumnWidth As Integer = 720
    Private boolExcelConvertDateToString As Boolean = False
    Private boolExcelPageBreaks As Boolean = True
    Private boolExcelTabHasColumnHeadings As Boolean = True
    Private boolExcelShowGridlines As Boolean = False
    Private boolExcelUseTabularFormat As Boolean
    Private boolExcelUseWorksheetFunctions As Boolean
    Private intExcelHeaderFooter As Integer = 0
    Private boolExcelDoExportImages As Boolean = False
    Private boolExcelDoExportPageHeaderAndPageFooter As Boolean = True
    Private boolExcelDoMaintainColumnAlignment As Boolean = True
    Private boolExcelDoUseWorksheetFunctionsForSummaries As Boolean = False
    Private boolExcelDoExportObjectFormatting As Boolean = False
    Private boolExcelDoSimplifyPageHeaders As Boolean = True
    Private boolExcelDoMaintainRelativeObjectPosition As Boolean = False
    Private boolExcelDoShowGroupOutlines As Boolean = False
    Private intUserDefinedCharactersPerInch As Integer = 12
    Private intNumberOfLinesPerPage As Integer = 60
    ''' <summary>
    ''' The CSV field and string delimiters are kept as strings, so CFD= and CSD= can give more than
    ''' one character. The config file values are trimmed, so a delimiter made only of spaces cannot
    ''' come from there.
    ''' </summary>
    Private strCharFieldDelimiter As String = ","
    Private strCharStringDelimiter As String = Chr(34) ' double quote
    Private intCsvGroupSectionsOption As Integer = 0
    Private intCsvReportSectionsOption As Integer = 0
    Private boolPDFCreateBookmarksFromGroupTree As Boolean = False
    Private boolRTFInsertPageBreaks As Boolean = True

    'email settings
    Private boolEmail As Boolean = False
    Private strEmailTo As String
    Private strEmailCc As String
    Private strEmailBcc As String
    Private strEmailSub As String
    Private strEmailMsg As String
    ''' <summary>
    ''' Defaults to "MAPI" in Set_Default_settings when still empty. A schedule row with a non-empty
    ''' Email_Type overrides it afterwards.
    ''' </summary>
    Private strEmailType As String
    Private boolHTML_EmbedEmail As Boolean = False
    Private boolConfirmEmail As Boolean = False
    Private boolAttachReport As Boolean = True

    'login settings
    Private strDB_Server As String
    Private strDB_Name As String
    Private strUserName As String
    Private strUserPass As String

    'report parameters
    Private colParamName As New Collection
    Private colParamValue As New Collection

    ''' <summary>
    ''' The value is stored only after passing through clsMiscFunctions.RemQuotes. Every later test
    ''' in RunCommands sees that processed string.
    ''' </summary>
    Public WriteOnly Property CommandString() As String
        Set(ByVal Value As String)
            strCommandString = Value
            Dim obj As New clsMiscFunctions
            strCommandString = obj.RemQuotes(strCommandString)
        End Set
    End Property

    ''' <summary>
    ''' Entry point. If CommandString was never set, the first Trim throws on Nothing, and the
    ''' exception goes to clsException without any action being taken.
    ''' </summary>
    Public Sub RunCommands()
        Try
            ' The "CMD" test is case-sensitive while the "STU" test is not. So "cmd R=a.rpt" is
            ' not treated as a command and goes to LaunchFile, which ignores it unless it ends in
            ' .rpt or .clo.
            If strCommandString.Trim.StartsWith("CMD ") = False And strCommandString.Trim.StartsWith("CMD[") = False Then
                If strCommandString.Trim.ToUpper.StartsWith("STU") = True Then
                    Me.StartApp()
                Else
                    Me.LaunchFile()
                End If
            Else
                ' Each of these steps catches its own exceptions, so a failure inside one does not
                ' stop the ones after it. For example, a bad config value ends config reading at
                ' that key, but defaults, the schedule lookup and the report run still go ahead
                ' with what was read so far.
                Me.Get_Command_Line_Settings()

                Me.Get_Config_File_Settings()

                Me.Set_Default_settings()

                Me.Get_Schedule_Settings()

                Me.Start_Report()

                ' Preview mode (0) leaves the forms open so the preview can be used. Every other
                ' mode, including whatever SchedTypeID a loaded schedule put into intMode, unloads
                ' all forms once Start_Report returns.
                If intMode <> 0 Then Call UnloadAllForms()
            End If
        Catch ex As Exception
            ' The clsException object is built with the show-messages flag and a class:method
            ' label and is not used afterwards. RunCommands itself returns normally after an
            ' exception.
            Dim excError As New clsException(ex, boolShowMessages, True, "clsCommandLine:RunCommands")
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether the main form should start hidden. Start-with-Windows off means no start.
    ''' Start-with-Windows on with the record check off means start. With the record check on, the
    ''' program starts only if the report database has records for the query that matches the
    ''' configured scheduler kind.
    ''' </summary>
    Private Sub StartApp()
        Try
            ' Starts out False, so any settings path that does not set it leads to UnloadAllForms.
            Dim boolStart As Boolean
            Dim objDB As New clsDatabase
            Dim objQuery As New clsQueries
            Dim objRecords As New clsRecordSet
            Dim objINI As New clsINI

            ' GetSetting reads the per-user registry settings under the application title. The
            ' default "1" means a missing value counts as enabled for both this option and
            ' CheckRecords.
            If GetSetting(pstrAppTitle, "Options", "frmMain_StartWithWin", "1") = "1" Then
                If GetSetting(pstrAppTitle, "Options", "frmMain_CheckRecords", "1") = "1" Then
                    ' The Scheduler/Service key in the INI file at pstrSettings chooses between
                    ' the service query and the system-tray query. Any value other than "1",
                    ' including a missing key, selects the tray query.
                    If objINI.ReadINI(pstrSettings, "Scheduler", "Service", "0") = "1" Then
                        If objRecords.CheckForRecords(objQuery.qryStartModeService(""), objDB.ReportSDF) Then
                            boolStart = True
                        End If
                    Else
                        If objRecords.CheckForRecords(objQuery.qryStartModeSysTray(""), objDB.ReportSDF) Then
                            boolStart = True
                        End If
                    End If
                Else
                    boolStart = True
                End If
            End If

            If boolStart Then
                ' The form is made invisible before Show so the hidden start does not flash a
                ' window. pstrStartMode is set before Show so the form can read it while loading.
                With My.Forms.frmMain
                    .Visible = False
                    .pstrStartMode = "Hidden"
                    .Show()
                    ' A registration cancelled at the first start ends the program here, before the
                    ' form is hidden to the tray.
                    If .pboolRegistrationCancelled Then .Close()
                End With
            Else
                Call UnloadAllForms()
            End If
        Catch ex As Exception
            Dim excError As New clsException(ex, boolShowMessages, True, "clsCommandLine:StartApp")
        End Try
    End Sub

    ''' <summary>
    ''' The extension check is case-insensitive. A .rpt file is run directly as a report. A .clo
    ''' file is opened in frmCommandWizard. Any other string does nothing.
    ''' </summary>
    Private Sub LaunchFile()
        Try
            Dim obj As clsReport

            If strCommandString.ToLower.EndsWith(".rpt") Then
                obj = New clsReport
                With obj
                    .ReportFileName = strCommandString
                    .CommandLineStart = True
                    ' The registry value defaults to "1", which CBool turns into True. A value
                    ' that is neither numeric nor True/False throws, and the report is not run.
                    .DiscardData = CBool(GetSetting(pstrAppTitle, "Options", "frmMain_DiscardSavedData", "1"))
                    .RunReport()
                End With
            ElseIf strCommandString.ToLower.EndsWith(".clo") Then
                ' frmCommandWizard is used through its default form instance, so the path is set
                ' on the same instance that Show displays.
                frmCommandWizard.pstrConfigFile = strCommandString
                frmCommandWizard.Show()
            End If
        Catch ex As Exception
            Dim excError As New clsException(ex, boolShowMessages, True, "clsCommandLine:LaunchFile")
        End Try
    End Sub

    ''' <summary>
    ''' Splits the argument list and sets the matching field for each recognised KEY=value item.
    ''' Keys are matched case-insensitively, values keep their case, and unknown keys are ignored.
    ''' Because the whole loop sits in one Try, a value that fails to convert stops parsing at that
    ''' item: earlier items keep their values and later ones are never read.
    ''' </summary>
    Private Sub Get_Command_Line_Settings()
        Try
            Dim obj As New clsMiscFunctions
            Dim arrParameters() As String
            Dim strCmdVar As String
            Dim strSeparator As String
            Dim objReportExportProperties As clsReportExportProperties

            ' Drops the three letters "CMD". For example "CMD R=a.rpt,M=E" leaves "R=a.rpt,M=E",
            ' and "CMD[;] R=a.rpt" leaves "[;] R=a.rpt" for the separator test below.
            strCommandString = strCommandString.Substring(3).Trim

            ' this code allows specification of the char to be used
            ' to separate the args in the command line. this allows
            ' commas as valid parameter values
            If strCommandString.StartsWith("[") And strCommandString.Substring(2, 1) = "]" Then
                ' Tracing "[;] R=a.rpt;P1=(x,y)": the character at index 1 is ";" and it becomes
                ' the separator. Substring(3).Trim leaves "R=a.rpt;P1=(x,y)", so the comma inside
                ' the parameter value survives the split.
                strSeparator = strCommandString.Substring(1, 1)
                strCommandString = strCommandString.Substring(3).Trim
            Else
                strSeparator = ","
            End If

            ' CChar keeps only the first character, so the separator is always a single character.
            ' Empty items produced by doubled separators are skipped by the blank test below.
            arrParameters = strCommandString.Split(CChar(strSeparator))

            For Each strCmdVar In arrParameters
                strCmdVar = strCmdVar.Trim
                If strCmdVar <> "" Then
                    ' Every tested prefix ends with "=", "[" or a distinct letter sequence, so no
                    ' key is a prefix of another that is tested earlier. For example "MAN=" does
                    ' not start with "M=", and "EHF=" does not start with "EH=".
                    If strCmdVar.ToUpper.StartsWith("R=") Then
                        ' The report path goes through Rep_Path_Var with "<PATH>" and then
                        ' RemQuotes. The export path for F= is handled the same way.
                        strReportFile = obj.RemQuotes(obj.Rep_Path_Var(strCmdVar.Substring(2), "", "<PATH>"))
                    ElseIf strCmdVar.ToUpper.StartsWith("M=") Then
                        ' Only the first character after "M=" is compared, so "M=Export" gives 2
                        ' and "M=Quiet" gives 1. Anything else is converted as a whole number, so
                        ' "M=1" gives 1. An empty "M=" makes Substring throw and ends parsing.
                        Select Case strCmdVar.Substring(2, 1).ToUpper
                            Case "P"
                                intMode = 0
                            Case "Q"
                                intMode = 1
                            Case "E"
                                intMode = 2
                            Case "S"
                                intMode = 3
                            Case Else
                                intMode = CInt(strCmdVar.Substring(2))
                        End Select
                    ElseIf strCmdVar.ToUpper.StartsWith("MAN=") Then
                        boolManMode = CBool(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("SN=") Then
                        strSchedName = strCmdVar.Substring(3)
                    ElseIf strCmdVar.ToUpper.StartsWith("FILE=") Then
                        strConfigFile = obj.RemQuotes(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("DD=") Then
                        boolDiscardData = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("REF=") Then
                        intRefreshInterval = CInt(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("SM=") Then
                        boolShowMessages = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("SV=") Then
                        strDB_Server = strCmdVar.Substring(3)
                    ElseIf strCmdVar.ToUpper.StartsWith("DB=") Then
                        strDB_Name = strCmdVar.Substring(3)
                    ElseIf strCmdVar.ToUpper.StartsWith("UN=") Then
                        strUserName = strCmdVar.Substring(3)
                    ElseIf strCmdVar.ToUpper.StartsWith("PW=") Then
                        strUserPass = strCmdVar.Substring(3)
                    ElseIf strCmdVar.ToUpper.StartsWith("P[") Then
                        ' Named parameter form P[name]=value. For "P[Region]=(North)" the name is
                        ' the text between "P[" and the first "]" ("Region"), and the value is
                        ' everything after the first "=", trimmed and passed to ParamVarCharRep
                        ' ("<North>").
                        colParamName.Add(strCmdVar.Substring(2, strCmdVar.IndexOf("]") - 2).Trim)
                        colParamValue.Add(ParamVarCharRep(strCmdVar.Substring(strCmdVar.IndexOf("=") + 1).Trim))
                    ElseIf strCmdVar.ToUpper.StartsWith("P") AndAlso strCmdVar.Contains("=") AndAlso IsNumeric(strCmdVar.Substring(1, strCmdVar.IndexOf("=") - 1).Trim) Then
                        colParamName.Add(strCmdVar.Substring(1, strCmdVar.IndexOf("=") - 1).ToString)
                        colParamValue.Add(ParamVarCharRep(strCmdVar.Substring(strCmdVar.IndexOf("=") + 1)))
                    ElseIf strCmdVar.ToUpper.StartsWith("P=") Then
                        boolPrint = CBool(strCmdVar.Substring(2))
                    ElseIf strCmdVar.ToUpper.StartsWith("SP=") Then
                        boolSelPrint = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("C=") Then
                        ' CShort limits the copy count to the Short range. A larger value throws
                        ' OverflowException and ends parsing.
                        intPrintCopies = CShort(strCmdVar.Substring(2))
                    ElseIf strCmdVar.ToUpper.StartsWith("PRT=") Then
                        strPrinter = strCmdVar.Substring(4)
                    ElseIf strCmdVar.ToUpper.StartsWith("F=") Then
                        strExportFile = obj.RemQuotes(obj.Rep_Path_Var(strCmdVar.Substring(2), "", "<PATH>"))
                    ElseIf strCmdVar.ToUpper.StartsWith("E=") Then
                        ' A numeric value is taken as the format ID directly. Any other text is
                        ' looked up through clsReportExportProperties, whose ExportFormatID is
                        ' read after ExportFormatText is assigned.
                        If IsNumeric(strCmdVar.Substring(2)) Then
                            intExportFormat = CInt(strCmdVar.Substring(2))
                        Else
                            objReportExportProperties = New clsReportExportProperties(-1)
                            objReportExportProperties.ExportFormatText = strCmdVar.Substring(2)
                            intExportFormat = objReportExportProperties.ExportFormatID
                        End If
                    ElseIf strCmdVar.ToUpper.StartsWith("O=") Then
                        boolOverwrite = CBool(strCmdVar.Substring(2))
                    ElseIf strCmdVar.ToUpper.StartsWith("DEL=") Then
                        boolDeleteExportedFile = CBool(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("ENC=") Then
                        boolEncryptFile = CBool(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("AP=") Then
                        boolExportAllPages = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("FP=") Then
                        intFirstPageNumber = CShort(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("LP=") Then
                        intLastPageNumber = CShort(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("HM=") Then
                        boolHTMLEnableSeparatedPages = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("HN=") Then
                        boolHTMLHasPageNavigator = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("XM=") Then
                        boolXMLAllowMultipleFiles = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("EC=") Then
                        boolExcelUseConstantColumnWidth = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("EW=") Then
                        intExcelConstantColumnWidth = CShort(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("EA=") Then
                        intExcelAreaType = CShort(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("ED=") Then
                        boolExcelConvertDateToString = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("EP=") Then
                        boolExcelPageBreaks = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("EH=") Then
                        boolExcelTabHasColumnHeadings = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("ET=") Then
                        boolExcelUseTabularFormat = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("EF=") Then
                        boolExcelUseWorksheetFunctions = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("EG=") Then
                        boolExcelShowGridlines = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("EHF=") Then
                        intExcelHeaderFooter = CInt(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("EEI=") Then
                        boolExcelDoExportImages = CBool(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("EEHF=") Then
                        boolExcelDoExportPageHeaderAndPageFooter = CBool(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("EMCA=") Then
                        boolExcelDoMaintainColumnAlignment = CBool(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("EUWF=") Then
                        boolExcelDoUseWorksheetFunctionsForSummaries = CBool(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("EEOF=") Then
                        boolExcelDoExportObjectFormatting = CBool(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("ESPH=") Then
                        boolExcelDoSimplifyPageHeaders = CBool(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("EMRP=") Then
                        boolExcelDoMaintainRelativeObjectPosition = CBool(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("ESGO=") Then
                        boolExcelDoShowGroupOutlines = CBool(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("TCPI=") Then
                        intUserDefinedCharactersPerInch = CInt(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("TLPP=") Then
                        intNumberOfLinesPerPage = CInt(strCmdVar.Substring(5))
                    ElseIf strCmdVar.ToUpper.StartsWith("CFD=") Then
                        strCharFieldDelimiter = strCmdVar.Substring(4)
                    ElseIf strCmdVar.ToUpper.StartsWith("CSD=") Then
                        strCharStringDelimiter = strCmdVar.Substring(4)
                    ElseIf strCmdVar.ToUpper.StartsWith("CGS=") Then
                        intCsvGroupSectionsOption = CInt(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("CRS=") Then
                        intCsvReportSectionsOption = CInt(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("PCB=") Then
                        boolPDFCreateBookmarksFromGroupTree = CBool(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("RPB=") Then
                        boolRTFInsertPageBreaks = CBool(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("S=") Then
                        boolEmail = CBool(strCmdVar.Substring(2))
                    ElseIf strCmdVar.ToUpper.StartsWith("TO=") Then
                        strEmailTo = strCmdVar.Substring(3)
                    ElseIf strCmdVar.ToUpper.StartsWith("CC=") Then
                        strEmailCc = strCmdVar.Substring(3)
                    ElseIf strCmdVar.ToUpper.StartsWith("BCC=") Then
                        strEmailBcc = strCmdVar.Substring(4)
                    ElseIf strCmdVar.ToUpper.StartsWith("SUB=") Then
                        strEmailSub = strCmdVar.Substring(4)
                    ElseIf strCmdVar.ToUpper.StartsWith("MSG=") Then
                        strEmailMsg = strCmdVar.Substring(4)
                    ElseIf strCmdVar.ToUpper.StartsWith("T=") Then
                        strEmailType = strCmdVar.Substring(2)
                    ElseIf strCmdVar.ToUpper.StartsWith("HE=") Then
                        boolHTML_EmbedEmail = CBool(strCmdVar.Substring(3))
                    ElseIf strCmdVar.ToUpper.StartsWith("CNF=") Then
                        boolConfirmEmail = CBool(strCmdVar.Substring(4))
                    ElseIf strCmdVar.ToUpper.StartsWith("ARF=") Then
                        boolAttachReport = CBool(strCmdVar.Substring(4))
                    End If
                End If
            Next
        Catch ex As Exception
            Dim excError As New clsException(ex, boolShowMessages, True, "clsCommandLine:Get_Command_Line_Settings")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the optional INI config file. Each key is read twice: once to test that it is
    ''' non-empty, and once to take its trimmed value. Text settings such as report, printer, export
    ''' file, mail addresses and login are filled only when still blank, so the command line wins
    ''' for them. Mode, Man, all flags and all numbers are overwritten whenever the key is present.
    ''' </summary>
    Private Sub Get_Config_File_Settings()
        Try
            Dim objMiscFunctions As New clsMiscFunctions
            Dim objINI As New clsINI
            Dim colINILines, colSectionLines As Collection
            Dim objParam, objParameter As Object
            Dim objReportExportProperties As clsReportExportProperties
            Dim strModeText As String

            ' The config path goes through Rep_Path_Var with "<PATH>" before the existence check.
            strConfigFile = objMiscFunctions.Rep_Path_Var(strConfigFile, "", "<PATH>")

            ' A missing or nonexistent config file skips this whole method, and the command-line
            ' values stand.
            If strConfigFile <> "" And My.Computer.FileSystem.FileExists(strConfigFile) Then

                ' Unlike M= on the command line, the letters here are compared without
                ' upper-casing. A lowercase "e" therefore falls through to CInt, which throws and
                ' ends config reading at this key.
                If objINI.ReadINI(strConfigFile, "Mode", "Mode", "") <> "" Then
                    strModeText = objINI.ReadINI(strConfigFile, "Mode", "Mode", "").Trim
                    If strModeText = "P" Then
                        intMode = 0 ' preview
                    ElseIf strModeText = "Q" Then
                        intMode = 1 ' Quiet
                    ElseIf strModeText = "E" Then
                        intMode = 2 ' Export
                    ElseIf strModeText = "S" Then
                        intMode = 3 ' Schedules
                    Else
                        intMode = CInt(objINI.ReadINI(strConfigFile, "Mode", "Mode", "").Trim)
                    End If
                End If

                If objINI.ReadINI(strConfigFile, "Mode", "Man", "") <> "" Then
                    boolManMode = CBool(objINI.ReadINI(strConfigFile, "Mode", "Man", "").Trim)
                End If

                ' VB's = operator treats Nothing as "", so this blank test also passes when SN=
                ' was never given.
                If strSchedName = "" And objINI.ReadINI(strConfigFile, "Mode", "SchedName", "") <> "" Then
                    strSchedName = objINI.ReadINI(strConfigFile, "Mode", "SchedName", "").Trim
                End If

                If strReportFile = "" And objINI.ReadINI(strConfigFile, "Files", "Report", "") <> "" Then
                    strReportFile = objMiscFunctions.RemQuotes(objMiscFunctions.Rep_Path_Var(objINI.ReadINI(strConfigFile, "Files", "Report", "").Trim, "", "<PATH>"))
                End If

                If objINI.ReadINI(strConfigFile, "Mode", "DiscardSavedData", "") <> "" Then
                    boolDiscardData = CBool(objINI.ReadINI(strConfigFile, "Mode", "DiscardSavedData", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Printing", "Print", "") <> "" Then
                    boolPrint = CBool(objINI.ReadINI(strConfigFile, "Printing", "Print", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Printing", "Select", "") <> "" Then
                    boolSelPrint = CBool(objINI.ReadINI(strConfigFile, "Printing", "Select", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Printing", "Copies", "") <> "" Then
                    intPrintCopies = CInt(objINI.ReadINI(strConfigFile, "Printing", "Copies", "").Trim)
                End If

                If strPrinter = "" And objINI.ReadINI(strConfigFile, "Printing", "Printer", "") <> "" Then
                    strPrinter = objINI.ReadINI(strConfigFile, "Printing", "Printer", "").Trim
                End If

                ' A format name is resolved first. If ExportFormatID is also present, the later
                ' read below replaces it, so the numeric ID wins when both keys are present.
                If objINI.ReadINI(strConfigFile, "Files", "ExportFormat", "") <> "" Then
                    objReportExportProperties = New clsReportExportProperties(-1)
                    objReportExportProperties.ExportFormatText = objINI.ReadINI(strConfigFile, "Files", "ExportFormat", "").Trim
                    intExportFormat = objReportExportProperties.ExportFormatID
                End If

                If objINI.ReadINI(strConfigFile, "Files", "ExportFormatID", "") <> "" Then
                    intExportFormat = CInt(objINI.ReadINI(strConfigFile, "Files", "ExportFormatID", "").Trim)
                End If

                If strExportFile = "" And objINI.ReadINI(strConfigFile, "Files", "ExportFile", "") <> "" Then
                    strExportFile = objMiscFunctions.RemQuotes(objMiscFunctions.Rep_Path_Var(objINI.ReadINI(strConfigFile, "Files", "ExportFile", "").Trim, "", "<PATH>"))
                End If

                If objINI.ReadINI(strConfigFile, "Files", "Overwrite", "") <> "" Then
                    boolOverwrite = CBool(objINI.ReadINI(strConfigFile, "Files", "Overwrite", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Files", "Delete", "") <> "" Then
                    boolDeleteExportedFile = CBool(objINI.ReadINI(strConfigFile, "Files", "Delete", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Files", "Encrypt", "") <> "" Then
                    boolEncryptFile = CBool(objINI.ReadINI(strConfigFile, "Files", "Encrypt", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "ExportPages", "All", "") <> "" Then
                    boolExportAllPages = CBool(objINI.ReadINI(strConfigFile, "ExportPages", "All", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "ExportPages", "First", "") <> "" Then
                    intFirstPageNumber = CInt(objINI.ReadINI(strConfigFile, "ExportPages", "First", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "ExportPages", "Last", "") <> "" Then
                    intLastPageNumber = CInt(objINI.ReadINI(strConfigFile, "ExportPages", "Last", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "HTML", "MultiPage", "") <> "" Then
                    boolHTMLEnableSeparatedPages = CBool(objINI.ReadINI(strConfigFile, "HTML", "MultiPage", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "HTML", "PageNav", "") <> "" Then
                    boolHTMLHasPageNavigator = CBool(objINI.ReadINI(strConfigFile, "HTML", "PageNav", "").Trim)
                End If

                ' HTML/EmbedHTML and Mail/EmbedHTML both set the same flag. Mail is read later, so
                ' it wins when both keys are present.
                If objINI.ReadINI(strConfigFile, "HTML", "EmbedHTML", "") <> "" Then
                    boolHTML_EmbedEmail = CBool(objINI.ReadINI(strConfigFile, "HTML", "EmbedHTML", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "XML", "AllowMultipleFiles", "") <> "" Then
                    boolXMLAllowMultipleFiles = CBool(objINI.ReadINI(strConfigFile, "XML", "AllowMultipleFiles", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "AreaType", "") <> "" Then
                    intExcelAreaType = CInt(objINI.ReadINI(strConfigFile, "Excel", "AreaType", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "UseConstantColumnWidth", "") <> "" Then
                    boolExcelUseConstantColumnWidth = CBool(objINI.ReadINI(strConfigFile, "Excel", "UseConstantColumnWidth", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "ConstantColumnWidth", "") <> "" Then
                    intExcelConstantColumnWidth = CInt(objINI.ReadINI(strConfigFile, "Excel", "ConstantColumnWidth", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "ConvertDateToString", "") <> "" Then
                    boolExcelConvertDateToString = CBool(objINI.ReadINI(strConfigFile, "Excel", "ConvertDateToString", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "PageBreaks", "") <> "" Then
                    boolExcelPageBreaks = CBool(objINI.ReadINI(strConfigFile, "Excel", "PageBreaks", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "TabHasColumnHeadings", "") <> "" Then
                    boolExcelTabHasColumnHeadings = CBool(objINI.ReadINI(strConfigFile, "Excel", "TabHasColumnHeadings", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "UseTabularFormat", "") <> "" Then
                    boolExcelUseTabularFormat = CBool(objINI.ReadINI(strConfigFile, "Excel", "UseTabularFormat", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "UseWorksheetFunctions", "") <> "" Then
                    boolExcelUseWorksheetFunctions = CBool(objINI.ReadINI(strConfigFile, "Excel", "UseWorksheetFunctions", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "ShowGridlines", "") <> "" Then
                    boolExcelShowGridlines = CBool(objINI.ReadINI(strConfigFile, "Excel", "ShowGridlines", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "HeaderFooter", "") <> "" Then
                    intExcelHeaderFooter = CInt(objINI.ReadINI(strConfigFile, "Excel", "HeaderFooter", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "ExportImages", "") <> "" Then
                    boolExcelDoExportImages = CBool(objINI.ReadINI(strConfigFile, "Excel", "ExportImages", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "ExportPageHeaderAndPageFooter", "") <> "" Then
                    boolExcelDoExportPageHeaderAndPageFooter = CBool(objINI.ReadINI(strConfigFile, "Excel", "ExportPageHeaderAndPageFooter", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "MaintainColumnAlignment", "") <> "" Then
                    boolExcelDoMaintainColumnAlignment = CBool(objINI.ReadINI(strConfigFile, "Excel", "MaintainColumnAlignment", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "UseWorksheetFunctionsForSummaries", "") <> "" Then
                    boolExcelDoUseWorksheetFunctionsForSummaries = CBool(objINI.ReadINI(strConfigFile, "Excel", "UseWorksheetFunctionsForSummaries", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "ExportObjectFormatting", "") <> "" Then
                    boolExcelDoExportObjectFormatting = CBool(objINI.ReadINI(strConfigFile, "Excel", "ExportObjectFormatting", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "SimplifyPageHeaders", "") <> "" Then
                    boolExcelDoSimplifyPageHeaders = CBool(objINI.ReadINI(strConfigFile, "Excel", "SimplifyPageHeaders", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "MaintainRelativeObjectPosition", "") <> "" Then
                    boolExcelDoMaintainRelativeObjectPosition = CBool(objINI.ReadINI(strConfigFile, "Excel", "MaintainRelativeObjectPosition", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Excel", "ShowGroupOutlines", "") <> "" Then
                    boolExcelDoShowGroupOutlines = CBool(objINI.ReadINI(strConfigFile, "Excel", "ShowGroupOutlines", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "TXT", "CharPerIn", "") <> "" Then
                    intUserDefinedCharactersPerInch = CInt(objINI.ReadINI(strConfigFile, "TXT", "CharPerIn", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "TXT", "LinesPerPage", "") <> "" Then
                    intNumberOfLinesPerPage = CInt(objINI.ReadINI(strConfigFile, "TXT", "LinesPerPage", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "CSV", "FieldDelimiter", "") <> "" Then
                    strCharFieldDelimiter = objINI.ReadINI(strConfigFile, "CSV", "FieldDelimiter", "").Trim
                End If

                If objINI.ReadINI(strConfigFile, "CSV", "StringDelimiter", "") <> "" Then
                    strCharStringDelimiter = objINI.ReadINI(strConfigFile, "CSV", "StringDelimiter", "").Trim
                End If

                If objINI.ReadINI(strConfigFile, "CSV", "GroupSection", "") <> "" Then
                    intCsvGroupSectionsOption = CInt(objINI.ReadINI(strConfigFile, "CSV", "GroupSection", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "CSV", "ReportSection", "") <> "" Then
                    intCsvReportSectionsOption = CInt(objINI.ReadINI(strConfigFile, "CSV", "ReportSection", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "PDF", "CreateBookmarksFromGroupTree", "") <> "" Then
                    boolPDFCreateBookmarksFromGroupTree = CBool(objINI.ReadINI(strConfigFile, "PDF", "CreateBookmarksFromGroupTree", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "RTF", "InsertPageBreaks", "") <> "" Then
                    boolRTFInsertPageBreaks = CBool(objINI.ReadINI(strConfigFile, "RTF", "InsertPageBreaks", "").Trim)
                End If

                If objINI.ReadINI(strConfigFile, "Mail", "Send", "") <> "" Then
                    boolEmail = CBool(objINI.ReadINI(strConfigFile, "Mail", "Send", "").Trim)
                End If

                If strEmailTo = "" And objINI.ReadINI(strConfigFile, "Mail", "To", "") <> "" Then
                    strEmailTo = objINI.ReadINI(strConfigFile, "Mail", "To", "").Trim
                End If

                If strEmailCc = "" And objINI.ReadINI(strConfigFile, "Mail", "Cc", "") <> "" Then
                    strEmailCc = objINI.ReadINI(strConfigFile, "Mail", "Cc", "").Trim
                End If

                If strEmailBcc = "" And objINI.ReadINI(strConfigFile, "Mail", "Bcc", "") <> "" Then
                    strEmailBcc = objINI.ReadINI(strConfigFile, "Mail", "Bcc", "").Trim
                End If

                If strEmailSub = "" And objINI.ReadINI(strConfigFile, "Mail", "Subject", "") <> "" Then
                    strEmailSub = objINI.ReadINI(strConfigFile, "Mail", "Subject", "").Trim
                End If

                If strEmailMsg = "" And objINI.ReadINI(strConfigFile, "Mail", "Message", "") <> "" Then
                    strEmailMsg = objINI.ReadINI(strConfigFile, "Mail", "Message", "").Trim
                End If

                If strEmailType = "" And objINI.ReadINI(strConfigFile, "Mail", "Type", "") <> "" Then
                    strEmailType = objINI.ReadINI(strConfigFile, "Mail", "Type", "").Trim
                End If

                If objINI.ReadINI(strConfigFile, "Mail", "EmbedHTML", "") <> "" Then
                    boolHTML_EmbedEmail = CBool(objINI.ReadINI(strConfigFile, "Mail", "EmbedHTML", "").Trim)
                End If

                If strDB_Server = "" And objINI.ReadINI(strConfigFile, "Login", "Server", "") <> "" Then
                    strDB_Server = objINI.ReadINI(strConfigFile, "Login", "Server", "").Trim
                End If

                If strDB_Name = "" And objINI.ReadINI(strConfigFile, "Login", "Database", "") <> "" Then
                    strDB_Name = objINI.ReadINI(strConfigFile, "Login", "Database", "").Trim
                End If

                If strUserName = "" And objINI.ReadINI(strConfigFile, "Login", "UserName", "") <> "" Then
                    strUserName = objINI.ReadINI(strConfigFile, "Login", "UserName", "").Trim
                End If

                If strUserPass = "" And objINI.ReadINI(strConfigFile, "Login", "UserPass", "") <> "" Then
                    strUserPass = objINI.ReadINI(strConfigFile, "Login", "UserPass", "").Trim
                End If

                ' format for Parameter values in a config file. Nicked this idea ;o)
                ' [Param]
                ' + Param Name = Param Value
                colINILines = objINI.ReadINISectionLines(strConfigFile, "Param")
                ' Each section line is split at its first "=", tabs are removed and both sides are
                ' trimmed. A line without "=" makes Substring throw, which ends config reading.
                ' Unlike command-line values, these values are not passed through ParamVarCharRep.
                For Each objParam In colINILines
                    colParamName.Add(objParam.ToString.Substring(0, objParam.ToString.IndexOf("=")).Replace(vbTab, "").Trim)
                    colParamValue.Add(objParam.ToString.Substring(objParam.ToString.IndexOf("=") + 1).Replace(vbTab, "").Trim)
                Next

                ' new format for Parameter Values in config files
                ' [Parameters]
                ' Param Name = Param Value
                colSectionLines = objINI.ReadINISectionLines(strConfigFile, "Parameters")
                ' Lines from [Parameters] are appended after any [Param] entries. A name listed in
                ' both sections produces two separate entries.
                For Each objParameter In colSectionLines
                    colParamName.Add(objParameter.ToString.Substring(0, objParameter.ToString.IndexOf("=")).Replace(vbTab, "").Trim)
                    colParamValue.Add(objParameter.ToString.Substring(objParameter.ToString.IndexOf("=") + 1).Replace(vbTab, "").Trim)
                Next
            End If
        Catch ex As Exception
            Dim excError As New clsException(ex, boolShowMessages, True, "clsCommandLine:Get_Config_File_Settings")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the command line and config have been read but before the schedule row. A
    ''' schedule with PrintCopies 0 or a negative ExportFormatID therefore keeps that value.
    ''' </summary>
    Private Sub Set_Default_settings()
        'set any defaults that were not specified
        If intExportFormat < 0 Then intExportFormat = 0
        If intPrintCopies = 0 Then intPrintCopies = 1
        If strEmailType = "" Then strEmailType = "MAPI"
    End Sub

    ''' <summary>
    ''' Loads the first tblSchedule row whose SchedName matches. Single quotes in the name are
    ''' doubled so they stay inside the SQL string literal. The N prefix makes the literal a Unicode
    ''' string.
    ''' </summary>
    Private Sub Get_Schedule_Settings()
        Try
            If strSchedName <> "" And intMode = 3 Then 'schedules Mode
                Dim obj As New clsMiscFunctions
                Dim obj2 As New clsLanguage
                Dim objDB As New clsDatabase
                Dim objDataAdapter As New SqlCeDataAdapter("SELECT * FROM tblSchedule WHERE SchedName=N'" & strSchedName.Replace("'", "''") & "'", objDB.ReportSDF)
                Dim dt As New DataTable
                Dim drTemp As DataRow
                objDataAdapter.Fill(dt)
                ' If no row matches, intSchedID stays 0 and intMode stays 3. Start_Report still
                ' runs the report with the command-line and config values and the export options
                ' from those sources.
                If dt.Rows.Count > 0 Then
                    drTemp = dt.Rows(0)
                    With drTemp
                        ' Text columns replace the current value only when non-empty, so earlier
                        ' values survive blank columns. Flag and number columns, along with
                        ' ReportFile, always overwrite.
                        If .Item("UserName").ToString <> "" Then strSchedOwner = .Item("UserName").ToString
                        strReportFile = obj.Rep_Path_Var(.Item("ReportFile").ToString, "", "<PATH>")
                        ' SchedTypeID replaces the mode, so after this line intMode may no longer
                        ' be 3. The Case 3 check in Start_Report and the unload in RunCommands
                        ' then follow the schedule's type.
                        intMode = CInt(.Item("SchedTypeID"))
                        intExportFormat = CInt(.Item("ExportFormatID"))
                        boolPrint = CBool(.Item("Print"))
                        intPrintCopies = CInt(.Item("PrintCopies"))
                        If .Item("ExportFile").ToString <> "" Then strExportFile = .Item("ExportFile").ToString
                        boolOverwrite = CBool(.Item("OverwriteFile"))
                        boolEmail = CBool(.Item("Email_File"))
                        If .Item("Email_To").ToString <> "" Then strEmailTo = .Item("Email_To").ToString
                        If .Item("Email_Cc").ToString <> "" Then strEmailCc = .Item("Email_Cc").ToString
                        If .Item("Email_Bcc").ToString <> "" Then strEmailBcc = .Item("Email_Bcc").ToString
                        If .Item("Email_Subject").ToString <> "" Then strEmailSub = .Item("Email_Subject").ToString
                        If .Item("Email_Text").ToString <> "" Then strEmailMsg = .Item("Email_Text").ToString
                        If .Item("Email_Type").ToString <> "" Then strEmailType = .Item("Email_Type").ToString
                        intSchedID = CInt(.Item("ID"))
                        If .Item("DB_UserName").ToString <> "" Then strUserName = .Item("DB_UserName").ToString
                        If .Item("DB_Password").ToString <> "" Then strUserPass = .Item("DB_Password").ToString
                        If .Item("Printer").ToString <> "" Then strPrinter = .Item("Printer").ToString
                        boolDeleteExportedFile = CBool(.Item("ExportFileDelete"))
                    End With
                Else
                    If boolShowMessages Then MessageBox.Show(obj2.MsgStringMod("clsCommandLine", "NoSched", _
                           "You need to specify a valid name of a schedule to run." & vbNewLine & _
                           vbNewLine & "Please check your command line parameters or config file.") _
                           , "Command line error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            Dim excError As New clsException(ex, boolShowMessages, True, "clsCommandLine:Get_Schedule_Settings")
        End Try
    End Sub

    ''' <summary>
    ''' Checks that the settings needed by the chosen mode are present, fills the schedule owner if
    ''' blank, copies every field into a new clsReport, and runs it. Afterwards it records the
    ''' outcome on the schedule row if one was loaded, and reports any result other than Ran.
    ''' </summary>
    Private Sub Start_Report()
        Try
            Dim obj As New clsMiscFunctions
            Dim obj2 As New clsLanguage

            If boolShowMessages AndAlso (strReportFile = "" Or Not My.Computer.FileSystem.FileExists(strReportFile)) Then
                MessageBox.Show(obj2.MsgStringMod("clsCommandLine", "Val2", _
                               "You did not specify a valid report file to run." & vbNewLine & _
                               vbNewLine & "Please check your command line parameters or config file.") _
                               , "Command line error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Select Case intMode
                    ' Export mode needs an export file. When emailing, it also needs a recipient
                    ' and a subject. Each missing item stops the run whether or not the message is
                    ' shown.
                    Case 2 ' export mode
                        If strExportFile = "" Then
                            If boolShowMessages Then MessageBox.Show(obj2.MsgStringMod("clsCommandLine", "Val3", _
                                   "You did not specify a valid file name for the export." & vbNewLine & _
                                   vbNewLine & "Please check your command line parameters or config file.") _
                                   , "Command line error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        ElseIf boolEmail Then
                            If strEmailTo = "" Then
                                If boolShowMessages Then MessageBox.Show(obj2.MsgStringMod("clsCommandLine", "Val5", _
                                       "You need to specify at least 1 email recipient." & vbNewLine & _
                                       vbNewLine & "Please check your command line parameters or config file.") _
                                       , "Command line error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            ElseIf strEmailSub = "" Then
                                If boolShowMessages Then MessageBox.Show(obj2.MsgStringMod("clsCommandLine", "Val6", _
                                       "You need to have a subject for the email." & vbNewLine & _
                                       vbNewLine & "Please check your command line parameters or config file.") _
                                       , "Command line error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If
                        End If
                    ' Schedule mode needs a schedule name. This test uses intMode after
                    ' Get_Schedule_Settings has run.
                    Case 3 ' schedule mode
                        If strSchedName = "" Then
                            If boolShowMessages Then MessageBox.Show(obj2.MsgStringMod("clsCommandLine", "Val7", _
                                   "You need to specify the name of the schedule to run." & vbNewLine & _
                                   vbNewLine & "Please check your command line parameters or config file.") _
                                   , "Command line error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                End Select

                If strSchedOwner = "" Then strSchedOwner = obj.CurrentUser

                Dim obj3 As New clsReport
                With obj3
                    .SchedName = strSchedName
                    .SchedOwner = strSchedOwner
                    .ReportFileName = strReportFile
                    .Mode = intMode
                    .RefreshInterval = intRefreshInterval
                    .ExportFormatIndex = intExportFormat
                    .ExportFile = strExportFile
                    .Overwrite = boolOverwrite
                    .DiscardData = boolDiscardData
                    .SchedID = intSchedID
                    .DeleteExportedFile = boolDeleteExportedFile
                    .CommandLineStart = True
                    .EncryptFile = boolEncryptFile
                    .PrintOut = boolPrint
                    .PrintCopies = intPrintCopies
                    .SelectPrinter = boolSelPrint
                    .PrinterName = strPrinter
                    .Mail = boolEmail
                    .MailTo = strEmailTo
                    .MailCc = strEmailCc
                    .MailBcc = strEmailBcc
                    ' Because comma is the default argument separator, "/c" stands for a comma in
                    ' the subject and message. For example "Sales /c North" becomes "Sales ,
                    ' North".
                    .MailSubject = Replace(strEmailSub, "/c", ",")
                    ' The message passes through SingleLine_to_MultiLine twice, first with "" and
                    ' then with "\n", and "/c" is replaced with a comma last.
                    .MailBody = Replace(obj.SingleLine_to_MultiLine(obj.SingleLine_to_MultiLine(strEmailMsg, ""), "\n"), "/c", ",")
                    .MailType = strEmailType
                    .MailEmbedHTML = boolHTML_EmbedEmail
                    .ConfirmEmail = boolConfirmEmail
                    .AttachReport = boolAttachReport
                    .DB_Server = strDB_Server
                    .DB_DatabaseName = strDB_Name
                    .DB_UserName = strUserName
                    .DB_Password = strUserPass
                    ' The collection objects themselves are assigned, not copies of their items.
                    .ParamName = colParamName
                    .ParamValue = colParamValue

                    If boolManMode = False Then .RunMode = "AUTO"

                    ' if schedule mode then override export dialog options from schedule settings
                    If intSchedID = 0 Then
                        .ExportAllPages = boolExportAllPages
                        .FirstPageNumber = intFirstPageNumber
                        .LastPageNumber = intLastPageNumber
                        .HTMLEnableSeparatedPages = boolHTMLEnableSeparatedPages
                        .HTMLHasPageNavigator = boolHTMLHasPageNavigator
                        .XMLAllowMultipleFiles = boolXMLAllowMultipleFiles
                        .ExcelUseConstantColumnWidth = boolExcelUseConstantColumnWidth
                        .ExcelConstantColumnWidth = intExcelConstantColumnWidth
                        .ExcelAreaType = intExcelAreaType
                        .ExcelTabHasColumnHeadings = boolExcelTabHasColumnHeadings
                        .ExcelUseTabularFormat = boolExcelUseTabularFormat
                        .ExcelUseWorksheetFunctions = boolExcelUseWorksheetFunctions
                        .ExcelPageBreaks = boolExcelPageBreaks
                        .ExcelConvertDateToString = boolExcelConvertDateToString
                        .ExcelShowGridlines = boolExcelShowGridlines
                        .ExcelHeaderFooter = intExcelHeaderFooter
                        .ExcelDoExportImages = boolExcelDoExportImages
                        .ExcelDoExportPageHeaderAndPageFooter = boolExcelDoExportPageHeaderAndPageFooter
                        .ExcelDoMaintainColumnAlignment = boolExcelDoMaintainColumnAlignment
                        .ExcelDoUseWorksheetFunctionsForSummaries = boolExcelDoUseWorksheetFunctionsForSummaries
                        .ExcelDoExportObjectFormatting = boolExcelDoExportObjectFormatting
                        .ExcelDoSimplifyPageHeaders = boolExcelDoSimplifyPageHeaders
                        .ExcelDoMaintainRelativeObjectPosition = boolExcelDoMaintainRelativeObjectPosition
                        .ExcelDoShowGroupOutlines = boolExcelDoShowGroupOutlines
                        .UserDefinedCharactersPerInch = intUserDefinedCharactersPerInch
                        .NumberOfLinesPerPage = intNumberOfLinesPerPage
                        .CharFieldDelimiter = strCharFieldDelimiter
                        .CharStringDelimiter = strCharStringDelimiter
                        .CsvGroupSectionsOption = intCsvGroupSectionsOption
                        .CsvReportSectionsOption = intCsvReportSectionsOption
                        .PDFCreateBookmarksFromGroupTree = boolPDFCreateBookmarksFromGroupTree
                        .RTFInsertPageBreaks = boolRTFInsertPageBreaks
                    Else
                        Set_Export_Options(obj3, intSchedID)
                    End If

                    .RunReport()

                    ' The result is written back only for a loaded schedule. Quotes in ResultText
                    ' are doubled before the text is put into the SQL, and LastRun takes the
                    ' database server's current time.
                    If intSchedID > 0 Then
                        Dim dbEV As New clsDatabase
                        dbEV.ExecuteSQL_CE(dbEV.ReportSDF, "UPDATE tblSchedule SET LastResult=N'" & .ResultText.Replace("'", "''") & "',LastRun=GETDATE() WHERE ID=" & CStr(intSchedID))
                    End If

                    ' The write-back above happens before this message box, so the schedule row is
                    ' updated even while the dialog is waiting for the user.
                    If .Result <> clsReport.ReportResult.Ran Then
                        If boolShowMessages Then MessageBox.Show(obj2.MsgStringMod("clsCommandLine", "Problem1", "There was a problem running the report:") & vbNewLine & strReportFile & vbNewLine & vbNewLine & obj2.MsgStringMod("clsCommandLine", "Problem2", "Details:") & vbNewLine & .ResultText _
                                      , "Report Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End With
            End If
        Catch ex As Exception
            Dim excError As New clsException(ex, boolShowMessages, True, "clsCommandLine:Start_Report")
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the parentheses that wrap a command-line parameter value into angle brackets.
    ''' Tracing "(North)": the leading "(" gives "&lt;North)", the trailing ")" gives
    ''' "&lt;North&gt;". A value without parentheses, such as "5", comes back unchanged. Any
    ''' exception returns "".
    ''' </summary>
    Private Function ParamVarCharRep(ByVal strParamVal As String) As String
        Try
            '< and > are not valid command line option chars
            '( and ) are allowed as param values are supposed to be surrounded by those chars
            'this function replaces the string value enclosing chars from ( ) to < > for placement in a var
            '< and > are used in the main body where the variable names are substituted for values
            If strParamVal.StartsWith("(") Then
                strParamVal = strParamVal.Substring(1)
                strParamVal = "<" & strParamVal
            End If
            If strParamVal.EndsWith(")") Then
                strParamVal = strParamVal.Substring(0, strParamVal.Length - 1)
                strParamVal = strParamVal & ">"
            End If
            ' For a cascade value such as "(A)][(B)", the ends are first rewritten to "<A)][(B>",
            ' and then every remaining parenthesis is replaced, giving "<A>][<B>".
            If strParamVal.Contains("][") Then ' is cascade var
                strParamVal = strParamVal.Replace("(", "<")
                strParamVal = strParamVal.Replace(")", ">")
            End If
            Return strParamVal
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
