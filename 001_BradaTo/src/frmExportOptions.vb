' Lets the user set the options for one Crystal Reports export format, either for a single export
' or for a report schedule. The caller fills the public fields before showing the form. On load
' the form finds the export format, shows and sizes only the frames for that format, and fills the
' controls from one of three sources: the registry for a single report, the caller's key and value
' collections for a new schedule, or tblScheduleExportOptions for an existing schedule. On OK it
' validates the visible inputs, then either builds a format options object on the caller's
' ExportOptions or stores schedule rows or collection entries, and finally writes the choices back
' to the registry.
Option Strict Off
Option Explicit On

Imports BradaTo_Common
Imports CrystalDecisions.Shared

Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' pintSchedID picks one of three modes: 0 is a single report, -1 is a new schedule, and any other
''' value is an existing schedule whose ID goes into the SQL. The scheduled modes store only values
''' that differ from the control defaults set in LoadSettings. Those defaults and the save
''' conditions in cmdOK_Click must therefore be changed together.
''' </summary>
Friend Class frmExportOptions
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Used only when pintSchedID is 0. Its ExportFormatType decides the layout, its destination
	''' supplies the HTML folder and file name, and OK replaces its ExportFormatOptions.
	''' </summary>
	Public popExportSettings As ExportOptions
	''' <summary>
	''' pintReportType selects the export properties read in the scheduled modes. pintSchedID
	''' selects the mode and is the SchedID key in tblScheduleExportOptions.
	''' </summary>
	Public pintReportType, pintSchedID As Integer
	''' <summary>
	''' Parallel 1-based collections of option codes and values for a new schedule, where item n of
	''' the key collection pairs with item n of the value collection. They are read on load, then
	''' cleared and refilled on OK.
	''' </summary>
	Public pcolExportKey, pcolExportValue As New Collection
	''' <summary>
	''' Set by GetTypeNum. LoadTypeObjects, SetValues and SetReportFormatOptions all branch on it,
	''' so it must be set before any of them runs.
	''' </summary>
	Private expFormat As ExportFormatType
	
	''' <summary>
	''' The order of these calls matters. ResizeObjects widens the Excel frames before
	''' LoadTypeObjects uses their widths to size the form, and GetTypeNum must set expFormat before
	''' the layout is chosen. The combos must be filled before LoadSettings sets their
	''' SelectedIndex, and the toggles run last so the read-only and enabled states match the loaded
	''' values.
	''' </summary>
	Private Sub frmExportOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Dim clsL As New clsLanguage()
        clsL.Load_Language(Me, "")
		Call ResizeObjects()
		Call GetTypeNum()
		Call LoadTypeObjects()
		Call FillCombos()
		Call LoadSettings()
        Call TogglePageRange()
        Call ToggleHTML()
        Call ToggleExcel()

	End Sub
	
	''' <summary>
	''' Moves the second column of each Excel check box grid to the right of the widest box in the
	''' first column, then widens the frame to hold the second column, keeping a 5 pixel gap.
	''' Example: a first column at Left 10 whose widest box is 150 wide, with the second column at
	''' Left 140, gives 160 &gt; 145, so the second column moves to Left 165.
	''' </summary>
	Private Sub ResizeObjects()
		
		Dim intWidth As Integer
		
		intWidth = chkExcelPageBreaks.Width
		intWidth = MaxWidth(chkExcelConvertDateToString.Width, intWidth)
		If intWidth + chkExcelPageBreaks.Left > chkExcelTabHasColumnHeadings.Left + 5 Then
			chkExcelTabHasColumnHeadings.Left = intWidth + chkExcelPageBreaks.Left + 5
			chkExcelShowGridlines.Left = chkExcelTabHasColumnHeadings.Left
		End If
		
		intWidth = chkExcelTabHasColumnHeadings.Width
		intWidth = MaxWidth(chkExcelShowGridlines.Width, intWidth)
		' Frames only grow here; a frame that is already wide enough keeps its width.
		If intWidth + chkExcelTabHasColumnHeadings.Left > fraExcelOptions1.Width + 5 Then
			fraExcelOptions1.Width = chkExcelTabHasColumnHeadings.Left + intWidth + 5
		End If
		
		intWidth = chkExcelDataExportImages.Width
		intWidth = MaxWidth(chkExcelDataExportPageHeaderAndPageFooter.Width, intWidth)
		intWidth = MaxWidth(chkExcelDataMaintainColumnAlignment.Width, intWidth)
		intWidth = MaxWidth(chkExcelDataUseWorksheetFunctionsForSummaries.Width, intWidth)
		
		If intWidth + chkExcelDataExportImages.Left > chkExcelDataExportObjectFormatting.Left + 5 Then
			chkExcelDataExportObjectFormatting.Left = intWidth + chkExcelDataExportImages.Left + 5
			chkExcelDataSimplifyPageHeaders.Left = chkExcelDataExportObjectFormatting.Left
			chkExcelDataMaintainRelativeObjectPosition.Left = chkExcelDataExportObjectFormatting.Left
			chkExcelDataShowGroupOutlines.Left = chkExcelDataExportObjectFormatting.Left
		End If
		
		intWidth = chkExcelDataExportObjectFormatting.Width
		intWidth = MaxWidth(chkExcelDataSimplifyPageHeaders.Width, intWidth)
		intWidth = MaxWidth(chkExcelDataMaintainRelativeObjectPosition.Width, intWidth)
		intWidth = MaxWidth(chkExcelDataShowGroupOutlines.Width, intWidth)
		If intWidth + chkExcelDataExportObjectFormatting.Left > fraExcelOptions2.Width + 5 Then
			fraExcelOptions2.Width = chkExcelDataExportObjectFormatting.Left + intWidth + 5
		End If
		
	End Sub
	
	''' <summary>
	''' Returns the larger of the two widths; on a tie it returns intMax, which is the same value.
	''' </summary>
	Private Function MaxWidth(ByVal intObjWidth As Integer, ByVal intMax As Integer) As Integer
		
		If intObjWidth > intMax Then MaxWidth = intObjWidth Else MaxWidth = intMax
		
	End Function
	
	''' <summary>
	''' Fills the combos from sections of the language INI file. The item order in each section must
	''' match the position mappings in SetReportFormatOptions, because the registry and the schedule
	''' rows store only the selected index.
	''' </summary>
	Private Sub FillCombos()
		
		Try
			Dim clsIni As New clsINI
			Dim clsL As New clsLanguage
			Dim colList, colType As Collection
			Dim varItem, varType, varGType As Object
			
			colList = clsIni.ReadINISection(clsL.LangFile(""), "Exp_ExcelHeaderFooter")
			cboExcelHeaderFooter.Items.Clear()
			For Each varItem In colList
				cboExcelHeaderFooter.Items.Add(varItem.ToString)
			Next 
			' Setting index 0 throws when the section produced no items, and the catch then skips
			' the combos that follow.
			cboExcelHeaderFooter.SelectedIndex = 0
			
			colType = clsIni.ReadINISection(clsL.LangFile(""), "Exp_ExcelAreaType")
			cboExcelAreaType.Items.Clear()
			For Each varType In colType
				cboExcelAreaType.Items.Add(varType.ToString)
			Next 
			cboExcelAreaType.SelectedIndex = 0
			
			' One CSV list serves both section combos, so both combos share a single index mapping
			' to CsvExportSectionsOption.
			colType = clsIni.ReadINISection(clsL.LangFile(""), "Exp_CSV")
			cboCsvGroupSectionsOption.Items.Clear()
			cboCsvReportSectionsOption.Items.Clear()
			For Each varGType In colType
				cboCsvGroupSectionsOption.Items.Add(varGType.ToString)
				cboCsvReportSectionsOption.Items.Add(varGType.ToString)
			Next 
			cboCsvGroupSectionsOption.SelectedIndex = 0
			cboCsvReportSectionsOption.SelectedIndex = 0
			
		Catch ex As Exception
			Dim clsErr As New clsException(ex, True, True, Me.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' For a single report the format comes from the caller's ExportOptions. In both scheduled
	''' modes it comes from the export properties built for pintReportType.
	''' </summary>
	Private Sub GetTypeNum()
		
		Try
			If pintSchedID = 0 Then
				expFormat = popExportSettings.ExportFormatType
			Else
				Dim clsSched As New clsReportExportProperties(pintReportType)
				expFormat = clsSched.FormatType
			End If
			
		Catch ex As Exception
			Dim clsErr As New clsException(ex, True, True, Me.ToString)
		End Try
		
	End Sub
	
	Private Sub LoadTypeObjects()
		
		Try
			Dim intSettingtype As Integer = 0
			
			Select Case expFormat
				Case ExportFormatType.Xml
					intSettingtype = 0
				Case ExportFormatType.WordForWindows
					intSettingtype = 1
				Case ExportFormatType.RichText
					intSettingtype = 1
				Case ExportFormatType.EditableRTF
					intSettingtype = 2
				Case ExportFormatType.Excel
					intSettingtype = 3
				Case ExportFormatType.ExcelRecord
					intSettingtype = 4
				Case ExportFormatType.HTML40
					intSettingtype = 5
				Case ExportFormatType.Text
					intSettingtype = 6
				Case ExportFormatType.CharacterSeparatedValues
					intSettingtype = 7
				Case ExportFormatType.PortableDocFormat
					intSettingtype = 8
			End Select
			
			'Set all to invisible
			fraPageRange.Visible = False
			fraHTML.Visible = False
			fraXML.Visible = False
			fraExcel.Visible = False
			' Resets the Excel frame position, because layout 4 moves it into the page range
			' column.
			fraExcel.Left = 264
			fraExcelOptions1.Visible = False
			fraExcelOptions2.Visible = False
			fraTXT.Visible = False
			fraCHR.Visible = False
			fraPDF.Visible = False
			fraRTF.Visible = False
			
			' Only the frames made visible here are validated and saved by cmdOK_Click, which
			' tests each frame's Visible flag. Word and RichText share layout 1. Any format not
			' listed above stays at 0, the same as XML.
			Select Case intSettingtype
				Case 0 'No options available
					' Close is called from inside the Load sequence, and the rest of
					' frmExportOptions_Load still runs after this returns.
					Me.Close()
				Case 1 'Allow page range selection
					fraPageRange.Visible = True
					cmdOK.Top = fraPageRange.Top + fraPageRange.Height + 11
					cmdCancel.Top = cmdOK.Top
					Me.Height = cmdOK.Top + cmdOK.Height + 43
					' Doubling Left leaves the same margin on the right of the frame as on its
					' left.
					Me.Width = fraPageRange.Width + fraPageRange.Left * 2 + 6
				Case 2 'Allow page range selection (RTF)
					fraPageRange.Visible = True
					fraRTF.Visible = True
					fraRTF.Top = fraPageRange.Top + fraPageRange.Height + 8
					cmdOK.Top = fraRTF.Top + fraRTF.Height + 11
					cmdCancel.Top = cmdOK.Top
					Me.Height = cmdOK.Top + cmdOK.Height + 43
					Me.Width = fraRTF.Width + fraRTF.Left * 2 + 6
				Case 3 'Excel export options
					fraPageRange.Visible = True
					fraExcel.Visible = True
					fraExcelOptions1.Visible = True
					' Puts the bottom edge of the buttons level with the bottom edge of the first
					' Excel options frame.
					cmdOK.Top = fraExcelOptions1.Top + fraExcelOptions1.Height - cmdOK.Height
					cmdCancel.Top = cmdOK.Top
					Me.Height = cmdOK.Top + cmdOK.Height + 43
					Me.Width = fraExcelOptions1.Width + fraExcelOptions1.Left + fraPageRange.Left + 6
				Case 4 'Excel data export options (no page range available)
					fraExcel.Visible = True
					fraExcelOptions2.Visible = True
					' The data-only Excel frames take the place of the page range frame, since no
					' page range applies to this format.
					fraExcel.Left = fraPageRange.Left
					fraExcelOptions2.Left = fraExcel.Left
					fraExcelOptions2.Top = fraExcelOptions1.Top
					cmdOK.Top = fraExcelOptions2.Top + fraExcelOptions2.Height + 11
					cmdCancel.Top = cmdOK.Top
					Me.Height = cmdOK.Top + cmdOK.Height + 43
					Me.Width = fraExcelOptions2.Width + fraExcelOptions2.Left + 22
				Case 5 'HTML export options
					fraPageRange.Visible = True
					fraHTML.Visible = True
					fraHTML.Top = fraPageRange.Top + fraPageRange.Height + 8
					cmdOK.Top = fraHTML.Top + fraHTML.Height + 11
					cmdCancel.Top = cmdOK.Top
					Me.Height = cmdOK.Top + cmdOK.Height + 40
					Me.Width = fraHTML.Width + fraHTML.Left * 2 + 6
				Case 6 'Txt export options (no page range)
					fraTXT.Visible = True
					fraTXT.Top = fraPageRange.Top
					fraTXT.Left = fraPageRange.Left
					cmdOK.Top = fraTXT.Top + fraTXT.Height + 11
					cmdCancel.Top = cmdOK.Top
					Me.Height = cmdOK.Top + cmdOK.Height + 40
					Me.Width = fraTXT.Width + fraTXT.Left * 2 + 6
				Case 7 'Delimited export options (no page range)
					fraCHR.Visible = True
					fraCHR.Top = fraPageRange.Top
					fraCHR.Left = fraPageRange.Left
					cmdOK.Top = fraCHR.Top + fraCHR.Height + 11
					cmdCancel.Top = cmdOK.Top
					Me.Height = cmdOK.Top + cmdOK.Height + 43
					Me.Width = fraCHR.Width + fraCHR.Left * 2 + 6
				Case 8 'PDF export options
					fraPageRange.Visible = True
					fraPDF.Visible = True
					fraPDF.Top = fraPageRange.Top + fraPageRange.Height + 8
					cmdOK.Top = fraPDF.Top + fraPDF.Height + 11
					cmdCancel.Top = cmdOK.Top
					Me.Height = cmdOK.Top + cmdOK.Height + 43
					Me.Width = fraPageRange.Width + fraPageRange.Left * 2 + 6
			End Select
			
			' Centring runs after the final width and height are set, so the form is centred at
			' its final size.
			Call CenterToParent()
			
		Catch ex As Exception
			Dim clsErr As New clsException(ex, True, True, Me.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' Applies control defaults first, then overrides them from the one source that pintSchedID
	''' selects. In the scheduled modes only non-default values were stored, so an option with no
	''' stored entry keeps the default set here.
	''' </summary>
	Private Sub LoadSettings()
		
		Try
			Dim intCount As Integer
			Dim clsDB As clsDatabase
			Dim clsAdapter As SqlServerCe.SqlCeDataAdapter
			Dim clsBuilder As SqlServerCe.SqlCeCommandBuilder
			Dim datTable As DataTable
			Dim datRow As DataRow
			
			optPageRangeAll.Checked = True
			txtPageRangeFrom.Text = "1"
			txtPageRangeTo.Text = "1"
			chkXMLAllowMultipleFiles.CheckState = System.Windows.Forms.CheckState.Checked
			optExcelUseObjectColumnWidth.Checked = True
			chkExcelTabHasColumnHeadings.CheckState = System.Windows.Forms.CheckState.Checked
			chkExcelPageBreaks.CheckState = System.Windows.Forms.CheckState.Checked
			txtExcelConstantColumnWidth.Text = "48"
			txtCharPerIn.Text = "12"
			txtLinesPerPage.Text = "60"
			txtFieldDelimiter.Text = ","
			txtStringDelimiter.Text = """"
			chkExcelDataExportPageHeaderAndPageFooter.Checked = True
			chkExcelDataSimplifyPageHeaders.Checked = True
			chkExcelDataMaintainColumnAlignment.Checked = True
			chkRtfInsertPageBreaks.Checked = True
			
			If pintSchedID = 0 Then 'Single report
				'Get page range info
				optPageRangeAll.Checked = CBool(GetSetting(pstrAppTitle, "Settings", Name & "_PageRangeAll", "1"))
				optPageRangeSelect.Checked = CBool(GetSetting(pstrAppTitle, "Settings", Name & "_PageRangeSelect", "0"))
				
				txtPageRangeFrom.Text = GetSetting(pstrAppTitle, "Settings", Name & "_PageRangeFrom", "1")
				txtPageRangeTo.Text = GetSetting(pstrAppTitle, "Settings", Name & "_PageRangeTo", "1")
				' The stored integer converts to a CheckState: 0 is Unchecked, 1 is Checked and 2
				' is Indeterminate.
				chkHTMLEnableSeparatedPages.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_HTMLEnableSeparatedPages", "0"))
				chkHTMLHasPageNavigator.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_HTMLHasPageNavigator", "0"))
				chkXMLAllowMultipleFiles.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_XMLAllowMultipleFiles", "1"))
				txtCharPerIn.Text = GetSetting(pstrAppTitle, "Settings", Name & "_UserDefinedCharactersPerInch", "12")
				txtLinesPerPage.Text = GetSetting(pstrAppTitle, "Settings", Name & "_NumberOfLinesPerPage", "60")
				chkRtfInsertPageBreaks.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_RtfInsertPageBreaks", "1"))
				chkPDF_CreateBookmarks.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_PDF_CreateBookmarks", "0"))
				txtFieldDelimiter.Text = GetSetting(pstrAppTitle, "Settings", Name & "_CharFieldDelimiter", ",")
				txtStringDelimiter.Text = GetSetting(pstrAppTitle, "Settings", Name & "_CharStringDelimiter", """")
				
				' A stored index beyond the combo's item count throws. The catch then leaves every
				' setting below this one at its default.
				Me.cboCsvGroupSectionsOption.SelectedIndex = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_CsvGroupSectionsOption", "0"))
				Me.cboCsvReportSectionsOption.SelectedIndex = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_CsvReportSectionsOption", "0"))
				
				' With no registry entry this default selects constant width, whereas the
				' scheduled modes keep the object width default set above.
				optExcelUseConstantColumnWidth.Checked = CBool(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelUseConstantColumnWidth", "1"))
				txtExcelConstantColumnWidth.Text = GetSetting(pstrAppTitle, "Settings", Name & "_ExcelConstantColumnWidth", "48")
				cboExcelHeaderFooter.SelectedIndex = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelHeaderFooterID", "0"))
				cboExcelAreaType.SelectedIndex = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelAreaTypeID", "0"))
				chkExcelTabHasColumnHeadings.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelTabHasColumnHeadings", "1"))
				chkExcelPageBreaks.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelPageBreaks", "1"))
				chkExcelConvertDateToString.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelConvertDateToString", "0"))
				chkExcelShowGridlines.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelShowGridlines", "0"))
				chkExcelDataExportImages.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelDataExportImages", "0"))
				chkExcelDataExportPageHeaderAndPageFooter.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelDataExportPageHeaderAndPageFooter", "1"))
				chkExcelDataMaintainColumnAlignment.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelDataMaintainColumnAlignment", "1"))
				chkExcelDataUseWorksheetFunctionsForSummaries.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelDataUseWorksheetFunctionsForSummaries", "0"))
				chkExcelDataExportObjectFormatting.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelDataExportObjectFormatting", "0"))
				chkExcelDataSimplifyPageHeaders.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelDataSimplifyPageHeaders", "1"))
				chkExcelDataMaintainRelativeObjectPosition.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelDataMaintainRelativeObjectPosition", "0"))
				chkExcelDataShowGroupOutlines.CheckState = CInt(GetSetting(pstrAppTitle, "Settings", Name & "_ExcelDataShowGroupOutlines", "0"))
				
			ElseIf pintSchedID = -1 Then 'New schedule
				' Replays each key and value pair from the caller's collections through SetValues.
				For intCount = 1 To pcolExportKey.Count
					Call SetValues(CInt(pcolExportKey.Item(intCount)), pcolExportValue.Item(intCount).ToString)
				Next 
				
			Else 'Existing schedule
				clsDB = New clsDatabase
				' Each row holds one option for this schedule as a PropType code and PropValue
				' text.
				clsAdapter = New SqlServerCe.SqlCeDataAdapter("SELECT * FROM tblScheduleExportOptions WHERE SchedID=" & pintSchedID, clsDB.ReportSDF)
				datTable = New DataTable
				clsAdapter.Fill(datTable)
				clsBuilder = New SqlServerCe.SqlCeCommandBuilder(clsAdapter)
				
				' With no rows, every control keeps its default.
				If datTable.Rows.Count > 0 Then
					For Each datRow In datTable.Rows
						Call SetValues(CInt(datRow.Item("PropType")), datRow.Item("PropValue").ToString)
					Next 
				End If
				
			End If
			
		Catch ex As Exception
			Dim clsErr As New clsException(ex, True, True, Me.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' Applies one stored option, identified by its enuScheduleFields code, to the matching
	''' control. Numeric values go through CInt, so a non-numeric value throws and is reported. The
	''' other options still load, because each call has its own handler.
	''' </summary>
	Private Sub SetValues(ByVal intType As Integer, ByVal strValue As String)
		
		Try
			Select Case intType
				' For these two codes the value text is not used; the code alone selects the page
				' range mode.
				Case enuScheduleFields.ExportAllPages
					optPageRangeAll.Checked = True
				Case enuScheduleFields.ExportCertainPages
					optPageRangeSelect.Checked = True
				Case enuScheduleFields.FirstPageNumber
					txtPageRangeFrom.Text = strValue
				Case enuScheduleFields.LastPageNumber
					txtPageRangeTo.Text = strValue
				Case enuScheduleFields.HTML_SeparatePages
					chkHTMLEnableSeparatedPages.CheckState = CInt(strValue)
				Case enuScheduleFields.HTML_PageNavigator
					chkHTMLHasPageNavigator.CheckState = CInt(strValue)
				Case enuScheduleFields.XML_AllowMultipleFiles
					chkXMLAllowMultipleFiles.CheckState = CInt(strValue)
				Case enuScheduleFields.TEXT_CharactersPerInch
					txtCharPerIn.Text = strValue
				Case enuScheduleFields.TEXT_LinesBeforePageBreak
					txtLinesPerPage.Text = strValue
				Case enuScheduleFields.TEXT_FieldDelimiter
					txtFieldDelimiter.Text = strValue
				Case enuScheduleFields.TEXT_StringDelimiter
					txtStringDelimiter.Text = strValue
				Case enuScheduleFields.CSV_ReportGroupOnSingleLine
					' The stored text is a combo index, matching what cmdOK_Click writes from
					' SelectedIndex.
					cboCsvGroupSectionsOption.SelectedIndex = CInt(strValue)
				Case enuScheduleFields.CSV_WhenReportGroupChangesSkipLines
					cboCsvReportSectionsOption.SelectedIndex = CInt(strValue)
					
				Case enuScheduleFields.HTML_ImagePath
				Case enuScheduleFields.XLS_SameColumnWidth
					optExcelUseConstantColumnWidth.Checked = CBool(strValue)
				Case enuScheduleFields.XLS_ColumnWidth
					txtExcelConstantColumnWidth.Text = strValue
				Case enuScheduleFields.XLS_CertainAreaType
					' Area type applies only to the Excel formats and forces object-based
					' widths, since the area type combo is enabled only in that mode. A
					' non-numeric value leaves the combo as is.
					If expFormat = ExportFormatType.Excel Or expFormat = ExportFormatType.ExcelRecord Then
						If IsNumeric(strValue) Then
							cboExcelAreaType.SelectedIndex = CInt(strValue)
						End If
						optExcelUseObjectColumnWidth.Checked = True
					End If
				Case enuScheduleFields.XLS_FirstRowColumnHeading
					chkExcelTabHasColumnHeadings.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_FillEmptyColumns
				Case enuScheduleFields.XLS_FillEmptyColumnsWith
				Case enuScheduleFields.XLS_PageBreaks
					chkExcelPageBreaks.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_ConvertDatesToString
					chkExcelConvertDateToString.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_ShowGridLines
					chkExcelShowGridlines.CheckState = CInt(strValue)
					
				Case enuScheduleFields.XLS_HeadingFooterOnEachPage
					cboExcelHeaderFooter.SelectedIndex = CInt(strValue)
				Case enuScheduleFields.XLS_ExportImages
					chkExcelDataExportImages.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_ExportPageHeaderAndFooter
					chkExcelDataExportPageHeaderAndPageFooter.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_MaintainColumnAlignment
					chkExcelDataMaintainColumnAlignment.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_UseWorksheetFunctions
					chkExcelDataUseWorksheetFunctionsForSummaries.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_ExportObjectFormatting
					chkExcelDataExportObjectFormatting.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_SimplifyPageHeaders
					chkExcelDataSimplifyPageHeaders.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_MaintainRelativeObjectPosition
					chkExcelDataMaintainRelativeObjectPosition.CheckState = CInt(strValue)
				Case enuScheduleFields.XLS_ShowGroupOutlines
					chkExcelDataShowGroupOutlines.CheckState = CInt(strValue)
					
				Case enuScheduleFields.PDF_CreateBookmarksFromGroupTree
					chkPDF_CreateBookmarks.CheckState = CInt(strValue)
					
				Case enuScheduleFields.RTF_InsertPageBreaks
					chkRtfInsertPageBreaks.CheckState = CInt(strValue)
			End Select
			
		Catch ex As Exception
			Dim clsErr As New clsException(ex, True, True, Me.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' These MouseUp handlers refresh the dependent controls after a mouse click on a check box or
	''' radio button. A change that raises no MouseUp does not reach them.
	''' </summary>
	Private Sub chkHTMLEnableSeparatedPages_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkHTMLEnableSeparatedPages.MouseUp
		Call ToggleHTML()
	End Sub
	
	Private Sub optExcelUseConstantColumnWidth_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optExcelUseConstantColumnWidth.MouseUp
		Call ToggleExcel()
	End Sub
	
	Private Sub optExcelUseObjectColumnWidth_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optExcelUseObjectColumnWidth.MouseUp
		Call ToggleExcel()
	End Sub
	
	Private Sub optPageRangeAll_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optPageRangeAll.MouseUp
		Call TogglePageRange()
	End Sub
	
	Private Sub optPageRangeSelect_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optPageRangeSelect.MouseUp
		Call TogglePageRange()
	End Sub
		
	''' <summary>
	''' With all pages selected, both boxes are reset to 1 and locked, so SaveSettings then stores 1
	''' for both. With a selected range the boxes become editable and keep their text.
	''' </summary>
	Private Sub TogglePageRange()
		
		With txtPageRangeFrom
			If optPageRangeAll.Checked = True Then
				.ReadOnly = True
				.Text = "1"
				.BackColor = System.Drawing.SystemColors.ButtonFace
			Else
				.ReadOnly = False
				.BackColor = System.Drawing.SystemColors.Window
			End If
		End With
		
		With txtPageRangeTo
			If optPageRangeAll.Checked = True Then
				.ReadOnly = True
				.Text = "1"
				.BackColor = System.Drawing.SystemColors.ButtonFace
			Else
				.ReadOnly = False
				.BackColor = System.Drawing.SystemColors.Window
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' The page navigator is enabled only with separated pages. Turning separated pages off also
	''' clears the navigator, so the navigator is never left checked while separated pages is off.
	''' </summary>
	Private Sub ToggleHTML()
		
		If chkHTMLEnableSeparatedPages.CheckState = System.Windows.Forms.CheckState.Checked Then
			chkHTMLHasPageNavigator.Enabled = True
		Else
			chkHTMLHasPageNavigator.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkHTMLHasPageNavigator.Enabled = False
		End If
		
	End Sub
	
	''' <summary>
	''' Constant width makes the width box editable and disables the area type combo; object width
	''' does the reverse.
	''' </summary>
	Private Sub ToggleExcel()
		
		With txtExcelConstantColumnWidth
			If optExcelUseConstantColumnWidth.Checked = True Then
				.ReadOnly = False
				.BackColor = System.Drawing.SystemColors.Window
			Else
				.ReadOnly = True
				.BackColor = System.Drawing.SystemColors.ButtonFace
			End If
		End With
		
		With cboExcelAreaType
			If optExcelUseConstantColumnWidth.Checked = True Then
				.Enabled = False
				.BackColor = System.Drawing.SystemColors.ButtonFace
			Else
				.Enabled = True
				.BackColor = System.Drawing.SystemColors.Window
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Validates only the visible frames. It then either builds format options for a single report
	''' or rewrites the schedule's options, saves the registry settings and closes. A failed check
	''' shows a message, usually focuses the field, and returns without saving anything.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Try
			Dim clsL As New clsLanguage
			Dim strMessage As String
			
			'Check for valid page ranges if available
			If fraPageRange.Visible Then
				If optPageRangeSelect.Checked = True Then
					
					If Not IsNumeric(txtPageRangeFrom.Text) Then
						strMessage = clsL.MsgStringFrm(Me, "Page1", "The 'From' page must be a number.")
						MessageBox.Show(strMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						txtPageRangeFrom.Focus()
						Exit Sub
					End If
					
					If Not IsNumeric(txtPageRangeTo.Text) Then
						strMessage = clsL.MsgStringFrm(Me, "Page2", "The 'To' page must be a number.")
						MessageBox.Show(strMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						txtPageRangeTo.Focus()
						Exit Sub
					End If
					
					' Int truncates after CDbl, so "2.9" and "2" count as the same page and pass.
					If Int(CDbl(txtPageRangeFrom.Text)) > Int(CDbl(txtPageRangeTo.Text)) Then
						strMessage = clsL.MsgStringFrm(Me, "Page3", "The 'To' page must greater than or equal to the 'From' page.")
						MessageBox.Show(strMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						Exit Sub
					End If
					
				End If
			End If
			
			'Check for valid widths if available
			If fraExcel.Visible And optExcelUseConstantColumnWidth.Checked = True Then
				' The width checks run only for the constant width option; in object width mode
				' the text box is not checked.
				If Not IsNumeric(txtExcelConstantColumnWidth.Text) Then
					strMessage = clsL.MsgStringFrm(Me, "Excel1", "The column width must be a number.")
					MessageBox.Show(strMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					txtExcelConstantColumnWidth.Focus()
					Exit Sub
				End If
				
				' Values below 1 are rejected: 0.5 fails and 1 passes.
				If CDbl(txtExcelConstantColumnWidth.Text) < 1 Then
					strMessage = clsL.MsgStringFrm(Me, "Excel2", "The column width must be greater than 1.")
					MessageBox.Show(strMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					txtExcelConstantColumnWidth.Focus()
					Exit Sub
				End If
			End If
			
			'Check numeric for TXT export
			If fraTXT.Visible Then
				If Not IsNumeric(txtCharPerIn.Text) Then
					strMessage = clsL.MsgStringFrm(Me, "PagTxt1", "The characters per inch must be a number.")
					MessageBox.Show(strMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					txtCharPerIn.Focus()
					Exit Sub
				End If
				
				If Not IsNumeric(txtLinesPerPage.Text) Then
					strMessage = clsL.MsgStringFrm(Me, "PagTxt2", "The lines per page must be a number.")
					MessageBox.Show(strMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					txtLinesPerPage.Focus()
					Exit Sub
				End If
			End If
			
			'Determine options
			If pintSchedID = 0 Then 'Single report
				' A failure inside SetReportFormatOptions returns Nothing, which is assigned here
				' as it is.
				popExportSettings.ExportFormatOptions = SetReportFormatOptions(expFormat)
			Else 'Scheduled export or new schedule export
				' The collections are cleared and this SchedID's rows are deleted before anything
				' is written, so the stored set holds only the current choices rather than piling
				' up.
				pcolExportKey.Clear()
				pcolExportValue.Clear()
				
				'Delete previous export settings
				Dim clsDB As New clsDatabase
				clsDB.ExecuteSQL_CE(clsDB.ReportSDF, "DELETE FROM tblScheduleExportOptions WHERE SchedID=" & pintSchedID)
				
				'Add record to database
				'Save page range values
				If CBool(optPageRangeAll.Checked = False) And fraPageRange.Visible = True Then
					Call SaveExportOptionsToDB(enuScheduleFields.ExportCertainPages, "1")
					Call SaveExportOptionsToDB(enuScheduleFields.FirstPageNumber, txtPageRangeFrom.Text)
					Call SaveExportOptionsToDB(enuScheduleFields.LastPageNumber, txtPageRangeTo.Text)
				End If
				
				'Save HTML settings
				If chkHTMLEnableSeparatedPages.CheckState = System.Windows.Forms.CheckState.Checked And fraHTML.Visible = True Then
					' The navigator is stored only together with separated pages, matching the
					' rule kept by ToggleHTML.
					Call SaveExportOptionsToDB(enuScheduleFields.HTML_SeparatePages, "1")
					If chkHTMLHasPageNavigator.CheckState = System.Windows.Forms.CheckState.Checked Then Call SaveExportOptionsToDB(enuScheduleFields.HTML_PageNavigator, "1")
				End If
				
				'Save XML options
				If chkXMLAllowMultipleFiles.CheckState = System.Windows.Forms.CheckState.Unchecked And fraXML.Visible = True Then Call SaveExportOptionsToDB(enuScheduleFields.XML_AllowMultipleFiles, "0")
				
				'Save excel options
				If fraExcel.Visible = True Then
					' Index 0 is the default and is not stored.
					If cboExcelHeaderFooter.SelectedIndex > 0 Then
						Call SaveExportOptionsToDB(enuScheduleFields.XLS_HeadingFooterOnEachPage, cboExcelHeaderFooter.SelectedIndex.ToString)
					End If
					' Either the constant width pair or the area type is stored here, never both,
					' matching the two exclusive width modes.
					If optExcelUseConstantColumnWidth.Checked = True Then
						Call SaveExportOptionsToDB(enuScheduleFields.XLS_SameColumnWidth, "1")
						Call SaveExportOptionsToDB(enuScheduleFields.XLS_ColumnWidth, txtExcelConstantColumnWidth.Text)
					Else
						If cboExcelAreaType.SelectedIndex > 0 Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_CertainAreaType, cboExcelAreaType.SelectedIndex.ToString)
						End If
					End If
					
					If fraExcelOptions1.Visible = True Then
						If chkExcelTabHasColumnHeadings.CheckState = System.Windows.Forms.CheckState.Unchecked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_FirstRowColumnHeading, "0")
						End If
						If chkExcelPageBreaks.CheckState = System.Windows.Forms.CheckState.Unchecked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_PageBreaks, "0")
						End If
						If chkExcelConvertDateToString.CheckState = System.Windows.Forms.CheckState.Checked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_ConvertDatesToString, "1")
						End If
						If chkExcelShowGridlines.CheckState = System.Windows.Forms.CheckState.Checked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_ShowGridLines, "1")
						End If
					End If
					
					If fraExcelOptions2.Visible = True Then
						If chkExcelDataExportImages.CheckState = System.Windows.Forms.CheckState.Checked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_ExportImages, "1")
						End If
						If chkExcelDataExportPageHeaderAndPageFooter.CheckState = System.Windows.Forms.CheckState.Unchecked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_ExportPageHeaderAndFooter, "0")
						End If
						If chkExcelDataMaintainColumnAlignment.CheckState = System.Windows.Forms.CheckState.Unchecked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_MaintainColumnAlignment, "0")
						End If
						If chkExcelDataUseWorksheetFunctionsForSummaries.CheckState = System.Windows.Forms.CheckState.Checked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_UseWorksheetFunctions, "1")
						End If
						If chkExcelDataExportObjectFormatting.CheckState = System.Windows.Forms.CheckState.Checked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_ExportObjectFormatting, "1")
						End If
						If chkExcelDataSimplifyPageHeaders.CheckState = System.Windows.Forms.CheckState.Unchecked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_SimplifyPageHeaders, "0")
						End If
						If chkExcelDataMaintainRelativeObjectPosition.CheckState = System.Windows.Forms.CheckState.Checked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_MaintainRelativeObjectPosition, "1")
						End If
						If chkExcelDataShowGroupOutlines.CheckState = System.Windows.Forms.CheckState.Checked Then
							Call SaveExportOptionsToDB(enuScheduleFields.XLS_ShowGroupOutlines, "1")
						End If
					End If
					
				End If
				
				'Save txt options
				If fraTXT.Visible = True Then
					' 12 characters per inch and 60 lines per page are the defaults and are left
					' out. Because the comparison is numeric, text such as "12.0" also counts as
					' the default.
					If CDbl(txtCharPerIn.Text) <> 12 Then Call SaveExportOptionsToDB(enuScheduleFields.TEXT_CharactersPerInch, txtCharPerIn.Text)
					If CDbl(txtLinesPerPage.Text) <> 60 Then Call SaveExportOptionsToDB(enuScheduleFields.TEXT_LinesBeforePageBreak, txtLinesPerPage.Text)
				End If
				
				'Save delimited options
				If fraCHR.Visible = True Then
					If cboCsvGroupSectionsOption.SelectedIndex > 0 Then
						Call SaveExportOptionsToDB(enuScheduleFields.CSV_ReportGroupOnSingleLine, cboCsvGroupSectionsOption.SelectedIndex.ToString)
					End If
					If cboCsvReportSectionsOption.SelectedIndex > 0 Then
						Call SaveExportOptionsToDB(enuScheduleFields.CSV_WhenReportGroupChangesSkipLines, cboCsvReportSectionsOption.SelectedIndex.ToString)
					End If
					' A comma and a double quote are the default delimiters. Any other text,
					' including text that differs only by spaces, is stored.
					If txtFieldDelimiter.Text <> "," Then Call SaveExportOptionsToDB(enuScheduleFields.TEXT_FieldDelimiter, txtFieldDelimiter.Text)
					If txtStringDelimiter.Text <> """" Then Call SaveExportOptionsToDB(enuScheduleFields.TEXT_StringDelimiter, txtStringDelimiter.Text)
				End If
				
				'Save pdf options
				If fraPDF.Visible And chkPDF_CreateBookmarks.CheckState = System.Windows.Forms.CheckState.Checked Then
					' PDF bookmarks default to off and are stored only when checked. RTF page
					' breaks default to on and are stored only when cleared.
					Call SaveExportOptionsToDB(enuScheduleFields.PDF_CreateBookmarksFromGroupTree, "1")
				End If
				
				'Save rtf options
				If fraRTF.Visible And chkRtfInsertPageBreaks.CheckState = System.Windows.Forms.CheckState.Unchecked Then
					Call SaveExportOptionsToDB(enuScheduleFields.RTF_InsertPageBreaks, "0")
				End If
				
			End If
			
			' Runs in every mode, so a scheduled edit also updates the registry values that a
			' later single report starts from.
			Call SaveSettings()
			
			' Reached only when none of the steps above threw; an exception leaves the form open.
			Me.Close()
			
		Catch ex As Exception
			Dim clsErr As New clsException(ex, True, True, Me.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds the library's format options object for the given format from the current control
	''' values. Combo indexes map onto library enums by position, so they depend on the INI item
	''' order, and an index outside a mapped range leaves that property unassigned. Any exception,
	''' such as CInt on non-numeric text, returns Nothing.
	''' </summary>
	Private Function SetReportFormatOptions(ByVal expFormatType As ExportFormatType) As ExportFormatOptions
		
		Try
			Select Case expFormatType
				Case ExportFormatType.PortableDocFormat
					Dim objFormatOptions As New PdfFormatOptions
					With objFormatOptions
						' CBool on a CheckState gives True for Checked and Indeterminate and False
						' for Unchecked.
						.CreateBookmarksFromGroupTree = CBool(chkPDF_CreateBookmarks.CheckState)
						.UsePageRange = optPageRangeSelect.Checked
						.FirstPageNumber = CInt(txtPageRangeFrom.Text)
						.LastPageNumber = CInt(txtPageRangeTo.Text)
					End With
					SetReportFormatOptions = objFormatOptions
					
				Case ExportFormatType.HTML40
					Dim objFormatOptions As New HTMLFormatOptions
					With objFormatOptions
						' The HTML folder and file name are split from the destination's disk file
						' name. If the destination options are not DiskFileDestinationOptions, the
						' cast throws and Nothing is returned.
						Dim clsDestOptions As DiskFileDestinationOptions = popExportSettings.ExportDestinationOptions
						Dim clsMisc As New clsMiscFunctions
						.HTMLBaseFolderName = clsMisc.GetPath(clsDestOptions.DiskFileName, False)
						.HTMLFileName = clsMisc.GetFileName(clsDestOptions.DiskFileName, False)
						.HTMLEnableSeparatedPages = CBool(chkHTMLEnableSeparatedPages.CheckState)
						.HTMLHasPageNavigator = CBool(chkHTMLHasPageNavigator.CheckState)
						.UsePageRange = optPageRangeSelect.Checked
						.FirstPageNumber = CInt(txtPageRangeFrom.Text)
						.LastPageNumber = CInt(txtPageRangeTo.Text)
					End With
					SetReportFormatOptions = objFormatOptions
					
				Case ExportFormatType.WordForWindows
					Dim objFormatOptions As New PdfRtfWordFormatOptions
					With objFormatOptions
						.UsePageRange = optPageRangeSelect.Checked
						.FirstPageNumber = CInt(txtPageRangeFrom.Text)
						.LastPageNumber = CInt(txtPageRangeTo.Text)
					End With
					SetReportFormatOptions = objFormatOptions
					
				' RichText uses the shared PDF, RTF and Word options, which carry only the page
				' range.
				Case ExportFormatType.RichText
					Dim objFormatOptions As New PdfRtfWordFormatOptions
					With objFormatOptions
						.UsePageRange = optPageRangeSelect.Checked
						.FirstPageNumber = CInt(txtPageRangeFrom.Text)
						.LastPageNumber = CInt(txtPageRangeTo.Text)
					End With
					SetReportFormatOptions = objFormatOptions
					
				Case ExportFormatType.EditableRTF
					Dim objFormatOptions As New EditableRTFExportFormatOptions
					With objFormatOptions
						.UsePageRange = optPageRangeSelect.Checked
						.FirstPageNumber = CInt(txtPageRangeFrom.Text)
						.LastPageNumber = CInt(txtPageRangeTo.Text)
						.InsertPageBreaks = CBool(chkRtfInsertPageBreaks.CheckState)
					End With
					SetReportFormatOptions = objFormatOptions
					
				Case ExportFormatType.CharacterSeparatedValues
					Dim objFormatOptions As New CharacterSeparatedValuesFormatOptions
					With objFormatOptions
						' Delimiter receives the string delimiter text and SeparatorText receives
						' the field delimiter text. The CSV options carry no page range.
						.Delimiter = txtStringDelimiter.Text
						.SeparatorText = txtFieldDelimiter.Text
						.ExportMode = CrystalDecisions.Shared.CsvExportMode.Standard
						Select Case cboCsvGroupSectionsOption.SelectedIndex
							Case 0
								.GroupSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.Export
							Case 1
								.GroupSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.ExportIsolated
							Case 2
								.GroupSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.DoNotExport
						End Select
						Select Case cboCsvReportSectionsOption.SelectedIndex
							Case 0
								.ReportSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.Export
							Case 1
								.ReportSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.ExportIsolated
							Case 2
								.ReportSectionsOption = CrystalDecisions.Shared.CsvExportSectionsOption.DoNotExport
						End Select
					End With
					SetReportFormatOptions = objFormatOptions
					
				Case ExportFormatType.Excel
					Dim objFormatOptions As New ExcelFormatOptions
					With objFormatOptions
						' Header and footer indexes 0, 1 and 2 mean once per report, on each page
						' and not exported.
						Select Case cboExcelHeaderFooter.SelectedIndex
							Case 0
								.ExportPageHeadersAndFooters = CrystalDecisions.Shared.ExportPageAreaKind.OncePerReport
							Case 1
								.ExportPageHeadersAndFooters = CrystalDecisions.Shared.ExportPageAreaKind.OnEachPage
							Case 2
								.ExportPageHeadersAndFooters = CrystalDecisions.Shared.ExportPageAreaKind.NoExport
						End Select
						
						' Indexes 0 to 7 map in order to Detail, GroupFooter, GroupHeader,
						' PageFooter, PageHeader, ReportFooter, ReportHeader and WholeReport. The
						' data-only format below repeats the same mapping.
						Select Case cboExcelAreaType.SelectedIndex
							Case 0
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.Detail
							Case 1
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.GroupFooter
							Case 2
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.GroupHeader
							Case 3
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.PageFooter
							Case 4
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.PageHeader
							Case 5
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.ReportFooter
							Case 6
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.ReportHeader
							Case 7
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.WholeReport
						End Select
						.ConvertDateValuesToString = CBool(chkExcelConvertDateToString.CheckState)
						.ExcelUseConstantColumnWidth = optExcelUseConstantColumnWidth.Checked
						' CDbl runs whichever width mode is chosen, so non-numeric width text here
						' makes the whole result Nothing.
						.ExcelConstantColumnWidth = CDbl(txtExcelConstantColumnWidth.Text)
						.ExcelTabHasColumnHeadings = CBool(chkExcelTabHasColumnHeadings.CheckState)
						.ExportPageBreaksForEachPage = CBool(chkExcelPageBreaks.CheckState)
						.ShowGridLines = CBool(chkExcelShowGridlines.CheckState)
						.UsePageRange = optPageRangeSelect.Checked
						.FirstPageNumber = CInt(txtPageRangeFrom.Text)
						.LastPageNumber = CInt(txtPageRangeTo.Text)
					End With
					SetReportFormatOptions = objFormatOptions
					
				' Data-only Excel options carry no page range, matching layout 4, which hides the
				' page range frame.
				Case ExportFormatType.ExcelRecord
					Dim objFormatOptions As New ExcelDataOnlyFormatOptions
					With objFormatOptions
						Select Case cboExcelAreaType.SelectedIndex
							Case 0
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.Detail
							Case 1
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.GroupFooter
							Case 2
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.GroupHeader
							Case 3
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.PageFooter
							Case 4
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.PageHeader
							Case 5
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.ReportFooter
							Case 6
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.ReportHeader
							Case 7
								.ExcelAreaType = CrystalDecisions.Shared.AreaSectionKind.WholeReport
						End Select
						.ExcelUseConstantColumnWidth = optExcelUseConstantColumnWidth.Checked
						.ExcelConstantColumnWidth = CDbl(txtExcelConstantColumnWidth.Text)
						.ExportImages = CBool(chkExcelDataExportImages.CheckState)
						.ExportObjectFormatting = CBool(chkExcelDataExportObjectFormatting.CheckState)
						.ExportPageHeaderAndPageFooter = CBool(chkExcelDataExportPageHeaderAndPageFooter.CheckState)
						.MaintainColumnAlignment = CBool(chkExcelDataMaintainColumnAlignment.CheckState)
						.MaintainRelativeObjectPosition = CBool(chkExcelDataMaintainRelativeObjectPosition.CheckState)
						.ShowGroupOutlines = CBool(chkExcelDataShowGroupOutlines.CheckState)
						.SimplifyPageHeaders = CBool(chkExcelDataSimplifyPageHeaders.CheckState)
						.UseWorksheetFunctionsForSummaries = CBool(chkExcelDataUseWorksheetFunctionsForSummaries.CheckState)
					End With
					SetReportFormatOptions = objFormatOptions
					
				Case ExportFormatType.Text
					Dim objFormatOptions As New TextFormatOptions
					With objFormatOptions
						' CInt rounds to the nearest integer with halves going to even, so "12.5"
						' becomes 12.
						.CharactersPerInch = CInt(txtCharPerIn.Text)
						.LinesPerPage = CInt(txtLinesPerPage.Text)
					End With
					SetReportFormatOptions = objFormatOptions
					
				' XML gets a default options object with no settings applied.
				Case ExportFormatType.Xml
					Dim objFormatOptions As New XmlExportFormatOptions
					With objFormatOptions
					End With
					SetReportFormatOptions = objFormatOptions
					
				Case Else
					' A format with no case here produces no options object.
					SetReportFormatOptions = Nothing
			End Select
			
		Catch ex As Exception
			SetReportFormatOptions = Nothing
		End Try
		
	End Function
	
	''' <summary>
	''' For an existing schedule with a positive pintSchedID it inserts one row per option.
	''' Otherwise it appends to the caller's parallel collections, which is how a new schedule
	''' receives its options. Apostrophes are doubled for the SQL literal, so "it's" is sent as
	''' N'it''s', and a lone double quote takes the fixed literal branch.
	''' </summary>
	Private Sub SaveExportOptionsToDB(ByVal intIndex As Short, ByVal strValue As String)
		
		Try
			Dim clsDB As New clsDatabase
			If pintSchedID > 0 Then
				If strValue <> """" Then
					clsDB.ExecuteSQL_CE(clsDB.ReportSDF, "INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue)" & "VALUES(" & pintSchedID & "," & intIndex & ",N'" & strValue.Replace("'", "''") & "')")
				Else
					clsDB.ExecuteSQL_CE(clsDB.ReportSDF, "INSERT INTO tblScheduleExportOptions (SchedID,PropType,PropValue)" & "VALUES(" & pintSchedID & "," & intIndex & ",N'""')")
				End If
			Else
				' Adding the key before the value keeps both collections the same length, which
				' LoadSettings relies on to pair item n with item n.
				pcolExportKey.Add(intIndex)
				pcolExportValue.Add(strValue)
			End If
			
		Catch ex As Exception
			Dim clsErr As New clsException(ex, True, True, Me.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' Cancel closes without touching popExportSettings, the collections, the database or the
	''' registry.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Writes every control's current value to the registry, whichever frames are visible, under
	''' keys prefixed with the form Name. LoadSettings reads these values back only for single
	''' reports.
	''' </summary>
	Private Sub SaveSettings()
		
		' Radio states are stored as True or False text, which CBool in LoadSettings turns back
		' into booleans.
		SaveSetting(pstrAppTitle, "Settings", Name & "_PageRangeAll", optPageRangeAll.Checked.ToString)
		SaveSetting(pstrAppTitle, "Settings", Name & "_PageRangeSelect", optPageRangeSelect.Checked.ToString)
		SaveSetting(pstrAppTitle, "Settings", Name & "_PageRangeFrom", txtPageRangeFrom.Text)
		SaveSetting(pstrAppTitle, "Settings", Name & "_PageRangeTo", txtPageRangeTo.Text)
		SaveSetting(pstrAppTitle, "Settings", Name & "_HTMLEnableSeparatedPages", ChkSt(chkHTMLEnableSeparatedPages.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_HTMLHasPageNavigator", ChkSt(chkHTMLHasPageNavigator.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_XMLAllowMultipleFiles", ChkSt(chkXMLAllowMultipleFiles.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_UserDefinedCharactersPerInch", txtCharPerIn.Text)
		SaveSetting(pstrAppTitle, "Settings", Name & "_NumberOfLinesPerPage", txtLinesPerPage.Text)
		SaveSetting(pstrAppTitle, "Settings", Name & "_RtfInsertPageBreaks", ChkSt(chkRtfInsertPageBreaks.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_PDF_CreateBookmarks", ChkSt(chkPDF_CreateBookmarks.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_CharFieldDelimiter", txtFieldDelimiter.Text)
		SaveSetting(pstrAppTitle, "Settings", Name & "_CharStringDelimiter", txtStringDelimiter.Text)
		
		SaveSetting(pstrAppTitle, "Settings", Name & "_CsvGroupSectionsOption", cboCsvGroupSectionsOption.SelectedIndex.ToString)
		SaveSetting(pstrAppTitle, "Settings", Name & "_CsvReportSectionsOption", cboCsvReportSectionsOption.SelectedIndex.ToString)
		
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelUseConstantColumnWidth", optExcelUseConstantColumnWidth.Checked.ToString)
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelConstantColumnWidth", txtExcelConstantColumnWidth.Text)
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelHeaderFooterID", cboExcelHeaderFooter.SelectedIndex.ToString)
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelAreaTypeID", cboExcelAreaType.SelectedIndex.ToString)
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelTabHasColumnHeadings", ChkSt(chkExcelTabHasColumnHeadings.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelPageBreaks", ChkSt(chkExcelPageBreaks.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelConvertDateToString", ChkSt(chkExcelConvertDateToString.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelShowGridlines", ChkSt(chkExcelShowGridlines.CheckState))
		
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelDataExportImages", ChkSt(chkExcelDataExportImages.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelDataExportPageHeaderAndPageFooter", ChkSt(chkExcelDataExportPageHeaderAndPageFooter.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelDataMaintainColumnAlignment", ChkSt(chkExcelDataMaintainColumnAlignment.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelDataUseWorksheetFunctionsForSummaries", ChkSt(chkExcelDataUseWorksheetFunctionsForSummaries.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelDataExportObjectFormatting", ChkSt(chkExcelDataExportObjectFormatting.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelDataSimplifyPageHeaders", ChkSt(chkExcelDataSimplifyPageHeaders.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelDataMaintainRelativeObjectPosition", ChkSt(chkExcelDataMaintainRelativeObjectPosition.CheckState))
		SaveSetting(pstrAppTitle, "Settings", Name & "_ExcelDataShowGroupOutlines", ChkSt(chkExcelDataShowGroupOutlines.CheckState))
		
	End Sub
End Class
