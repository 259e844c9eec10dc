' Exports every row of the schedule table, together with each schedule's report parameters, as one
' delimited text file. The separator and delimiter are set through write-only properties that keep
' a combined field-boundary string in step. SchedToCSV then reads the table, turns stored IDs into
' language strings, builds one line per schedule and writes all the text in a single call at the
' end. OutputFile must be set before SchedToCSV runs. Errors go to clsException, and since writing
' is the last step, a failure while reading or building leaves the file untouched.
Option Strict Off
Option Explicit On

Imports BradaTo_Common

#Region "Class:      clsCSVExport"
'***************************************************************************************************
'Class:         clsCSVExport
'Description:   Provides a mechanism to export the Scheduler database table as a CSV file
'***************************************************************************************************
Public Class clsCSVExport
    '/// Private Class Variables ///
    Private fs As String          ' Field Separator
    Private fd As String          ' Field Delimiter
    ''' <summary>
    ''' Holds the closing delimiter, then the separator, then the opening delimiter. Joining values
    ''' with it gives quoted fields once a record starts and ends with fd. With the defaults, fields
    ''' A and B become "A","B".
    ''' </summary>
    Private fm As String          ' Field Match (boundary between fields)
    ''' <summary>
    ''' When False, no column-name line is written and the file starts with the first schedule.
    ''' </summary>
    Private boolShowHeader As Boolean
    ''' <summary>
    ''' The path defaults to empty, so it must be set through OutputFile before exporting. Otherwise
    ''' WriteAllText throws and the error lands in the catch block.
    ''' </summary>
    Private strOutputFile As String

    '/// Default Constructor ///
    Public Sub New()
        fs = ","
        fd = """"
        fm = fd & fs & fd
        boolShowHeader = True
        strOutputFile = ""
    End Sub

    '/// Public Properties ///
    Public WriteOnly Property FieldSeparator() As String
        Set(ByVal Value As String)
            fs = Value
            ' fm is rebuilt on every set, so it matches the current separator and delimiter
            ' whichever property is set first. For example, a separator of ; with the default
            ' delimiter gives fm as quote, semicolon, quote.
            fm = fd & fs & fd
        End Set
    End Property
    Public WriteOnly Property FieldDelimiter() As String
        Set(ByVal Value As String)
            fd = Value
            fm = fd & fs & fd
        End Set
    End Property
    Public WriteOnly Property ShowHeader() As Boolean
        Set(ByVal Value As Boolean)
            boolShowHeader = Value
        End Set
    End Property
    Public WriteOnly Property OutputFile() As String
        Set(ByVal Value As String)
            strOutputFile = Value
        End Set
    End Property

    '/// Public Methods ///
    '-------------------------------------------------------------------------------------
    'Method:        SchedToCSV
    'Description:   Export data from the tblSchedule table to a delimited text file
    '-------------------------------------------------------------------------------------
    Public Sub SchedToCSV()
        Try
            Dim objLanguage As New clsLanguage
            Dim objUtil As New clsMiscFunctions
            Dim strRecord As String
            ' Collects every output line so the file is written once, after all rows are built.
            ' The False argument to WriteAllText replaces any existing file.
            Dim strLine As New System.Text.StringBuilder

            ' Get the list of schedules from the database
            Dim strSQL As String = "SELECT * FROM tblSchedule"
            Dim objDB As New clsDatabase
            Dim ceDA As New SqlServerCe.SqlCeDataAdapter(strSQL, objDB.ReportSDF())
            Dim dtSchedules As New DataTable
            ' Fill loads all schedule rows up front, and the loop below works only on this
            ' in-memory table.
            ceDA.Fill(dtSchedules)

            ' Add columns to the output
            strRecord = ""
            ' The header names the same columns in the same order as the per-row code below.
            ' Adding a field means changing both places, or the columns shift.
            If boolShowHeader Then
                strRecord = fd & "SchedName" & fm & "SchedType" & fm
                strRecord = strRecord & "LastRun" & fm & "NextRun" & fm & "LastResult" & fm
                strRecord = strRecord & "SchedUnit" & fm & "SchedIncrement" & fm
                strRecord = strRecord & "Sun" & fm & "Mon" & fm & "Tue" & fm & "Wed" & fm & "Thu" & fm & "Fri" & fm & "Sat" & fm
                strRecord = strRecord & "ReportFile" & fm & "ExportFile" & fm & "ExportFormat" & fm & "OverwriteFile" & fm & "DeleteFile" & fm
                strRecord = strRecord & "AttachFile" & fm & "EncryptFile" & fm & "NoBlanks" & fm & "Print" & fm & "PrintCopies" & fm & "Printer" & fm
                strRecord = strRecord & "EmailFile" & fm & "To" & fm & "Cc" & fm & "Bcc" & fm & "Subject" & fm & "Body" & fm
                strRecord = strRecord & "UserName" & fm & "Parameters" & fd
                strLine.AppendLine(strRecord)
            End If

            ' Get a list of languages strings (we don't want to store the language string in the database - must be the ID)
            Dim colSchedTypes As Collection = objLanguage.LangSection("SchedType")
            Dim colSchedUnits As Collection = objLanguage.LangSection("SchedUnit")
            Dim colExportFormat As Collection = objLanguage.LangSection("ExportFormat")

            ' Read each schedule and write it to the CSV file
            For Each drSchedule As DataRow In dtSchedules.Rows
                ' The record opens with fd, and each value is followed by fm, which closes that
                ' field and opens the next.
                strRecord = fd & EscapeField(drSchedule("SchedName").ToString) & fm
                ' The stored type ID is used as the string key into the language collection, so
                ' the output shows the language text. An ID with no matching key makes the
                ' Collection throw, which ends the export.
                strRecord = strRecord & colSchedTypes(drSchedule("SchedTypeID").ToString).ToString & fm
                strRecord = strRecord & drSchedule("LastRun").ToString & fm
                strRecord = strRecord & drSchedule("NextRun").ToString & fm
                strRecord = strRecord & drSchedule("LastResult").ToString & fm
                strRecord = strRecord & colSchedUnits(drSchedule("SchedUnitID").ToString).ToString & fm
                strRecord = strRecord & drSchedule("SchedIncrement").ToString & fm
                strRecord = strRecord & drSchedule("Day_Sun").ToString & fm
                strRecord = strRecord & drSchedule("Day_Mon").ToString & fm
                strRecord = strRecord & drSchedule("Day_Tue").ToString & fm
                strRecord = strRecord & drSchedule("Day_Wed").ToString & fm
                strRecord = strRecord & drSchedule("Day_Thu").ToString & fm
                strRecord = strRecord & drSchedule("Day_Fri").ToString & fm
                strRecord = strRecord & drSchedule("Day_Sat").ToString & fm
                strRecord = strRecord & drSchedule("ReportFile").ToString & fm
                strRecord = strRecord & drSchedule("ExportFile").ToString & fm
                ' Export columns are filled only when an export file is named. Otherwise the six
                ' empty fields below keep the later columns aligned with the header.
                If drSchedule("ExportFile").ToString <> "" Then
                    strRecord = strRecord & colExportFormat(drSchedule("ExportFormatID").ToString).ToString & fm
                    strRecord = strRecord & drSchedule("OverwriteFile").ToString & fm
                    strRecord = strRecord & drSchedule("ExportFileDelete").ToString & fm
                    strRecord = strRecord & drSchedule("AttachFile").ToString & fm
                    strRecord = strRecord & drSchedule("EncryptFile").ToString & fm
                    strRecord = strRecord & drSchedule("DontSendBlank").ToString & fm
                Else
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                End If
                strRecord = strRecord & drSchedule("Print").ToString & fm
                ' The stored flag decides whether copies and printer are written. The else branch
                ' writes two empty fields so the column count stays the same.
                If CBool(drSchedule("Print")) = True Then
                    strRecord = strRecord & drSchedule("PrintCopies").ToString & fm
                    strRecord = strRecord & drSchedule("Printer").ToString & fm
                Else
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                End If
                strRecord = strRecord & drSchedule("Email_File").ToString & fm
                ' The email columns follow the same rule: when email is off, five empty fields
                ' stand in for To, Cc, Bcc, Subject and Body.
                If CBool(drSchedule("Email_File")) = True Then
                    strRecord = strRecord & EscapeField(drSchedule("Email_To").ToString) & fm
                    strRecord = strRecord & EscapeField(drSchedule("Email_Cc").ToString) & fm
                    strRecord = strRecord & EscapeField(drSchedule("Email_Bcc").ToString) & fm
                    strRecord = strRecord & EscapeField(drSchedule("Email_Subject").ToString) & fm
                    strRecord = strRecord & EscapeField(objUtil.MultiLine_to_SingleLine(drSchedule("Email_Text").ToString, "")) & fm
                Else
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                    strRecord = strRecord & fm
                End If
                ' UserName has no trailing separator. Each parameter below adds its own leading
                ' fm, so a schedule with no parameters ends right after UserName.
                strRecord = strRecord & drSchedule("UserName").ToString

                ' Add parameters to the output
                Dim strSQLParams As String = "SELECT * FROM tblReportParameters WHERE SchedID=@SchedID"
                Dim ceDAParams As New SqlServerCe.SqlCeDataAdapter(strSQLParams, objDB.ReportSDF())
                ' Parameters are fetched with one query per schedule, bound to this row's ID. The
                ' query has no ORDER BY, so their order is whatever the table returns.
                ceDAParams.SelectCommand.Parameters.AddWithValue("@SchedID", drSchedule("ID").ToString)
                Dim dtParms As New DataTable
                ceDAParams.Fill(dtParms)
                For Each drParm As DataRow In dtParms.Rows
                    ' Each parameter becomes its own extra field of the form number=value. For
                    ' example, ParamNum 2 with value X gives 2=X, so rows with several parameters
                    ' have more columns than the header's single Parameters column.
                    strRecord = strRecord & fm & drParm("ParamNum").ToString & "=" & EscapeField(drParm("ParamVal").ToString)
                Next
                ' Closes the last open field, whether that was opened by the final fm or, for a
                ' row with no parameters, by the fm after Body.
                strRecord = strRecord & fd

                ' Write the full set of fields for the schedule to the output
                strLine.AppendLine(strRecord)
            Next

            ' Write the output to the file
            My.Computer.FileSystem.WriteAllText(strOutputFile, strLine.ToString, False)
        Catch excError As Exception
            ' The error is handed to clsException and not rethrown, so the caller gets no return
            ' value or exception showing whether the export succeeded.
            Dim objError As New clsException(excError, False, False, "")
        End Try
    End Sub

    ' Doubles any field delimiter inside a value so it stays within its field.
    Private Function EscapeField(ByVal Value As String) As String
        ' String.Replace throws on an empty search string, so an empty delimiter returns the value
        ' unchanged.
        If fd = "" Then Return Value
        ' With the default quote as delimiter, the value a"b becomes a""b, so the inner quote is
        ' not read as the end of the field.
        Return Value.Replace(fd, fd & fd)
    End Function
End Class
#End Region
