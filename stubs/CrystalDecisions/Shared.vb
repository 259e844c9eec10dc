' Stand-in for the report engine (shared types): only the enums, option classes and parameter
' classes that BradaTo uses. No real engine is behind them; ReportDocument.vb explains the model.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Shared

    ' The numbers follow the ones listed in clsReportExportProperties' own comments.
    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML40 = 7
        ExcelRecord = 8
        Text = 9
        CharacterSeparatedValues = 10
        TabSeperatedText = 11
        EditableRTF = 12
        Xml = 13
    End Enum

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    ' The project maps the indexes 0..2 onto these names, so they keep that order.
    Public Enum CsvExportSectionsOption
        Export = 0
        ExportIsolated = 1
        DoNotExport = 2
    End Enum

    Public Enum CsvExportMode
        Standard = 0
    End Enum

    ' The project code uses three names for "no page area"; they are one value.
    Public Enum ExportPageAreaKind
        OncePerReport = 0
        OnEachPage = 1
        NoPageArea = 2
        None = 2
        NoExport = 2
    End Enum

    ' Same order as the project's index mapping (0 Detail .. 7 WholeReport).
    Public Enum AreaSectionKind
        Detail = 0
        GroupFooter = 1
        GroupHeader = 2
        PageFooter = 3
        PageHeader = 4
        ReportFooter = 5
        ReportHeader = 6
        WholeReport = 7
    End Enum

    Public Enum ExcelAreaType
        Details = 0
        GroupFooter = 1
        GroupHeader = 2
        PageFooter = 3
        PageHeader = 4
        ReportFooter = 5
        ReportHeader = 6
    End Enum

    Public Enum DiscreteOrRangeKind
        DiscreteValue = 0
        RangeValue = 1
        DiscreteAndRangeValue = 2
    End Enum

    ' frmParameterZoom compares these names as text, e.g. "DateTimeParameter".
    Public Enum ParameterValueKind
        NumberParameter = 0
        CurrencyParameter = 1
        BooleanParameter = 2
        DateParameter = 3
        StringParameter = 4
        DateTimeParameter = 5
        TimeParameter = 6
    End Enum

    Public Enum RangeBoundType
        NoBound = 0
        BoundExclusive = 1
        BoundInclusive = 2
    End Enum

#Region "Export options"
    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        ''' <summary>A DiskFileDestinationOptions for disk exports.</summary>
        Public Property ExportDestinationOptions As Object
        Public Property ExportFormatType As ExportFormatType
        Public Property ExportFormatOptions As ExportFormatOptions
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String = ""
    End Class

    ''' <summary>Base of the format option classes; the stand-in reads only the CSV and HTML ones.</summary>
    Public Class ExportFormatOptions
    End Class

    Public Class PdfFormatOptions
        Inherits ExportFormatOptions
        Public Property CreateBookmarksFromGroupTree As Boolean
        Public Property UsePageRange As Boolean
        Public Property FirstPageNumber As Integer
        Public Property LastPageNumber As Integer
    End Class

    Public Class PdfRtfWordFormatOptions
        Inherits ExportFormatOptions
        Public Property UsePageRange As Boolean
        Public Property FirstPageNumber As Integer
        Public Property LastPageNumber As Integer
    End Class

    Public Class EditableRTFExportFormatOptions
        Inherits ExportFormatOptions
        Public Property UsePageRange As Boolean
        Public Property FirstPageNumber As Integer
        Public Property LastPageNumber As Integer
        Public Property InsertPageBreaks As Boolean
    End Class

    Public Class HTMLFormatOptions
        Inherits ExportFormatOptions
        Public Property HTMLBaseFolderName As String = ""
        Public Property HTMLFileName As String = ""
        Public Property HTMLEnableSeparatedPages As Boolean
        Public Property HTMLHasPageNavigator As Boolean
        Public Property UsePageRange As Boolean
        Public Property FirstPageNumber As Integer
        Public Property LastPageNumber As Integer
    End Class

    Public Class CharacterSeparatedValuesFormatOptions
        Inherits ExportFormatOptions
        ''' <summary>Quote put around each field ("" for none).</summary>
        Public Property Delimiter As String = """"
        ''' <summary>Text between fields.</summary>
        Public Property SeparatorText As String = ","
        Public Property ExportMode As CsvExportMode
        Public Property GroupSectionsOption As CsvExportSectionsOption
        ''' <summary>DoNotExport leaves out the title and parameter lines (the report header).</summary>
        Public Property ReportSectionsOption As CsvExportSectionsOption
    End Class

    Public Class ExcelFormatOptions
        Inherits ExportFormatOptions
        Public Property ExportPageHeadersAndFooters As ExportPageAreaKind
        Public Property ExcelAreaType As AreaSectionKind
        Public Property ConvertDateValuesToString As Boolean
        Public Property ExcelUseConstantColumnWidth As Boolean
        Public Property ExcelConstantColumnWidth As Double
        Public Property ExcelTabHasColumnHeadings As Boolean
        Public Property ExportPageBreaksForEachPage As Boolean
        Public Property ShowGridLines As Boolean
        Public Property UsePageRange As Boolean
        Public Property FirstPageNumber As Integer
        Public Property LastPageNumber As Integer
    End Class

    Public Class ExcelDataOnlyFormatOptions
        Inherits ExportFormatOptions
        Public Property ExcelAreaType As AreaSectionKind
        Public Property ExcelUseConstantColumnWidth As Boolean
        Public Property ExcelConstantColumnWidth As Double
        Public Property ExportImages As Boolean
        Public Property ExportObjectFormatting As Boolean
        Public Property ExportPageHeaderAndPageFooter As Boolean
        Public Property MaintainColumnAlignment As Boolean
        Public Property MaintainRelativeObjectPosition As Boolean
        Public Property ShowGroupOutlines As Boolean
        Public Property SimplifyPageHeaders As Boolean
        Public Property UseWorksheetFunctionsForSummaries As Boolean
    End Class

    Public Class TextFormatOptions
        Inherits ExportFormatOptions
        Public Property CharactersPerInch As Integer
        Public Property LinesPerPage As Integer
    End Class

    Public Class XmlExportFormatOptions
        Inherits ExportFormatOptions
    End Class
#End Region

#Region "Logon"
    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserID As String = ""
        Public Property Password As String = ""
        Public Property IntegratedSecurity As Boolean
        ' The next two are only written to the project's connection log.
        Public Property Type As ConnectionInfoType
        Public Property AllowCustomConnection As Boolean
    End Class

    Public Enum ConnectionInfoType
        Unknown = 0
    End Enum

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class
#End Region

#Region "Parameters"
    Public Class ParameterField
        Public Property Name As String = ""
        ''' <summary>"" for the main report, else the subreport's name.</summary>
        Public Property ReportName As String = ""
        Public Property PromptText As String = ""
        Public Property ParameterValueType As ParameterValueKind = ParameterValueKind.StringParameter
        Public Property PromptingType As DiscreteOrRangeKind = DiscreteOrRangeKind.DiscreteValue
        Public Property EnableAllowMultipleValue As Boolean
        Public Property IsOptionalPrompt As Boolean
        Public ReadOnly Property CurrentValues As ParameterValues
        Public ReadOnly Property DefaultValues As New ParameterValues(Nothing)

        Public Sub New()
            CurrentValues = New ParameterValues(Me)
        End Sub

        ''' <summary>Refuses a value of the wrong kind (range/discrete) or one that does not convert to the value type.</summary>
        Friend Sub Check(v As ParameterValue)
            If v.IsRange AndAlso PromptingType = DiscreteOrRangeKind.DiscreteValue Then Throw New ParameterFieldException("Parameter " & Name & " takes discrete values only.")
            If Not v.IsRange AndAlso PromptingType = DiscreteOrRangeKind.RangeValue Then Throw New ParameterFieldException("Parameter " & Name & " takes range values only.")
            Dim parts = If(v.IsRange, {CType(v, ParameterRangeValue).StartValue, CType(v, ParameterRangeValue).EndValue}, {CType(v, ParameterDiscreteValue).Value})
            For Each o In parts
                Dim s = TryCast(o, String)
                If s Is Nothing Then Continue For
                Dim ok As Boolean = True, d As Double, t As Date
                Select Case ParameterValueType
                    Case ParameterValueKind.NumberParameter, ParameterValueKind.CurrencyParameter
                        ok = Double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) OrElse Double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d)
                    Case ParameterValueKind.BooleanParameter
                        ok = {"TRUE", "FALSE", "1", "0", "YES", "NO"}.Contains(s.Trim.ToUpperInvariant)
                    Case ParameterValueKind.DateParameter, ParameterValueKind.DateTimeParameter, ParameterValueKind.TimeParameter
                        ok = Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, t) OrElse Date.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, t)
                End Select
                If Not ok Then Throw New ParameterFieldException("'" & s & "' is not a valid " & ParameterValueType.ToString & " value for parameter " & Name & ".")
            Next
        End Sub

        ''' <summary>Values as text: discrete "v", range "start~end", several joined by ";".</summary>
        Friend Function ValueText(values As ParameterValues) As String
            Return String.Join(";", values.Select(Function(v) If(v.IsRange, CType(v, ParameterRangeValue).StartValue & "~" & CType(v, ParameterRangeValue).EndValue, CStr(CType(v, ParameterDiscreteValue).Value))))
        End Function

        ''' <summary>Adds values written as ValueText writes them; ";" splits only where several are allowed (always for defaults).</summary>
        Friend Sub AddText(values As ParameterValues, text As String)
            Dim pieces = If(EnableAllowMultipleValue OrElse values IsNot CurrentValues, text.Split(";"c), {text})
            For Each p In pieces.Select(Function(x) x.Trim).Where(Function(x) x <> "")
                Dim i = p.IndexOf("~"c)
                If i >= 0 AndAlso PromptingType <> DiscreteOrRangeKind.DiscreteValue Then
                    values.AddRange(p.Substring(0, i).Trim, p.Substring(i + 1).Trim, RangeBoundType.BoundInclusive, RangeBoundType.BoundInclusive)
                Else
                    values.AddValue(p)
                End If
            Next
        End Sub
    End Class

    ''' <summary>A parameter's values. For CurrentValues each added value is checked, and a field
    ''' without EnableAllowMultipleValue keeps only the last one added.</summary>
    Public Class ParameterValues
        Inherits Collection(Of ParameterValue)
        Private ReadOnly mOwner As ParameterField

        Friend Sub New(owner As ParameterField)
            mOwner = owner
        End Sub

        Public Sub AddValue(value As Object)
            Put(New ParameterDiscreteValue With {.Value = value})
        End Sub

        Public Sub AddRange(startValue As Object, endValue As Object, lowerBound As RangeBoundType, upperBound As RangeBoundType)
            Put(New ParameterRangeValue With {.StartValue = startValue, .EndValue = endValue, .LowerBoundType = lowerBound, .UpperBoundType = upperBound})
        End Sub

        Private Sub Put(v As ParameterValue)
            If mOwner IsNot Nothing Then
                mOwner.Check(v)
                ' Dropping earlier values and checking each value as it is added belong to this
                ' stub only; the real library's AddValue and AddRange just append.
                If Not mOwner.EnableAllowMultipleValue Then Clear()
            End If
            Add(v)
        End Sub
    End Class

    Public MustInherit Class ParameterValue
        Public MustOverride ReadOnly Property IsRange As Boolean
    End Class

    Public Class ParameterDiscreteValue
        Inherits ParameterValue
        Public Property Value As Object
        Public Overrides ReadOnly Property IsRange As Boolean = False
    End Class

    Public Class ParameterRangeValue
        Inherits ParameterValue
        Public Property StartValue As Object
        Public Property EndValue As Object
        Public Property LowerBoundType As RangeBoundType
        Public Property UpperBoundType As RangeBoundType
        Public Overrides ReadOnly Property IsRange As Boolean = True
    End Class

    ''' <summary>A report's parameter fields, by index or by name ("Name" or "Name(Subreport)").</summary>
    Public Class ParameterFields
        Inherits ReadOnlyCollection(Of ParameterField)

        Friend Sub New(list As IList(Of ParameterField))
            MyBase.New(list)
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As ParameterField
            Get
                Dim f = Me.FirstOrDefault(Function(p) p.Name = name)
                If f Is Nothing AndAlso name.EndsWith(")") AndAlso name.Contains("(") Then
                    Dim i = name.IndexOf("("c)
                    f = Me.FirstOrDefault(Function(p) p.Name = name.Substring(0, i) AndAlso p.ReportName = name.Substring(i + 1, name.Length - i - 2))
                End If
                If f Is Nothing Then Throw New ParameterFieldException("The report has no parameter field named " & name & ".")
                Return f
            End Get
        End Property
    End Class
#End Region

End Namespace
