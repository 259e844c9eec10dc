' Stand-in for the report engine (ReportDocument and friends). There is no real engine here:
' a .rpt file is a short text definition, and Export/PrintToPrinter write a rendering computed
' from it and the current parameter values.
'
' .rpt DEFINITION FORMAT (UTF-8 text, one "Key=value" per line; blank lines and lines starting
' with "#" or ";" are ignored; any other line makes Load fail with LoadSaveReportException):
'   Title=Sales by customer                    required, once
'   Parameter=Name|Type|Kind|Prompt text|defaults|flags
'       Type   String, Number, Currency, Boolean, Date, DateTime or Time
'       Kind   Discrete, Range or DiscreteAndRange
'       defaults  offered choices, ";"-separated; a range is written start~end
'       flags  optional, comma-separated: Multi (several values allowed), Optional (may stay empty)
'   Table=Name|server|database|user|password   the logon this table accepts (Table=Name alone: no logon needed)
'   Columns=Id|Customer|Amount                 column headings of the data rows
'   Row=1|ACME|10.50                           one data row (any number of these)
'   SavedData=1                                the report carries saved data (HasSavedData until Refresh)
'   Subreport=Name                             the Parameter/Table/Columns/Row lines after it belong to
'                                              subreport Name (its parameters get ReportName = Name)
'
' Rules: Export, PrintToPrinter and the viewer need a current value for every parameter not
' flagged Optional (else ParameterFieldException) and, unless the report has saved data, every
' table with a logon must have had exactly that server, database, user and password applied with
' ApplyLogOnInfo (else LogOnException). Printing writes one text file per job into the folder
' named by the environment variable BRADATO_PRINTER_DIR (default: <temp>/Printer).
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Collections.ObjectModel
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements CrystalDecisions.ReportSource.IReportSource, IDisposable

        Private mTitle As String
        Private mName As String = ""
        Private mSourceText As String = ""
        Private mSaved As Boolean
        Private mColumns As String() = {}
        Private ReadOnly mOwnFields As New List(Of ParameterField)
        Private ReadOnly mAllFields As New List(Of ParameterField)
        Private ReadOnly mTables As New List(Of Table)
        Private ReadOnly mRows As New List(Of String())
        Private ReadOnly mSubs As New List(Of ReportDocument)

        Public ReadOnly Property FileName As String = ""
        Public ReadOnly Property PrintOptions As New PrintOptions
        Public ReadOnly Property ReportOptions As New ReportOptions

        Public ReadOnly Property ParameterFields As ParameterFields
            Get
                Return New ParameterFields(mAllFields)
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return New Database(mTables)
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                Return New Subreports(mSubs)
            End Get
        End Property

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(mRows)
            End Get
        End Property

        Public ReadOnly Property HasSavedData As Boolean
            Get
                Return mSaved
            End Get
        End Property

        Public Sub Load(filename As String)
            Dim text As String
            Try
                text = File.ReadAllText(FixPath(filename))
            Catch ex As Exception
                Throw New LoadSaveReportException("Load report failed: " & ex.Message, ex)
            End Try
            Close()
            Dim cur As ReportDocument = Me
            For Each raw In text.Split(ChrW(10))
                Dim line = raw.Trim
                If line = "" OrElse line.StartsWith("#") OrElse line.StartsWith(";") Then Continue For
                Dim eq = line.IndexOf("="c)
                Dim key = If(eq > 0, line.Substring(0, eq).Trim.ToLowerInvariant, "")
                Dim value = If(eq > 0, line.Substring(eq + 1).Trim, "")
                Dim p = value.Split("|"c)
                Try
                    Select Case key
                        Case "title" : cur.mTitle = value
                        Case "saveddata" : mSaved = (value = "1" OrElse value.ToLowerInvariant = "true")
                        Case "subreport"
                            cur = New ReportDocument With {.mName = value, .mTitle = value}
                            mSubs.Add(cur)
                        Case "parameter"
                            Dim f As New ParameterField With {.Name = p(0).Trim, .ReportName = cur.mName,
                                .ParameterValueType = [Enum].Parse(GetType(ParameterValueKind), p(1).Trim & "Parameter", True),
                                .PromptingType = [Enum].Parse(GetType(DiscreteOrRangeKind), p(2).Trim & "Value", True),
                                .PromptText = If(p.Length > 3 AndAlso p(3).Trim <> "", p(3).Trim, p(0).Trim)}
                            Dim flags = If(p.Length > 5, p(5).ToLowerInvariant, "")
                            f.EnableAllowMultipleValue = flags.Contains("multi")
                            f.IsOptionalPrompt = flags.Contains("optional")
                            If p.Length > 4 Then f.AddText(f.DefaultValues, p(4))
                            cur.mOwnFields.Add(f)
                            cur.mAllFields.Add(f)
                            If cur IsNot Me Then mAllFields.Add(f)
                        Case "table" : cur.mTables.Add(New Table(p))
                        Case "columns" : cur.mColumns = p
                        Case "row" : cur.mRows.Add(p)
                        Case Else : Throw New FormatException("unknown line")
                    End Select
                Catch ex As Exception
                    Throw New LoadSaveReportException("Load report failed: " & filename & " is not a valid report definition (" & line & ").", ex)
                End Try
            Next
            If mTitle Is Nothing Then Throw New LoadSaveReportException("Load report failed: " & filename & " has no Title line.")
            _FileName = filename
            mSourceText = text
        End Sub

        Public Sub Close()
            mTitle = Nothing : mSaved = False : mColumns = {} : mSourceText = ""
            mOwnFields.Clear() : mAllFields.Clear() : mTables.Clear() : mRows.Clear() : mSubs.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>Discards saved data, so the next export or print needs the table logons. Parameter values stay.</summary>
        Public Sub Refresh()
            mSaved = False
        End Sub

        Public Function OpenSubreport(subreportName As String) As ReportDocument
            Dim s = mSubs.FirstOrDefault(Function(r) String.Equals(r.mName, subreportName, StringComparison.OrdinalIgnoreCase))
            If s Is Nothing Then Throw New SubreportException("The report has no subreport named " & subreportName & ".")
            Return s
        End Function

        ''' <summary>
        ''' Only a disk-file destination is accepted in this stub. The real engine's
        ''' ExportDestinationType also offers other destinations.
        ''' </summary>
        Public Sub Export(options As ExportOptions)
            Dim dest = TryCast(options.ExportDestinationOptions, DiskFileDestinationOptions)
            If options.ExportDestinationType <> ExportDestinationType.DiskFile OrElse dest Is Nothing OrElse dest.DiskFileName = "" Then
                Throw New ArgumentException("Only export to a disk file is supported, and a file name is needed.")
            End If
            Validate()
            Dim content = Render(options.ExportFormatType, options.ExportFormatOptions)
            Dim targets As New List(Of String) From {FixPath(dest.DiskFileName)}
            Dim html = TryCast(options.ExportFormatOptions, HTMLFormatOptions)
            If html IsNot Nothing AndAlso html.HTMLBaseFolderName <> "" AndAlso html.HTMLFileName <> "" Then
                ' HTML also goes to <base folder>\<report name>\<file name>, where the project looks for it.
                targets.Add(Path.Combine(FixPath(html.HTMLBaseFolderName), Path.GetFileNameWithoutExtension(FixPath(FileName)), html.HTMLFileName))
            End If
            For Each target In targets
                Try
                    Dim dir = Path.GetDirectoryName(Path.GetFullPath(target))
                    If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
                    File.WriteAllText(target, content, New UTF8Encoding(False))
                Catch ex As Exception
                    ' The project tests Err.Number for this code ("destination file in use"); the VB
                    ' runtime gives the code as Err.Number only for a plain COMException.
                    Throw New Runtime.InteropServices.COMException("Error in File " & target & ": " & ex.Message, &H80043ACC)
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Copies, collation and the page range only appear in the header here. One file holds the
        ''' whole rendering, whatever nCopies, startPageN and endPageN are, whereas the real engine
        ''' prints that many copies of just those pages.
        ''' </summary>
        Public Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            Validate()
            Dim head As New StringBuilder
            head.AppendLine("Printer: " & If(PrintOptions.PrinterName = "", "(default)", PrintOptions.PrinterName))
            head.AppendLine("Copies: " & nCopies)
            head.AppendLine("Collated: " & collated)
            head.AppendLine("Pages: " & If(startPageN = 0 AndAlso endPageN = 0, "all", startPageN & "-" & endPageN))
            head.AppendLine("Report: " & FileName)
            head.AppendLine(New String("-"c, 40))
            Try
                Dim dir = Environment.GetEnvironmentVariable("BRADATO_PRINTER_DIR")
                If String.IsNullOrEmpty(dir) Then dir = Path.Combine(Path.GetTempPath(), "Printer")
                Directory.CreateDirectory(dir)
                Dim stem = Path.Combine(dir, "print_" & Date.Now.ToString("yyyyMMdd_HHmmss_fff") & "_" & Path.GetFileNameWithoutExtension(FixPath(FileName)))
                Dim target = stem & ".txt"
                Dim n = 1
                While File.Exists(target)
                    n += 1
                    target = stem & "_" & n & ".txt"
                End While
                File.WriteAllText(target, head.ToString & Render(ExportFormatType.Text, Nothing), New UTF8Encoding(False))
            Catch ex As Exception
                Throw New PrintException("Printing failed: " & ex.Message, ex)
            End Try
        End Sub

        ''' <summary>
        ''' This stub ignores pageSettings and reformatReportPageSettings and takes only the printer
        ''' name, copies, collation and page range from printerSettings. The real engine also
        ''' applies the page settings.
        ''' </summary>
        Public Sub PrintToPrinter(printerSettings As PrinterSettings, pageSettings As PageSettings, reformatReportPageSettings As Boolean)
            Dim name As String = ""
            Try
                name = printerSettings.PrinterName
            Catch
            End Try
            If name <> "" Then PrintOptions.PrinterName = name
            Dim some = printerSettings.PrintRange = PrintRange.SomePages
            PrintToPrinter(printerSettings.Copies, printerSettings.Collate, If(some, printerSettings.FromPage, 0), If(some, printerSettings.ToPage, 0))
        End Sub

#Region "Checks and rendering"
        Friend Shared Function FixPath(p As String) As String
            Return If(Path.DirectorySeparatorChar = "/"c, p.Replace("\"c, "/"c), p)
        End Function

        Friend Function MissingParameters() As List(Of ParameterField)
            Return mAllFields.Where(Function(f) f.CurrentValues.Count = 0 AndAlso Not f.IsOptionalPrompt).ToList
        End Function

        ''' <summary>Throws when a parameter value or a table logon is missing.</summary>
        Friend Sub Validate()
            If mTitle Is Nothing Then Throw New LoadSaveReportException("No report is loaded.")
            Dim missing = MissingParameters()
            If missing.Count > 0 Then Throw New ParameterFieldException("Missing parameter values: " & String.Join(", ", missing.Select(Function(f) DisplayName(f))) & ".")
            If mSaved Then Return
            For Each t In mTables.Concat(mSubs.SelectMany(Function(s) s.mTables))
                If Not t.TestConnectivity Then Throw New LogOnException("Logon failed for table " & t.Name & ".")
            Next
        End Sub

        Friend Shared Function DisplayName(f As ParameterField) As String
            Return If(f.ReportName = "", f.Name, f.Name & "(" & f.ReportName & ")")
        End Function

        Private Shared Function ShownValue(f As ParameterField) As String
            Return String.Join("; ", f.CurrentValues.Select(Function(v) If(v.IsRange, CType(v, ParameterRangeValue).StartValue & " to " & CType(v, ParameterRangeValue).EndValue, CStr(CType(v, ParameterDiscreteValue).Value))))
        End Function

        Friend Function Render(format As ExportFormatType, options As ExportFormatOptions) As String
            Select Case format
                Case ExportFormatType.CrystalReport
                    Return mSourceText
                Case ExportFormatType.CharacterSeparatedValues, ExportFormatType.TabSeperatedText
                    Dim csv = TryCast(options, CharacterSeparatedValuesFormatOptions)
                    Dim tab = (format = ExportFormatType.TabSeperatedText)
                    Dim q = If(tab, "", If(csv Is Nothing, """", If(csv.Delimiter, "")))
                    Dim sep = If(tab, vbTab, If(csv Is Nothing, ",", If(csv.SeparatorText, "")))
                    Dim sb As New StringBuilder
                    For Each rec In Records(csv Is Nothing OrElse csv.ReportSectionsOption <> CsvExportSectionsOption.DoNotExport)
                        sb.AppendLine(String.Join(sep, rec.Select(Function(c) If(tab, c.Replace(vbTab, " "), q & If(q = "", c, c.Replace(q, q & q)) & q))))
                    Next
                    Return sb.ToString
                Case ExportFormatType.HTML40
                    Return "<html><head><title>" & Net.WebUtility.HtmlEncode(mTitle) & "</title></head><body><pre>" & Environment.NewLine &
                        Net.WebUtility.HtmlEncode(TextRendering()) & "</pre></body></html>" & Environment.NewLine
                Case ExportFormatType.RichText, ExportFormatType.EditableRTF
                    Dim sb As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0\fmodern Courier New;}}\f0\fs20" & vbCrLf)
                    For Each line In TextRendering().Replace(vbCr, "").TrimEnd(ChrW(10)).Split(ChrW(10))
                        For Each c In line
                            If c = "\"c OrElse c = "{"c OrElse c = "}"c Then
                                sb.Append("\"c).Append(c)
                            ElseIf AscW(c) > 127 OrElse AscW(c) < 0 Then
                                sb.Append("\u" & CShort(If(AscW(c) > 32767, AscW(c) - 65536, AscW(c))) & "?")
                            Else
                                sb.Append(c)
                            End If
                        Next
                        sb.Append("\par" & vbCrLf)
                    Next
                    Return sb.Append("}").ToString
                Case ExportFormatType.Xml
                    Dim x As New XElement("Report", New XAttribute("Title", mTitle),
                        mAllFields.Select(Function(f) New XElement("Parameter", New XAttribute("Name", f.Name), New XAttribute("Report", f.ReportName), ShownValue(f))),
                        mRows.Select(Function(r) New XElement("Row", r.Select(Function(c, i) New XElement("Field", New XAttribute("Name", If(i < mColumns.Length, mColumns(i), "Column" & (i + 1))), c)))))
                    Return "<?xml version=""1.0"" encoding=""utf-8""?>" & Environment.NewLine & x.ToString & Environment.NewLine
                Case Else ' Text, PDF, Word, Excel: the plain text rendering
                    Return TextRendering()
            End Select
        End Function

        ''' <summary>CSV records: with the report sections, a Report line and one Parameter line per
        ''' parameter come first; then the column headings and the data rows.</summary>
        Private Function Records(withSections As Boolean) As List(Of String())
            Dim list As New List(Of String())
            If withSections Then
                list.Add({"Report", mTitle})
                For Each f In mAllFields
                    list.Add({"Parameter", DisplayName(f), ShownValue(f)})
                Next
            End If
            If mColumns.Length > 0 Then list.Add(mColumns)
            list.AddRange(mRows)
            Return list
        End Function

        Friend Function TextRendering() As String
            Dim sb As New StringBuilder
            AppendText(sb, "")
            Return sb.ToString
        End Function

        Private Sub AppendText(sb As StringBuilder, pad As String)
            sb.AppendLine(pad & mTitle)
            sb.AppendLine(pad & New String("="c, Math.Max(3, mTitle.Length)))
            For Each f In mOwnFields
                sb.AppendLine(pad & f.Name & ": " & ShownValue(f))
            Next
            sb.AppendLine()
            Dim lines = If(mColumns.Length > 0, {mColumns}.Concat(mRows), mRows).ToList
            Dim widths = Enumerable.Range(0, If(lines.Count = 0, 0, lines.Max(Function(r) r.Length))).Select(Function(i) lines.Max(Function(r) If(i < r.Length, r(i).Length, 0))).ToList
            For Each r In lines
                sb.AppendLine((pad & String.Join("  ", r.Select(Function(c, i) c.PadRight(widths(i))))).TrimEnd)
            Next
            sb.AppendLine(pad & mRows.Count & " row(s)")
            For Each s In mSubs
                sb.AppendLine()
                sb.AppendLine(pad & "Subreport " & s.mName & ":")
                s.AppendText(sb, pad & "    ")
            Next
        End Sub
#End Region
    End Class

    Public Class Database
        Public ReadOnly Property Tables As Tables

        Friend Sub New(list As IList(Of Table))
            Tables = New Tables(list)
        End Sub
    End Class

    Public Class Tables
        Inherits ReadOnlyCollection(Of Table)

        Friend Sub New(list As IList(Of Table))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>A table; it connects once the logon its definition names has been applied.</summary>
    Public Class Table
        Private ReadOnly mNeed As String()
        Private mApplied As String()

        Public ReadOnly Property Name As String

        ''' <summary>The server and database the definition names; no user or password.</summary>
        Public ReadOnly Property LogOnInfo As TableLogOnInfo
            Get
                Dim info As New TableLogOnInfo
                If mNeed IsNot Nothing Then
                    info.ConnectionInfo.ServerName = mNeed(0)
                    info.ConnectionInfo.DatabaseName = mNeed(1)
                End If
                Return info
            End Get
        End Property

        Friend Sub New(def As String())
            Name = def(0).Trim
            If def.Length >= 5 Then mNeed = {def(1).Trim, def(2).Trim, def(3).Trim, def(4).Trim}
        End Sub

        Public Sub ApplyLogOnInfo(logOnInfo As TableLogOnInfo)
            Dim c = logOnInfo.ConnectionInfo
            mApplied = {If(c.ServerName, ""), If(c.DatabaseName, ""), If(c.UserID, ""), If(c.Password, "")}
        End Sub

        ''' <summary>
        ''' No database is contacted in this stub. The result only compares the applied logon with
        ''' the one in the definition: server, database and user ignore case, and the password must
        ''' match exactly. The real engine actually tries to connect.
        ''' </summary>
        Public Function TestConnectivity() As Boolean
            If mNeed Is Nothing Then Return True
            If mApplied Is Nothing Then Return False
            For i = 0 To 2
                If Not String.Equals(mNeed(i), mApplied(i), StringComparison.OrdinalIgnoreCase) Then Return False
            Next
            Return mNeed(3) = mApplied(3)
        End Function
    End Class

    Public Class Subreports
        Inherits ReadOnlyCollection(Of ReportDocument)

        Friend Sub New(list As IList(Of ReportDocument))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>The data rows; each row is its cells as text.</summary>
    Public Class Rows
        Inherits ReadOnlyCollection(Of String())

        Friend Sub New(list As IList(Of String()))
            MyBase.New(list)
        End Sub
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""

        ''' <summary>
        ''' This stub ignores pageSettings and copies only the printer name, unlike the real engine,
        ''' which also fills in the page settings.
        ''' </summary>
        Public Sub CopyTo(printerSettings As PrinterSettings, pageSettings As PageSettings)
            Try
                If PrinterName <> "" Then printerSettings.PrinterName = PrinterName
            Catch
            End Try
        End Sub
    End Class

    Public Class ReportOptions
        Public Property EnableSaveDataWithReport As Boolean = True
    End Class

#Region "Exceptions"
    Public Class EngineException
        Inherits Exception
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class LoadSaveReportException
        Inherits EngineException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class ParameterFieldException
        Inherits EngineException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class LogOnException
        Inherits EngineException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class PrintException
        Inherits EngineException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class SubreportException
        Inherits EngineException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>Caught by the project; the stand-in has no formulas, so it never raises it.</summary>
    Public Class FormulaException
        Inherits EngineException
        Public Sub New(message As String, Optional inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class
#End Region

End Namespace
