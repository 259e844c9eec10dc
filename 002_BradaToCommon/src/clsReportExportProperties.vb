' Describes one Crystal Reports export format, chosen either by a numeric index from 0 to 12 or by
' its display text. Both ways in end in LoadSettingsID. The text setter first turns the text into
' an index, and LoadSettingsID then fills every field from one fixed table: the display name, the
' CrystalDecisions ExportFormatType, the file extension, whether the format has options and which
' option group it uses, whether it is HTML, and the section name. Callers then read the settings
' back through read-only properties. The object holds no settings until an index or a text has
' been set.
Imports CrystalDecisions.Shared

Public Class clsReportExportProperties
    ''' <summary>
    ''' Selector used by LoadSettingsID and IsEmbeddable; it keeps whatever value was given, even
    ''' one outside 0 to 12.
    ''' </summary>
    Private intExportID As Integer
    Private intExportFormatCode As Integer
    Private strExportFormat As String
    Private strExportExtension As String
    Private crExportFormat As ExportFormatType
    Private boolHasOptions As Boolean
    Private intOptionGroup As Integer
    Private boolIsHTML As Boolean = False
    ''' <summary>
    ''' Names the settings section for the format; it is empty for RPT, tab-separated text, plain
    ''' text and XML.
    ''' </summary>
    Private strCloSection As String

    ''' <summary>
    ''' With the default of -1, or any negative index, no table entry is loaded and every setting
    ''' keeps its field default until ExportFormatID or ExportFormatText is set. The property setter
    ''' behaves differently: it always loads, so setting -1 through it gives the PDF fallback.
    ''' </summary>
    Public Sub New(Optional ByVal ExportIndex As Integer = -1)
        intExportID = ExportIndex
        If intExportID >= 0 Then LoadSettingsID()
    End Sub

    Public Property ExportFormatID() As Integer
        Get
            Return intExportID
        End Get
        Set(ByVal value As Integer)
            ' The index is stored before LoadSettingsID runs because that method reads intExportID
            ' rather than taking a parameter.
            intExportID = value
            LoadSettingsID()
        End Set
    End Property

    Public Property ExportFormatText() As String
        Get
            Return strExportFormat
        End Get
        Set(ByVal value As String)
            ' The text is not stored directly; strExportFormat is rewritten from the table, so
            ' reading the property back can return a different string from the one that was set.
            LoadSettingsText(value)
        End Set
    End Property

    Public ReadOnly Property FormatType() As ExportFormatType
        Get
            Return crExportFormat
        End Get
    End Property

    Public ReadOnly Property FormatName3() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property FileExtension() As String
        Get
            Return strExportExtension
        End Get
    End Property

    Public ReadOnly Property HasOptions() As Boolean
        Get
            Return boolHasOptions
        End Get
    End Property

    Public ReadOnly Property OptionGroup() As Integer
        Get
            Return intOptionGroup
        End Get
    End Property

    Public ReadOnly Property IsHTML() As Boolean
        Get
            Return boolIsHTML
        End Get
    End Property

    Public ReadOnly Property IsEmbeddable() As Boolean
        Get
            ' Plain "Text" (index 10) counts as embeddable alongside HTML, but "Text (Paginated)"
            ' (index 11) does not, even though both use ExportFormatType.Text.
            If boolIsHTML = True Or intExportID = 10 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property CloSection() As String
        Get
            Return strCloSection
        End Get
    End Property

    Private Sub LoadSettingsID()
        ' Only case 3 sets this flag to True, so it is cleared first; without the reset, changing
        ' from HTML 4.0 to any other format would leave IsHTML and IsEmbeddable True.
        boolIsHTML = False
        Select Case intExportID
            Case 0 'Acrobat(PDF)	    PDF (5)		        5906 (31)	        pdf
                strExportFormat = "Acrobat Format (PDF)"
                intExportFormatCode = 31
                crExportFormat = ExportFormatType.PortableDocFormat
                strExportExtension = "pdf"
                boolHasOptions = True
                intOptionGroup = 1
                strCloSection = "PDF"
            Case 1 'Char Separated values      CSV (10)	        751 (7)	            csv
                strExportFormat = "Character Separated Values"
                intExportFormatCode = 7
                crExportFormat = ExportFormatType.CharacterSeparatedValues
                strExportExtension = "csv"
                boolHasOptions = True
                intOptionGroup = 6
                strCloSection = "CSV"
            Case 2 'Crystal report	    RPT(1)		        980 (1)		        rpt
                strExportFormat = "Crystal Reports (RPT)"
                intExportFormatCode = 1
                crExportFormat = ExportFormatType.CrystalReport
                strExportExtension = "rpt"
                boolHasOptions = False
                intOptionGroup = 0
                strCloSection = ""
            ' This is the only entry that marks the format as HTML.
            Case 3 'HTML 4.0	        HTML40 (7)	        5915 (32)	        htm
                strExportFormat = "HTML 4.0"
                crExportFormat = ExportFormatType.HTML40
                intExportFormatCode = 32
                strExportExtension = "htm"
                boolHasOptions = True
                intOptionGroup = 4
                boolIsHTML = True
                strCloSection = "HTML"
            Case 4 'MS Excel 97-2000	XLS (4)		        4116 (36)	        xls
                strExportFormat = "MS Excel 97-2000"
                intExportFormatCode = 36
                crExportFormat = ExportFormatType.Excel
                strExportExtension = "xls"
                boolHasOptions = True
                intOptionGroup = 3
                strCloSection = "Excel"
            ' Shares the "xls" extension and the "Excel" section with case 4 but uses
            ' ExportFormatType.ExcelRecord and option group 0, so callers must use FormatType, not
            ' the extension, to tell the two apart.
            Case 5 'MS Excel 97-2000 (Data Only)   XLS (8)		        5902 (38)	        xls
                strExportFormat = "MS Excel 97-2000 (Data Only)"
                intExportFormatCode = 38
                crExportFormat = ExportFormatType.ExcelRecord
                strExportExtension = "xls"
                boolHasOptions = True
                intOptionGroup = 0
                strCloSection = "Excel"
            Case 6 'MS Word             WORD (3)	        4112 (14)	        doc
                strExportFormat = "MS Word"
                intExportFormatCode = 14
                crExportFormat = ExportFormatType.WordForWindows
                strExportExtension = "doc"
                boolHasOptions = True
                intOptionGroup = 1
                strCloSection = "Word"
            Case 7 'Rich Text Format    RTF (2)		        5910 (35)	        rtf
                strExportFormat = "Rich Text Format"
                intExportFormatCode = 35
                crExportFormat = ExportFormatType.RichText
                strExportExtension = "rtf"
                boolHasOptions = True
                intOptionGroup = 1
                strCloSection = "RTF"
            Case 8 'Rich Text Format (Editable)   EDITRTF (12)	        5911 (39)	        rtf
                strExportFormat = "Rich Text Format (Editable)"
                intExportFormatCode = 39
                crExportFormat = ExportFormatType.EditableRTF
                strExportExtension = "rtf"
                boolHasOptions = True
                intOptionGroup = 1
                strCloSection = "RTF"
            Case 9 'Tab-separated text  TAB (11)	        3 (9)		        ttx
                strExportFormat = "Tab-separated text"
                intExportFormatCode = 9
                crExportFormat = ExportFormatType.TabSeperatedText
                strExportExtension = "ttx"
                boolHasOptions = False
                intOptionGroup = 0
                strCloSection = ""
            ' Cases 10 and 11 both export as ExportFormatType.Text with extension "txt". Only this
            ' entry has no options and an empty section, while case 11 uses option group 5 and the
            ' "TXT" section.
            Case 10 'Text                TEXT (9)	        2 (8)		        txt
                strExportFormat = "Text"
                intExportFormatCode = 8
                crExportFormat = ExportFormatType.Text
                strExportExtension = "txt"
                boolHasOptions = False
                intOptionGroup = 0
                strCloSection = ""
            Case 11 'Text (paginated)	TEXT (9)	    4 (10)		        txt
                strExportFormat = "Text (Paginated)"
                intExportFormatCode = 10
                crExportFormat = ExportFormatType.Text
                strExportExtension = "txt"
                boolHasOptions = True
                intOptionGroup = 5
                strCloSection = "TXT"
            Case 12 'XML                XML (13)	        5903 (37)	        xml
                strExportFormat = "XML"
                intExportFormatCode = 37
                crExportFormat = ExportFormatType.Xml
                strExportExtension = "xml"
                boolHasOptions = False
                intOptionGroup = 2
                strCloSection = ""
            ' Any index outside 0 to 12 loads the same values as case 0, but intExportID is not
            ' changed. For example, an index of 20 gives PDF settings while ExportFormatID still
            ' returns 20.
            Case Else 'Acrobat
                strExportFormat = "Acrobat Format (PDF)"
                intExportFormatCode = 31
                crExportFormat = ExportFormatType.PortableDocFormat
                strExportExtension = "pdf"
                boolHasOptions = True
                intOptionGroup = 1
                strCloSection = "PDF"
        End Select
    End Sub

    ''' <summary>
    ''' Maps a display text to an index by exact string match and then loads that index. Because
    ''' unknown text falls back to index 0, this path always leaves a table index in intExportID.
    ''' </summary>
    Private Sub LoadSettingsText(ByVal strFormatText As String)
        Select Case strFormatText
            Case "Acrobat Format (PDF)" : intExportID = 0
            Case "Character Separated Values" : intExportID = 1
            Case "Crystal Reports (RPT)" : intExportID = 2
            ' "HTML 3.2" has no entry of its own; it loads index 3, so ExportFormatText afterwards
            ' returns "HTML 4.0".
            Case "HTML 3.2" : intExportID = 3
            Case "HTML 4.0" : intExportID = 3
            Case "MS Excel 97-2000" : intExportID = 4
            Case "MS Excel 97-2000 (Data Only)" : intExportID = 5
            Case "MS Word" : intExportID = 6
            Case "Rich Text Format" : intExportID = 7
            Case "Rich Text Format (Editable)" : intExportID = 8
            ' This alias also maps to index 1, so the stored text becomes "Character Separated
            ' Values".
            Case "Separated Values (CSV)" : intExportID = 1
            Case "Tab-separated text" : intExportID = 9
            Case "Text" : intExportID = 10
            Case "Text (Paginated)" : intExportID = 11
            Case "XML" : intExportID = 12
            Case Else : intExportID = 0
        End Select
        ' LoadSettingsID must run after intExportID is set here; it rewrites strExportFormat and
        ' every other setting from the table.
        LoadSettingsID()
    End Sub
End Class
