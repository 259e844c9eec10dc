<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmExportOptions
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'The form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtFieldDelimiter As System.Windows.Forms.TextBox
	Public WithEvents txtStringDelimiter As System.Windows.Forms.TextBox
	Public WithEvents lblFieldDelimiter As System.Windows.Forms.Label
	Public WithEvents lblStringDelimiter As System.Windows.Forms.Label
	Public WithEvents fraCHR As System.Windows.Forms.GroupBox
	Public WithEvents txtLinesPerPage As System.Windows.Forms.TextBox
	Public WithEvents txtCharPerIn As System.Windows.Forms.TextBox
	Public WithEvents lblLinesPerPage As System.Windows.Forms.Label
	Public WithEvents lblCharPerIn As System.Windows.Forms.Label
	Public WithEvents fraTXT As System.Windows.Forms.GroupBox
	Public WithEvents chkXMLAllowMultipleFiles As System.Windows.Forms.CheckBox
	Public WithEvents fraXML As System.Windows.Forms.GroupBox
	Public WithEvents chkHTMLHasPageNavigator As System.Windows.Forms.CheckBox
	Public WithEvents chkHTMLEnableSeparatedPages As System.Windows.Forms.CheckBox
	Public WithEvents fraHTML As System.Windows.Forms.GroupBox
	Public WithEvents txtPageRangeTo As System.Windows.Forms.TextBox
	Public WithEvents txtPageRangeFrom As System.Windows.Forms.TextBox
	Public WithEvents optPageRangeSelect As System.Windows.Forms.RadioButton
	Public WithEvents optPageRangeAll As System.Windows.Forms.RadioButton
	Public WithEvents lblTo As System.Windows.Forms.Label
	Public WithEvents lblFrom As System.Windows.Forms.Label
	Public WithEvents fraPageRange As System.Windows.Forms.GroupBox
	Public WithEvents chkExcelShowGridlines As System.Windows.Forms.CheckBox
	Public WithEvents txtExcelConstantColumnWidth As System.Windows.Forms.TextBox
	Public WithEvents optExcelUseObjectColumnWidth As System.Windows.Forms.RadioButton
	Public WithEvents optExcelUseConstantColumnWidth As System.Windows.Forms.RadioButton
	Public WithEvents cboExcelAreaType As System.Windows.Forms.ComboBox
	Public WithEvents chkExcelTabHasColumnHeadings As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelPageBreaks As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelConvertDateToString As System.Windows.Forms.CheckBox
	Public WithEvents fraExcel As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.cmdCancel = New System.Windows.Forms.Button()
Me.cmdOK = New System.Windows.Forms.Button()
Me.fraCHR = New System.Windows.Forms.GroupBox()
Me.lblCsvReportSectionsOption = New System.Windows.Forms.Label()
Me.lblCsvGroupSectionsOption = New System.Windows.Forms.Label()
Me.cboCsvReportSectionsOption = New System.Windows.Forms.ComboBox()
Me.cboCsvGroupSectionsOption = New System.Windows.Forms.ComboBox()
Me.txtFieldDelimiter = New System.Windows.Forms.TextBox()
Me.txtStringDelimiter = New System.Windows.Forms.TextBox()
Me.lblFieldDelimiter = New System.Windows.Forms.Label()
Me.lblStringDelimiter = New System.Windows.Forms.Label()
Me.fraTXT = New System.Windows.Forms.GroupBox()
Me.txtLinesPerPage = New System.Windows.Forms.TextBox()
Me.txtCharPerIn = New System.Windows.Forms.TextBox()
Me.lblLinesPerPage = New System.Windows.Forms.Label()
Me.lblCharPerIn = New System.Windows.Forms.Label()
Me.fraXML = New System.Windows.Forms.GroupBox()
Me.chkXMLAllowMultipleFiles = New System.Windows.Forms.CheckBox()
Me.fraHTML = New System.Windows.Forms.GroupBox()
Me.chkHTMLHasPageNavigator = New System.Windows.Forms.CheckBox()
Me.chkHTMLEnableSeparatedPages = New System.Windows.Forms.CheckBox()
Me.fraPageRange = New System.Windows.Forms.GroupBox()
Me.txtPageRangeTo = New System.Windows.Forms.TextBox()
Me.txtPageRangeFrom = New System.Windows.Forms.TextBox()
Me.optPageRangeSelect = New System.Windows.Forms.RadioButton()
Me.optPageRangeAll = New System.Windows.Forms.RadioButton()
Me.lblTo = New System.Windows.Forms.Label()
Me.lblFrom = New System.Windows.Forms.Label()
Me.fraExcel = New System.Windows.Forms.GroupBox()
Me.lblExcelHeaderFooter = New System.Windows.Forms.Label()
Me.cboExcelHeaderFooter = New System.Windows.Forms.ComboBox()
Me.txtExcelConstantColumnWidth = New System.Windows.Forms.TextBox()
Me.optExcelUseObjectColumnWidth = New System.Windows.Forms.RadioButton()
Me.optExcelUseConstantColumnWidth = New System.Windows.Forms.RadioButton()
Me.cboExcelAreaType = New System.Windows.Forms.ComboBox()
Me.chkExcelShowGridlines = New System.Windows.Forms.CheckBox()
Me.chkExcelTabHasColumnHeadings = New System.Windows.Forms.CheckBox()
Me.chkExcelPageBreaks = New System.Windows.Forms.CheckBox()
Me.chkExcelConvertDateToString = New System.Windows.Forms.CheckBox()
Me.fraPDF = New System.Windows.Forms.GroupBox()
Me.chkPDF_CreateBookmarks = New System.Windows.Forms.CheckBox()
Me.fraExcelOptions1 = New System.Windows.Forms.GroupBox()
Me.fraExcelOptions2 = New System.Windows.Forms.GroupBox()
Me.chkExcelDataUseWorksheetFunctionsForSummaries = New System.Windows.Forms.CheckBox()
Me.chkExcelDataSimplifyPageHeaders = New System.Windows.Forms.CheckBox()
Me.chkExcelDataShowGroupOutlines = New System.Windows.Forms.CheckBox()
Me.chkExcelDataMaintainRelativeObjectPosition = New System.Windows.Forms.CheckBox()
Me.chkExcelDataExportImages = New System.Windows.Forms.CheckBox()
Me.chkExcelDataExportObjectFormatting = New System.Windows.Forms.CheckBox()
Me.chkExcelDataMaintainColumnAlignment = New System.Windows.Forms.CheckBox()
Me.chkExcelDataExportPageHeaderAndPageFooter = New System.Windows.Forms.CheckBox()
Me.fraRTF = New System.Windows.Forms.GroupBox()
Me.chkRtfInsertPageBreaks = New System.Windows.Forms.CheckBox()
Me.fraCHR.SuspendLayout()
Me.fraTXT.SuspendLayout()
Me.fraXML.SuspendLayout()
Me.fraHTML.SuspendLayout()
Me.fraPageRange.SuspendLayout()
Me.fraExcel.SuspendLayout()
Me.fraPDF.SuspendLayout()
Me.fraExcelOptions1.SuspendLayout()
Me.fraExcelOptions2.SuspendLayout()
Me.fraRTF.SuspendLayout()
Me.SuspendLayout()
'
'cmdCancel
'
Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdCancel.Location = New System.Drawing.Point(176, 578)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdCancel.Size = New System.Drawing.Size(73, 24)
Me.cmdCancel.TabIndex = 34
Me.cmdCancel.Text = "&Cancel"
Me.cmdCancel.UseVisualStyleBackColor = True
'
'cmdOK
'
Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdOK.Location = New System.Drawing.Point(16, 578)
Me.cmdOK.Name = "cmdOK"
Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdOK.Size = New System.Drawing.Size(73, 24)
Me.cmdOK.TabIndex = 33
Me.cmdOK.Text = "&OK"
Me.cmdOK.UseVisualStyleBackColor = True
'
'fraCHR
'
Me.fraCHR.BackColor = System.Drawing.SystemColors.Control
Me.fraCHR.Controls.Add(Me.lblCsvReportSectionsOption)
Me.fraCHR.Controls.Add(Me.lblCsvGroupSectionsOption)
Me.fraCHR.Controls.Add(Me.cboCsvReportSectionsOption)
Me.fraCHR.Controls.Add(Me.cboCsvGroupSectionsOption)
Me.fraCHR.Controls.Add(Me.txtFieldDelimiter)
Me.fraCHR.Controls.Add(Me.txtStringDelimiter)
Me.fraCHR.Controls.Add(Me.lblFieldDelimiter)
Me.fraCHR.Controls.Add(Me.lblStringDelimiter)
Me.fraCHR.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraCHR.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraCHR.Location = New System.Drawing.Point(16, 424)
Me.fraCHR.Name = "fraCHR"
Me.fraCHR.Padding = New System.Windows.Forms.Padding(0)
Me.fraCHR.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraCHR.Size = New System.Drawing.Size(304, 148)
Me.fraCHR.TabIndex = 27
Me.fraCHR.TabStop = False
Me.fraCHR.Text = "Character Separated Values"
'
'lblCsvReportSectionsOption
'
Me.lblCsvReportSectionsOption.AutoSize = True
Me.lblCsvReportSectionsOption.BackColor = System.Drawing.SystemColors.Control
Me.lblCsvReportSectionsOption.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCsvReportSectionsOption.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblCsvReportSectionsOption.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblCsvReportSectionsOption.Location = New System.Drawing.Point(9, 109)
Me.lblCsvReportSectionsOption.Name = "lblCsvReportSectionsOption"
Me.lblCsvReportSectionsOption.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCsvReportSectionsOption.Size = New System.Drawing.Size(99, 16)
Me.lblCsvReportSectionsOption.TabIndex = 37
Me.lblCsvReportSectionsOption.Text = "Report sections"
'
'lblCsvGroupSectionsOption
'
Me.lblCsvGroupSectionsOption.AutoSize = True
Me.lblCsvGroupSectionsOption.BackColor = System.Drawing.SystemColors.Control
Me.lblCsvGroupSectionsOption.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCsvGroupSectionsOption.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblCsvGroupSectionsOption.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblCsvGroupSectionsOption.Location = New System.Drawing.Point(8, 79)
Me.lblCsvGroupSectionsOption.Name = "lblCsvGroupSectionsOption"
Me.lblCsvGroupSectionsOption.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCsvGroupSectionsOption.Size = New System.Drawing.Size(96, 16)
Me.lblCsvGroupSectionsOption.TabIndex = 36
Me.lblCsvGroupSectionsOption.Text = "Group sections"
'
'cboCsvReportSectionsOption
'
Me.cboCsvReportSectionsOption.BackColor = System.Drawing.SystemColors.Window
Me.cboCsvReportSectionsOption.Cursor = System.Windows.Forms.Cursors.Default
Me.cboCsvReportSectionsOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboCsvReportSectionsOption.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboCsvReportSectionsOption.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboCsvReportSectionsOption.Location = New System.Drawing.Point(146, 106)
Me.cboCsvReportSectionsOption.Name = "cboCsvReportSectionsOption"
Me.cboCsvReportSectionsOption.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboCsvReportSectionsOption.Size = New System.Drawing.Size(147, 24)
Me.cboCsvReportSectionsOption.TabIndex = 35
'
'cboCsvGroupSectionsOption
'
Me.cboCsvGroupSectionsOption.BackColor = System.Drawing.SystemColors.Window
Me.cboCsvGroupSectionsOption.Cursor = System.Windows.Forms.Cursors.Default
Me.cboCsvGroupSectionsOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboCsvGroupSectionsOption.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboCsvGroupSectionsOption.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboCsvGroupSectionsOption.Location = New System.Drawing.Point(146, 76)
Me.cboCsvGroupSectionsOption.Name = "cboCsvGroupSectionsOption"
Me.cboCsvGroupSectionsOption.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboCsvGroupSectionsOption.Size = New System.Drawing.Size(147, 24)
Me.cboCsvGroupSectionsOption.TabIndex = 34
'
'txtFieldDelimiter
'
Me.txtFieldDelimiter.AcceptsReturn = True
Me.txtFieldDelimiter.BackColor = System.Drawing.SystemColors.Window
Me.txtFieldDelimiter.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtFieldDelimiter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtFieldDelimiter.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtFieldDelimiter.Location = New System.Drawing.Point(256, 20)
Me.txtFieldDelimiter.MaxLength = 0
Me.txtFieldDelimiter.Name = "txtFieldDelimiter"
Me.txtFieldDelimiter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtFieldDelimiter.Size = New System.Drawing.Size(37, 22)
Me.txtFieldDelimiter.TabIndex = 29
Me.txtFieldDelimiter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'txtStringDelimiter
'
Me.txtStringDelimiter.AcceptsReturn = True
Me.txtStringDelimiter.BackColor = System.Drawing.SystemColors.Window
Me.txtStringDelimiter.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtStringDelimiter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtStringDelimiter.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtStringDelimiter.Location = New System.Drawing.Point(256, 48)
Me.txtStringDelimiter.MaxLength = 0
Me.txtStringDelimiter.Name = "txtStringDelimiter"
Me.txtStringDelimiter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtStringDelimiter.Size = New System.Drawing.Size(37, 22)
Me.txtStringDelimiter.TabIndex = 28
Me.txtStringDelimiter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'lblFieldDelimiter
'
Me.lblFieldDelimiter.AutoSize = True
Me.lblFieldDelimiter.BackColor = System.Drawing.SystemColors.Control
Me.lblFieldDelimiter.Cursor = System.Windows.Forms.Cursors.Default
Me.lblFieldDelimiter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblFieldDelimiter.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblFieldDelimiter.Location = New System.Drawing.Point(8, 24)
Me.lblFieldDelimiter.Name = "lblFieldDelimiter"
Me.lblFieldDelimiter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblFieldDelimiter.Size = New System.Drawing.Size(89, 16)
Me.lblFieldDelimiter.TabIndex = 31
Me.lblFieldDelimiter.Text = "Field delimiter"
'
'lblStringDelimiter
'
Me.lblStringDelimiter.AutoSize = True
Me.lblStringDelimiter.BackColor = System.Drawing.SystemColors.Control
Me.lblStringDelimiter.Cursor = System.Windows.Forms.Cursors.Default
Me.lblStringDelimiter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblStringDelimiter.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblStringDelimiter.Location = New System.Drawing.Point(8, 52)
Me.lblStringDelimiter.Name = "lblStringDelimiter"
Me.lblStringDelimiter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblStringDelimiter.Size = New System.Drawing.Size(95, 16)
Me.lblStringDelimiter.TabIndex = 30
Me.lblStringDelimiter.Text = "String delimiter"
'
'fraTXT
'
Me.fraTXT.BackColor = System.Drawing.SystemColors.Control
Me.fraTXT.Controls.Add(Me.txtLinesPerPage)
Me.fraTXT.Controls.Add(Me.txtCharPerIn)
Me.fraTXT.Controls.Add(Me.lblLinesPerPage)
Me.fraTXT.Controls.Add(Me.lblCharPerIn)
Me.fraTXT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraTXT.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraTXT.Location = New System.Drawing.Point(16, 335)
Me.fraTXT.Name = "fraTXT"
Me.fraTXT.Padding = New System.Windows.Forms.Padding(0)
Me.fraTXT.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraTXT.Size = New System.Drawing.Size(233, 81)
Me.fraTXT.TabIndex = 22
Me.fraTXT.TabStop = False
Me.fraTXT.Text = "Text"
'
'txtLinesPerPage
'
Me.txtLinesPerPage.AcceptsReturn = True
Me.txtLinesPerPage.BackColor = System.Drawing.SystemColors.Window
Me.txtLinesPerPage.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtLinesPerPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtLinesPerPage.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtLinesPerPage.Location = New System.Drawing.Point(184, 48)
Me.txtLinesPerPage.MaxLength = 0
Me.txtLinesPerPage.Name = "txtLinesPerPage"
Me.txtLinesPerPage.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtLinesPerPage.Size = New System.Drawing.Size(37, 22)
Me.txtLinesPerPage.TabIndex = 24
Me.txtLinesPerPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'txtCharPerIn
'
Me.txtCharPerIn.AcceptsReturn = True
Me.txtCharPerIn.BackColor = System.Drawing.SystemColors.Window
Me.txtCharPerIn.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtCharPerIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtCharPerIn.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtCharPerIn.Location = New System.Drawing.Point(184, 20)
Me.txtCharPerIn.MaxLength = 0
Me.txtCharPerIn.Name = "txtCharPerIn"
Me.txtCharPerIn.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtCharPerIn.Size = New System.Drawing.Size(37, 22)
Me.txtCharPerIn.TabIndex = 23
Me.txtCharPerIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'lblLinesPerPage
'
Me.lblLinesPerPage.AutoSize = True
Me.lblLinesPerPage.BackColor = System.Drawing.SystemColors.Control
Me.lblLinesPerPage.Cursor = System.Windows.Forms.Cursors.Default
Me.lblLinesPerPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblLinesPerPage.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblLinesPerPage.Location = New System.Drawing.Point(8, 52)
Me.lblLinesPerPage.Name = "lblLinesPerPage"
Me.lblLinesPerPage.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblLinesPerPage.Size = New System.Drawing.Size(93, 16)
Me.lblLinesPerPage.TabIndex = 26
Me.lblLinesPerPage.Text = "Lines per page"
'
'lblCharPerIn
'
Me.lblCharPerIn.AutoSize = True
Me.lblCharPerIn.BackColor = System.Drawing.SystemColors.Control
Me.lblCharPerIn.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCharPerIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblCharPerIn.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblCharPerIn.Location = New System.Drawing.Point(8, 24)
Me.lblCharPerIn.Name = "lblCharPerIn"
Me.lblCharPerIn.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCharPerIn.Size = New System.Drawing.Size(121, 16)
Me.lblCharPerIn.TabIndex = 25
Me.lblCharPerIn.Text = "Characters per inch"
'
'fraXML
'
Me.fraXML.BackColor = System.Drawing.SystemColors.Control
Me.fraXML.Controls.Add(Me.chkXMLAllowMultipleFiles)
Me.fraXML.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraXML.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraXML.Location = New System.Drawing.Point(519, 489)
Me.fraXML.Name = "fraXML"
Me.fraXML.Padding = New System.Windows.Forms.Padding(0)
Me.fraXML.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraXML.Size = New System.Drawing.Size(233, 53)
Me.fraXML.TabIndex = 10
Me.fraXML.TabStop = False
Me.fraXML.Text = "XML"
'
'chkXMLAllowMultipleFiles
'
Me.chkXMLAllowMultipleFiles.AutoSize = True
Me.chkXMLAllowMultipleFiles.BackColor = System.Drawing.SystemColors.Control
Me.chkXMLAllowMultipleFiles.Cursor = System.Windows.Forms.Cursors.Default
Me.chkXMLAllowMultipleFiles.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkXMLAllowMultipleFiles.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkXMLAllowMultipleFiles.Location = New System.Drawing.Point(16, 22)
Me.chkXMLAllowMultipleFiles.Name = "chkXMLAllowMultipleFiles"
Me.chkXMLAllowMultipleFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkXMLAllowMultipleFiles.Size = New System.Drawing.Size(139, 20)
Me.chkXMLAllowMultipleFiles.TabIndex = 11
Me.chkXMLAllowMultipleFiles.Text = "Allow Multiple Files"
Me.chkXMLAllowMultipleFiles.UseVisualStyleBackColor = False
'
'fraHTML
'
Me.fraHTML.BackColor = System.Drawing.SystemColors.Control
Me.fraHTML.Controls.Add(Me.chkHTMLHasPageNavigator)
Me.fraHTML.Controls.Add(Me.chkHTMLEnableSeparatedPages)
Me.fraHTML.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraHTML.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraHTML.Location = New System.Drawing.Point(16, 129)
Me.fraHTML.Name = "fraHTML"
Me.fraHTML.Padding = New System.Windows.Forms.Padding(0)
Me.fraHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraHTML.Size = New System.Drawing.Size(233, 81)
Me.fraHTML.TabIndex = 7
Me.fraHTML.TabStop = False
Me.fraHTML.Text = "HTML"
'
'chkHTMLHasPageNavigator
'
Me.chkHTMLHasPageNavigator.AutoSize = True
Me.chkHTMLHasPageNavigator.BackColor = System.Drawing.SystemColors.Control
Me.chkHTMLHasPageNavigator.Cursor = System.Windows.Forms.Cursors.Default
Me.chkHTMLHasPageNavigator.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkHTMLHasPageNavigator.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkHTMLHasPageNavigator.Location = New System.Drawing.Point(16, 52)
Me.chkHTMLHasPageNavigator.Name = "chkHTMLHasPageNavigator"
Me.chkHTMLHasPageNavigator.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkHTMLHasPageNavigator.Size = New System.Drawing.Size(141, 20)
Me.chkHTMLHasPageNavigator.TabIndex = 9
Me.chkHTMLHasPageNavigator.Text = "Has Page Navigator"
Me.chkHTMLHasPageNavigator.UseVisualStyleBackColor = False
'
'chkHTMLEnableSeparatedPages
'
Me.chkHTMLEnableSeparatedPages.AutoSize = True
Me.chkHTMLEnableSeparatedPages.BackColor = System.Drawing.SystemColors.Control
Me.chkHTMLEnableSeparatedPages.Cursor = System.Windows.Forms.Cursors.Default
Me.chkHTMLEnableSeparatedPages.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkHTMLEnableSeparatedPages.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkHTMLEnableSeparatedPages.Location = New System.Drawing.Point(16, 24)
Me.chkHTMLEnableSeparatedPages.Name = "chkHTMLEnableSeparatedPages"
Me.chkHTMLEnableSeparatedPages.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkHTMLEnableSeparatedPages.Size = New System.Drawing.Size(171, 20)
Me.chkHTMLEnableSeparatedPages.TabIndex = 8
Me.chkHTMLEnableSeparatedPages.Text = "Enable Separated Pages"
Me.chkHTMLEnableSeparatedPages.UseVisualStyleBackColor = False
'
'fraPageRange
'
Me.fraPageRange.BackColor = System.Drawing.SystemColors.Control
Me.fraPageRange.Controls.Add(Me.txtPageRangeTo)
Me.fraPageRange.Controls.Add(Me.txtPageRangeFrom)
Me.fraPageRange.Controls.Add(Me.optPageRangeSelect)
Me.fraPageRange.Controls.Add(Me.optPageRangeAll)
Me.fraPageRange.Controls.Add(Me.lblTo)
Me.fraPageRange.Controls.Add(Me.lblFrom)
Me.fraPageRange.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraPageRange.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraPageRange.Location = New System.Drawing.Point(16, 12)
Me.fraPageRange.Name = "fraPageRange"
Me.fraPageRange.Padding = New System.Windows.Forms.Padding(0)
Me.fraPageRange.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraPageRange.Size = New System.Drawing.Size(233, 113)
Me.fraPageRange.TabIndex = 0
Me.fraPageRange.TabStop = False
Me.fraPageRange.Text = "Page Range"
'
'txtPageRangeTo
'
Me.txtPageRangeTo.AcceptsReturn = True
Me.txtPageRangeTo.BackColor = System.Drawing.SystemColors.Window
Me.txtPageRangeTo.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtPageRangeTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtPageRangeTo.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtPageRangeTo.Location = New System.Drawing.Point(168, 72)
Me.txtPageRangeTo.MaxLength = 0
Me.txtPageRangeTo.Name = "txtPageRangeTo"
Me.txtPageRangeTo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPageRangeTo.Size = New System.Drawing.Size(37, 22)
Me.txtPageRangeTo.TabIndex = 6
Me.txtPageRangeTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'txtPageRangeFrom
'
Me.txtPageRangeFrom.AcceptsReturn = True
Me.txtPageRangeFrom.BackColor = System.Drawing.SystemColors.Window
Me.txtPageRangeFrom.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtPageRangeFrom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtPageRangeFrom.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtPageRangeFrom.Location = New System.Drawing.Point(72, 72)
Me.txtPageRangeFrom.MaxLength = 0
Me.txtPageRangeFrom.Name = "txtPageRangeFrom"
Me.txtPageRangeFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPageRangeFrom.Size = New System.Drawing.Size(37, 22)
Me.txtPageRangeFrom.TabIndex = 4
Me.txtPageRangeFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'optPageRangeSelect
'
Me.optPageRangeSelect.AutoSize = True
Me.optPageRangeSelect.BackColor = System.Drawing.SystemColors.Control
Me.optPageRangeSelect.Cursor = System.Windows.Forms.Cursors.Default
Me.optPageRangeSelect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optPageRangeSelect.ForeColor = System.Drawing.SystemColors.ControlText
Me.optPageRangeSelect.Location = New System.Drawing.Point(12, 48)
Me.optPageRangeSelect.Name = "optPageRangeSelect"
Me.optPageRangeSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optPageRangeSelect.Size = New System.Drawing.Size(97, 20)
Me.optPageRangeSelect.TabIndex = 2
Me.optPageRangeSelect.TabStop = True
Me.optPageRangeSelect.Text = "Page Range"
Me.optPageRangeSelect.UseVisualStyleBackColor = False
'
'optPageRangeAll
'
Me.optPageRangeAll.AutoSize = True
Me.optPageRangeAll.BackColor = System.Drawing.SystemColors.Control
Me.optPageRangeAll.Cursor = System.Windows.Forms.Cursors.Default
Me.optPageRangeAll.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optPageRangeAll.ForeColor = System.Drawing.SystemColors.ControlText
Me.optPageRangeAll.Location = New System.Drawing.Point(12, 24)
Me.optPageRangeAll.Name = "optPageRangeAll"
Me.optPageRangeAll.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optPageRangeAll.Size = New System.Drawing.Size(41, 20)
Me.optPageRangeAll.TabIndex = 1
Me.optPageRangeAll.TabStop = True
Me.optPageRangeAll.Text = "All"
Me.optPageRangeAll.UseVisualStyleBackColor = False
'
'lblTo
'
Me.lblTo.BackColor = System.Drawing.SystemColors.Control
Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
Me.lblTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblTo.Location = New System.Drawing.Point(112, 76)
Me.lblTo.Name = "lblTo"
Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblTo.Size = New System.Drawing.Size(49, 17)
Me.lblTo.TabIndex = 5
Me.lblTo.Text = "To:"
Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblFrom
'
Me.lblFrom.BackColor = System.Drawing.SystemColors.Control
Me.lblFrom.Cursor = System.Windows.Forms.Cursors.Default
Me.lblFrom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblFrom.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblFrom.Location = New System.Drawing.Point(12, 76)
Me.lblFrom.Name = "lblFrom"
Me.lblFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblFrom.Size = New System.Drawing.Size(57, 17)
Me.lblFrom.TabIndex = 3
Me.lblFrom.Text = "From:"
Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'fraExcel
'
Me.fraExcel.BackColor = System.Drawing.SystemColors.Control
Me.fraExcel.Controls.Add(Me.lblExcelHeaderFooter)
Me.fraExcel.Controls.Add(Me.cboExcelHeaderFooter)
Me.fraExcel.Controls.Add(Me.txtExcelConstantColumnWidth)
Me.fraExcel.Controls.Add(Me.optExcelUseObjectColumnWidth)
Me.fraExcel.Controls.Add(Me.optExcelUseConstantColumnWidth)
Me.fraExcel.Controls.Add(Me.cboExcelAreaType)
Me.fraExcel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraExcel.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraExcel.Location = New System.Drawing.Point(264, 12)
Me.fraExcel.Name = "fraExcel"
Me.fraExcel.Padding = New System.Windows.Forms.Padding(0)
Me.fraExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraExcel.Size = New System.Drawing.Size(530, 113)
Me.fraExcel.TabIndex = 12
Me.fraExcel.TabStop = False
Me.fraExcel.Text = "Excel"
'
'lblExcelHeaderFooter
'
Me.lblExcelHeaderFooter.AutoSize = True
Me.lblExcelHeaderFooter.BackColor = System.Drawing.SystemColors.Control
Me.lblExcelHeaderFooter.Cursor = System.Windows.Forms.Cursors.Default
Me.lblExcelHeaderFooter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblExcelHeaderFooter.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblExcelHeaderFooter.Location = New System.Drawing.Point(8, 26)
Me.lblExcelHeaderFooter.Name = "lblExcelHeaderFooter"
Me.lblExcelHeaderFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblExcelHeaderFooter.Size = New System.Drawing.Size(142, 16)
Me.lblExcelHeaderFooter.TabIndex = 34
Me.lblExcelHeaderFooter.Text = "Page header and footer"
'
'cboExcelHeaderFooter
'
Me.cboExcelHeaderFooter.BackColor = System.Drawing.SystemColors.Window
Me.cboExcelHeaderFooter.Cursor = System.Windows.Forms.Cursors.Default
Me.cboExcelHeaderFooter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboExcelHeaderFooter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboExcelHeaderFooter.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboExcelHeaderFooter.Location = New System.Drawing.Point(354, 21)
Me.cboExcelHeaderFooter.Name = "cboExcelHeaderFooter"
Me.cboExcelHeaderFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboExcelHeaderFooter.Size = New System.Drawing.Size(166, 24)
Me.cboExcelHeaderFooter.TabIndex = 33
'
'txtExcelConstantColumnWidth
'
Me.txtExcelConstantColumnWidth.AcceptsReturn = True
Me.txtExcelConstantColumnWidth.BackColor = System.Drawing.SystemColors.Window
Me.txtExcelConstantColumnWidth.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtExcelConstantColumnWidth.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtExcelConstantColumnWidth.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtExcelConstantColumnWidth.Location = New System.Drawing.Point(354, 78)
Me.txtExcelConstantColumnWidth.MaxLength = 0
Me.txtExcelConstantColumnWidth.Name = "txtExcelConstantColumnWidth"
Me.txtExcelConstantColumnWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtExcelConstantColumnWidth.Size = New System.Drawing.Size(53, 22)
Me.txtExcelConstantColumnWidth.TabIndex = 21
Me.txtExcelConstantColumnWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'optExcelUseObjectColumnWidth
'
Me.optExcelUseObjectColumnWidth.AutoSize = True
Me.optExcelUseObjectColumnWidth.BackColor = System.Drawing.SystemColors.Control
Me.optExcelUseObjectColumnWidth.Checked = True
Me.optExcelUseObjectColumnWidth.Cursor = System.Windows.Forms.Cursors.Default
Me.optExcelUseObjectColumnWidth.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optExcelUseObjectColumnWidth.ForeColor = System.Drawing.SystemColors.ControlText
Me.optExcelUseObjectColumnWidth.Location = New System.Drawing.Point(11, 53)
Me.optExcelUseObjectColumnWidth.Name = "optExcelUseObjectColumnWidth"
Me.optExcelUseObjectColumnWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optExcelUseObjectColumnWidth.Size = New System.Drawing.Size(243, 20)
Me.optExcelUseObjectColumnWidth.TabIndex = 20
Me.optExcelUseObjectColumnWidth.TabStop = True
Me.optExcelUseObjectColumnWidth.Text = "Column width based on objects in the"
Me.optExcelUseObjectColumnWidth.UseVisualStyleBackColor = False
'
'optExcelUseConstantColumnWidth
'
Me.optExcelUseConstantColumnWidth.AutoSize = True
Me.optExcelUseConstantColumnWidth.BackColor = System.Drawing.SystemColors.Control
Me.optExcelUseConstantColumnWidth.Cursor = System.Windows.Forms.Cursors.Default
Me.optExcelUseConstantColumnWidth.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optExcelUseConstantColumnWidth.ForeColor = System.Drawing.SystemColors.ControlText
Me.optExcelUseConstantColumnWidth.Location = New System.Drawing.Point(11, 80)
Me.optExcelUseConstantColumnWidth.Name = "optExcelUseConstantColumnWidth"
Me.optExcelUseConstantColumnWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optExcelUseConstantColumnWidth.Size = New System.Drawing.Size(228, 20)
Me.optExcelUseConstantColumnWidth.TabIndex = 19
Me.optExcelUseConstantColumnWidth.TabStop = True
Me.optExcelUseConstantColumnWidth.Text = "Constant column widths (in Points)"
Me.optExcelUseConstantColumnWidth.UseVisualStyleBackColor = False
'
'cboExcelAreaType
'
Me.cboExcelAreaType.BackColor = System.Drawing.SystemColors.Window
Me.cboExcelAreaType.Cursor = System.Windows.Forms.Cursors.Default
Me.cboExcelAreaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboExcelAreaType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboExcelAreaType.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboExcelAreaType.Location = New System.Drawing.Point(354, 49)
Me.cboExcelAreaType.Name = "cboExcelAreaType"
Me.cboExcelAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboExcelAreaType.Size = New System.Drawing.Size(166, 24)
Me.cboExcelAreaType.TabIndex = 18
'
'chkExcelShowGridlines
'
Me.chkExcelShowGridlines.AutoSize = True
Me.chkExcelShowGridlines.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelShowGridlines.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelShowGridlines.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelShowGridlines.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelShowGridlines.Location = New System.Drawing.Point(280, 43)
Me.chkExcelShowGridlines.Name = "chkExcelShowGridlines"
Me.chkExcelShowGridlines.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelShowGridlines.Size = New System.Drawing.Size(115, 20)
Me.chkExcelShowGridlines.TabIndex = 32
Me.chkExcelShowGridlines.Text = "Show grid lines"
Me.chkExcelShowGridlines.UseVisualStyleBackColor = False
'
'chkExcelTabHasColumnHeadings
'
Me.chkExcelTabHasColumnHeadings.AutoSize = True
Me.chkExcelTabHasColumnHeadings.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelTabHasColumnHeadings.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelTabHasColumnHeadings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelTabHasColumnHeadings.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelTabHasColumnHeadings.Location = New System.Drawing.Point(280, 19)
Me.chkExcelTabHasColumnHeadings.Name = "chkExcelTabHasColumnHeadings"
Me.chkExcelTabHasColumnHeadings.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelTabHasColumnHeadings.Size = New System.Drawing.Size(175, 20)
Me.chkExcelTabHasColumnHeadings.TabIndex = 15
Me.chkExcelTabHasColumnHeadings.Text = "Tab has column headings"
Me.chkExcelTabHasColumnHeadings.UseVisualStyleBackColor = False
'
'chkExcelPageBreaks
'
Me.chkExcelPageBreaks.AutoSize = True
Me.chkExcelPageBreaks.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelPageBreaks.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelPageBreaks.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelPageBreaks.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelPageBreaks.Location = New System.Drawing.Point(11, 19)
Me.chkExcelPageBreaks.Name = "chkExcelPageBreaks"
Me.chkExcelPageBreaks.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelPageBreaks.Size = New System.Drawing.Size(222, 20)
Me.chkExcelPageBreaks.TabIndex = 14
Me.chkExcelPageBreaks.Text = "Create page breaks for each page"
Me.chkExcelPageBreaks.UseVisualStyleBackColor = False
'
'chkExcelConvertDateToString
'
Me.chkExcelConvertDateToString.AutoSize = True
Me.chkExcelConvertDateToString.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelConvertDateToString.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelConvertDateToString.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelConvertDateToString.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelConvertDateToString.Location = New System.Drawing.Point(11, 43)
Me.chkExcelConvertDateToString.Name = "chkExcelConvertDateToString"
Me.chkExcelConvertDateToString.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelConvertDateToString.Size = New System.Drawing.Size(197, 20)
Me.chkExcelConvertDateToString.TabIndex = 13
Me.chkExcelConvertDateToString.Text = "Convert date values to strings"
Me.chkExcelConvertDateToString.UseVisualStyleBackColor = False
'
'fraPDF
'
Me.fraPDF.BackColor = System.Drawing.SystemColors.Control
Me.fraPDF.Controls.Add(Me.chkPDF_CreateBookmarks)
Me.fraPDF.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraPDF.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraPDF.Location = New System.Drawing.Point(16, 277)
Me.fraPDF.Name = "fraPDF"
Me.fraPDF.Padding = New System.Windows.Forms.Padding(0)
Me.fraPDF.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraPDF.Size = New System.Drawing.Size(233, 53)
Me.fraPDF.TabIndex = 35
Me.fraPDF.TabStop = False
Me.fraPDF.Text = "PDF"
'
'chkPDF_CreateBookmarks
'
Me.chkPDF_CreateBookmarks.AutoSize = True
Me.chkPDF_CreateBookmarks.BackColor = System.Drawing.SystemColors.Control
Me.chkPDF_CreateBookmarks.Cursor = System.Windows.Forms.Cursors.Default
Me.chkPDF_CreateBookmarks.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkPDF_CreateBookmarks.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkPDF_CreateBookmarks.Location = New System.Drawing.Point(16, 22)
Me.chkPDF_CreateBookmarks.Name = "chkPDF_CreateBookmarks"
Me.chkPDF_CreateBookmarks.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkPDF_CreateBookmarks.Size = New System.Drawing.Size(135, 20)
Me.chkPDF_CreateBookmarks.TabIndex = 11
Me.chkPDF_CreateBookmarks.Text = "Create Bookmarks"
Me.chkPDF_CreateBookmarks.UseVisualStyleBackColor = False
'
'fraExcelOptions1
'
Me.fraExcelOptions1.Controls.Add(Me.chkExcelPageBreaks)
Me.fraExcelOptions1.Controls.Add(Me.chkExcelConvertDateToString)
Me.fraExcelOptions1.Controls.Add(Me.chkExcelShowGridlines)
Me.fraExcelOptions1.Controls.Add(Me.chkExcelTabHasColumnHeadings)
Me.fraExcelOptions1.Location = New System.Drawing.Point(264, 131)
Me.fraExcelOptions1.Name = "fraExcelOptions1"
Me.fraExcelOptions1.Size = New System.Drawing.Size(530, 75)
Me.fraExcelOptions1.TabIndex = 36
Me.fraExcelOptions1.TabStop = False
'
'fraExcelOptions2
'
Me.fraExcelOptions2.Controls.Add(Me.chkExcelDataUseWorksheetFunctionsForSummaries)
Me.fraExcelOptions2.Controls.Add(Me.chkExcelDataSimplifyPageHeaders)
Me.fraExcelOptions2.Controls.Add(Me.chkExcelDataShowGroupOutlines)
Me.fraExcelOptions2.Controls.Add(Me.chkExcelDataMaintainRelativeObjectPosition)
Me.fraExcelOptions2.Controls.Add(Me.chkExcelDataExportImages)
Me.fraExcelOptions2.Controls.Add(Me.chkExcelDataExportObjectFormatting)
Me.fraExcelOptions2.Controls.Add(Me.chkExcelDataMaintainColumnAlignment)
Me.fraExcelOptions2.Controls.Add(Me.chkExcelDataExportPageHeaderAndPageFooter)
Me.fraExcelOptions2.Location = New System.Drawing.Point(264, 212)
Me.fraExcelOptions2.Name = "fraExcelOptions2"
Me.fraExcelOptions2.Size = New System.Drawing.Size(530, 130)
Me.fraExcelOptions2.TabIndex = 37
Me.fraExcelOptions2.TabStop = False
'
'chkExcelDataUseWorksheetFunctionsForSummaries
'
Me.chkExcelDataUseWorksheetFunctionsForSummaries.AutoSize = True
Me.chkExcelDataUseWorksheetFunctionsForSummaries.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelDataUseWorksheetFunctionsForSummaries.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelDataUseWorksheetFunctionsForSummaries.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelDataUseWorksheetFunctionsForSummaries.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelDataUseWorksheetFunctionsForSummaries.Location = New System.Drawing.Point(11, 96)
Me.chkExcelDataUseWorksheetFunctionsForSummaries.Name = "chkExcelDataUseWorksheetFunctionsForSummaries"
Me.chkExcelDataUseWorksheetFunctionsForSummaries.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelDataUseWorksheetFunctionsForSummaries.Size = New System.Drawing.Size(255, 20)
Me.chkExcelDataUseWorksheetFunctionsForSummaries.TabIndex = 36
Me.chkExcelDataUseWorksheetFunctionsForSummaries.Text = "Use worksheet functions for summaries"
Me.chkExcelDataUseWorksheetFunctionsForSummaries.UseVisualStyleBackColor = False
'
'chkExcelDataSimplifyPageHeaders
'
Me.chkExcelDataSimplifyPageHeaders.AutoSize = True
Me.chkExcelDataSimplifyPageHeaders.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelDataSimplifyPageHeaders.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelDataSimplifyPageHeaders.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelDataSimplifyPageHeaders.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelDataSimplifyPageHeaders.Location = New System.Drawing.Point(280, 45)
Me.chkExcelDataSimplifyPageHeaders.Name = "chkExcelDataSimplifyPageHeaders"
Me.chkExcelDataSimplifyPageHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelDataSimplifyPageHeaders.Size = New System.Drawing.Size(155, 20)
Me.chkExcelDataSimplifyPageHeaders.TabIndex = 35
Me.chkExcelDataSimplifyPageHeaders.Text = "Simplify page headers"
Me.chkExcelDataSimplifyPageHeaders.UseVisualStyleBackColor = False
'
'chkExcelDataShowGroupOutlines
'
Me.chkExcelDataShowGroupOutlines.AutoSize = True
Me.chkExcelDataShowGroupOutlines.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelDataShowGroupOutlines.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelDataShowGroupOutlines.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelDataShowGroupOutlines.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelDataShowGroupOutlines.Location = New System.Drawing.Point(280, 96)
Me.chkExcelDataShowGroupOutlines.Name = "chkExcelDataShowGroupOutlines"
Me.chkExcelDataShowGroupOutlines.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelDataShowGroupOutlines.Size = New System.Drawing.Size(144, 20)
Me.chkExcelDataShowGroupOutlines.TabIndex = 34
Me.chkExcelDataShowGroupOutlines.Text = "Show group outlines"
Me.chkExcelDataShowGroupOutlines.UseVisualStyleBackColor = False
'
'chkExcelDataMaintainRelativeObjectPosition
'
Me.chkExcelDataMaintainRelativeObjectPosition.AutoSize = True
Me.chkExcelDataMaintainRelativeObjectPosition.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelDataMaintainRelativeObjectPosition.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelDataMaintainRelativeObjectPosition.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelDataMaintainRelativeObjectPosition.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelDataMaintainRelativeObjectPosition.Location = New System.Drawing.Point(280, 70)
Me.chkExcelDataMaintainRelativeObjectPosition.Name = "chkExcelDataMaintainRelativeObjectPosition"
Me.chkExcelDataMaintainRelativeObjectPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelDataMaintainRelativeObjectPosition.Size = New System.Drawing.Size(208, 20)
Me.chkExcelDataMaintainRelativeObjectPosition.TabIndex = 33
Me.chkExcelDataMaintainRelativeObjectPosition.Text = "Maintain relative object position"
Me.chkExcelDataMaintainRelativeObjectPosition.UseVisualStyleBackColor = False
'
'chkExcelDataExportImages
'
Me.chkExcelDataExportImages.AutoSize = True
Me.chkExcelDataExportImages.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelDataExportImages.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelDataExportImages.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelDataExportImages.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelDataExportImages.Location = New System.Drawing.Point(11, 19)
Me.chkExcelDataExportImages.Name = "chkExcelDataExportImages"
Me.chkExcelDataExportImages.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelDataExportImages.Size = New System.Drawing.Size(111, 20)
Me.chkExcelDataExportImages.TabIndex = 14
Me.chkExcelDataExportImages.Text = "Export images"
Me.chkExcelDataExportImages.UseVisualStyleBackColor = False
'
'chkExcelDataExportObjectFormatting
'
Me.chkExcelDataExportObjectFormatting.AutoSize = True
Me.chkExcelDataExportObjectFormatting.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelDataExportObjectFormatting.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelDataExportObjectFormatting.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelDataExportObjectFormatting.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelDataExportObjectFormatting.Location = New System.Drawing.Point(280, 19)
Me.chkExcelDataExportObjectFormatting.Name = "chkExcelDataExportObjectFormatting"
Me.chkExcelDataExportObjectFormatting.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelDataExportObjectFormatting.Size = New System.Drawing.Size(165, 20)
Me.chkExcelDataExportObjectFormatting.TabIndex = 13
Me.chkExcelDataExportObjectFormatting.Text = "Export object formatting"
Me.chkExcelDataExportObjectFormatting.UseVisualStyleBackColor = False
'
'chkExcelDataMaintainColumnAlignment
'
Me.chkExcelDataMaintainColumnAlignment.AutoSize = True
Me.chkExcelDataMaintainColumnAlignment.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelDataMaintainColumnAlignment.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelDataMaintainColumnAlignment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelDataMaintainColumnAlignment.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelDataMaintainColumnAlignment.Location = New System.Drawing.Point(11, 70)
Me.chkExcelDataMaintainColumnAlignment.Name = "chkExcelDataMaintainColumnAlignment"
Me.chkExcelDataMaintainColumnAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelDataMaintainColumnAlignment.Size = New System.Drawing.Size(182, 20)
Me.chkExcelDataMaintainColumnAlignment.TabIndex = 32
Me.chkExcelDataMaintainColumnAlignment.Text = "Maintain column alignment"
Me.chkExcelDataMaintainColumnAlignment.UseVisualStyleBackColor = False
'
'chkExcelDataExportPageHeaderAndPageFooter
'
Me.chkExcelDataExportPageHeaderAndPageFooter.AutoSize = True
Me.chkExcelDataExportPageHeaderAndPageFooter.BackColor = System.Drawing.SystemColors.Control
Me.chkExcelDataExportPageHeaderAndPageFooter.Cursor = System.Windows.Forms.Cursors.Default
Me.chkExcelDataExportPageHeaderAndPageFooter.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkExcelDataExportPageHeaderAndPageFooter.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkExcelDataExportPageHeaderAndPageFooter.Location = New System.Drawing.Point(11, 45)
Me.chkExcelDataExportPageHeaderAndPageFooter.Name = "chkExcelDataExportPageHeaderAndPageFooter"
Me.chkExcelDataExportPageHeaderAndPageFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkExcelDataExportPageHeaderAndPageFooter.Size = New System.Drawing.Size(233, 20)
Me.chkExcelDataExportPageHeaderAndPageFooter.TabIndex = 15
Me.chkExcelDataExportPageHeaderAndPageFooter.Text = "Export page header and page footer"
Me.chkExcelDataExportPageHeaderAndPageFooter.UseVisualStyleBackColor = False
'
'fraRTF
'
Me.fraRTF.BackColor = System.Drawing.SystemColors.Control
Me.fraRTF.Controls.Add(Me.chkRtfInsertPageBreaks)
Me.fraRTF.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.fraRTF.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraRTF.Location = New System.Drawing.Point(16, 217)
Me.fraRTF.Name = "fraRTF"
Me.fraRTF.Padding = New System.Windows.Forms.Padding(0)
Me.fraRTF.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraRTF.Size = New System.Drawing.Size(233, 53)
Me.fraRTF.TabIndex = 38
Me.fraRTF.TabStop = False
Me.fraRTF.Text = "RTF"
'
'chkRtfInsertPageBreaks
'
Me.chkRtfInsertPageBreaks.AutoSize = True
Me.chkRtfInsertPageBreaks.BackColor = System.Drawing.SystemColors.Control
Me.chkRtfInsertPageBreaks.Cursor = System.Windows.Forms.Cursors.Default
Me.chkRtfInsertPageBreaks.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkRtfInsertPageBreaks.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkRtfInsertPageBreaks.Location = New System.Drawing.Point(16, 22)
Me.chkRtfInsertPageBreaks.Name = "chkRtfInsertPageBreaks"
Me.chkRtfInsertPageBreaks.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkRtfInsertPageBreaks.Size = New System.Drawing.Size(134, 20)
Me.chkRtfInsertPageBreaks.TabIndex = 11
Me.chkRtfInsertPageBreaks.Text = "Insert page breaks"
Me.chkRtfInsertPageBreaks.UseVisualStyleBackColor = False
'
'frmExportOptions
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(865, 614)
Me.Controls.Add(Me.fraRTF)
Me.Controls.Add(Me.fraExcelOptions2)
Me.Controls.Add(Me.fraExcelOptions1)
Me.Controls.Add(Me.fraPDF)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdOK)
Me.Controls.Add(Me.fraCHR)
Me.Controls.Add(Me.fraTXT)
Me.Controls.Add(Me.fraXML)
Me.Controls.Add(Me.fraHTML)
Me.Controls.Add(Me.fraPageRange)
Me.Controls.Add(Me.fraExcel)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Location = New System.Drawing.Point(3, 24)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmExportOptions"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Export Options"
Me.fraCHR.ResumeLayout(False)
Me.fraCHR.PerformLayout()
Me.fraTXT.ResumeLayout(False)
Me.fraTXT.PerformLayout()
Me.fraXML.ResumeLayout(False)
Me.fraXML.PerformLayout()
Me.fraHTML.ResumeLayout(False)
Me.fraHTML.PerformLayout()
Me.fraPageRange.ResumeLayout(False)
Me.fraPageRange.PerformLayout()
Me.fraExcel.ResumeLayout(False)
Me.fraExcel.PerformLayout()
Me.fraPDF.ResumeLayout(False)
Me.fraPDF.PerformLayout()
Me.fraExcelOptions1.ResumeLayout(False)
Me.fraExcelOptions1.PerformLayout()
Me.fraExcelOptions2.ResumeLayout(False)
Me.fraExcelOptions2.PerformLayout()
Me.fraRTF.ResumeLayout(False)
Me.fraRTF.PerformLayout()
Me.ResumeLayout(False)

End Sub
	Public WithEvents fraPDF As System.Windows.Forms.GroupBox
	Public WithEvents chkPDF_CreateBookmarks As System.Windows.Forms.CheckBox
	Public WithEvents lblExcelHeaderFooter As System.Windows.Forms.Label
	Public WithEvents cboExcelHeaderFooter As System.Windows.Forms.ComboBox
	Friend WithEvents fraExcelOptions1 As System.Windows.Forms.GroupBox
	Friend WithEvents fraExcelOptions2 As System.Windows.Forms.GroupBox
	Public WithEvents chkExcelDataExportImages As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelDataExportObjectFormatting As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelDataMaintainColumnAlignment As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelDataExportPageHeaderAndPageFooter As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelDataShowGroupOutlines As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelDataMaintainRelativeObjectPosition As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelDataSimplifyPageHeaders As System.Windows.Forms.CheckBox
	Public WithEvents chkExcelDataUseWorksheetFunctionsForSummaries As System.Windows.Forms.CheckBox
	Public WithEvents fraRTF As System.Windows.Forms.GroupBox
	Public WithEvents chkRtfInsertPageBreaks As System.Windows.Forms.CheckBox
	Public WithEvents cboCsvGroupSectionsOption As System.Windows.Forms.ComboBox
	Public WithEvents cboCsvReportSectionsOption As System.Windows.Forms.ComboBox
	Public WithEvents lblCsvReportSectionsOption As System.Windows.Forms.Label
	Public WithEvents lblCsvGroupSectionsOption As System.Windows.Forms.Label
#End Region 
End Class
