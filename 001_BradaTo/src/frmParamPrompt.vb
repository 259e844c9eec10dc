' Lets the user enter values for the parameters of the Crystal Reports document in pcrReport
' before the report runs, using a list of parameters, entry controls and a grid. On load, every
' parameter is listed and its current values are copied into the grid. Picking a list item saves
' what the entry controls hold for the previous parameter, then shows, fills and loads the
' controls for the new one. Each value is kept as a grid row of name, discrete value, range start
' and range end. OK saves the open entry, checks required parameters, clears the report's current
' values and writes every grid row back before closing.
Imports BradaTo_Common

Public Class frmParamPrompt
    ''' <summary>
    ''' Must be set before the form loads, because Load reads its ParameterFields. ParamSubmit
    ''' writes the entered values back into this same document.
    ''' </summary>
    Public pcrReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' Only the Cancel button sets this to True. Closing the form any other way leaves it False.
    ''' </summary>
    Public pboolReportCancelled As Boolean = False
    ''' <summary>
    ''' Design-time tops of the discrete and range entry rows, captured once in GetSettings.
    ''' SetObjects uses them to put the controls back in place each time the selection changes.
    ''' </summary>
    Private intTopDiscrete As Integer
    Private intTopRange As Integer
    ''' <summary>
    ''' Design-time left edges of the discrete and range time pickers. SetObjects restores them
    ''' before it moves a time picker into the date picker's slot for time-only parameters.
    ''' </summary>
    Private intLeftTimeDiscrete As Integer
    Private intLeftTimeRange As Integer
    ''' <summary>
    ''' Display name of the parameter the entry controls currently show. SelectedIndexChanged uses
    ''' it to save those controls into the grid before they are reloaded for the newly picked item.
    ''' </summary>
    Private strCurrentParamName As String
    Private colvarList As Collection

    '*******************************************************************************
    ' Procedure:    Form Load
    '
    ' Modification history:
    '
    ' Date      Reason
    ' 04/01/08  Make language item
    '*******************************************************************************
    Private Sub frmParamPrompt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim blnRangeParam As Boolean
        Dim objLang As clsLanguage
        Dim i As Integer
        Dim j As Integer
        Try
            ' Loads the language text for the form's controls before the rest of the form is set
            ' up.
            objLang = New clsLanguage
            objLang.Load_Language(Me, "")
            grdParams.Rows.Clear()

            ' GetSettings must run before any selection is made. It records the controls' original
            ' positions, which SetObjects relies on, and it empties the list before this loop
            ' fills it.
            GetSettings()

            ' Becomes True when at least one parameter prompts for a range, and decides whether
            ' the range columns of the grid are shown.
            blnRangeParam = False

            'Load parameters and values
            For i = 0 To pcrReport.ParameterFields.Count - 1
                With pcrReport.ParameterFields(i)

                    'Add parameter to the listbox
                    If .ReportName = "" Then
                        ' A subreport parameter is listed as Name(ReportName). Grid rows use the
                        ' same text, and ParamIndex matches it against each field's name and
                        ' report, e.g. "Region(Sales)" looks up "Region" in Sales.
                        lstParameters.Items.Add(.Name)
                    Else
                        lstParameters.Items.Add(.Name & "(" & .ReportName & ")")
                    End If

                    ' Copies each of the report's existing current values into the grid. For
                    ' example, a discrete value "East" on "Region" becomes the row ("Region",
                    ' "East", "", ""). These rows are what the entry controls and ParamSubmit
                    ' later read.
                    For j = 0 To .CurrentValues.Count - 1
                        If .CurrentValues(j).IsRange Then
                            If .ReportName = "" Then
                                ' Range values fill the start and end cells and leave the discrete
                                ' cell empty. The row name uses the same Name(ReportName) form as
                                ' the list, so the grid and the list match by text.
                                grdParams.Rows.Add(.Name, "", CType(.CurrentValues(j), CrystalDecisions.Shared.ParameterRangeValue).StartValue.ToString, CType(.CurrentValues(j), CrystalDecisions.Shared.ParameterRangeValue).EndValue.ToString)
                            Else
                                grdParams.Rows.Add(.Name & "(" & .ReportName & ")", "", CType(.CurrentValues(j), CrystalDecisions.Shared.ParameterRangeValue).StartValue.ToString, CType(.CurrentValues(j), CrystalDecisions.Shared.ParameterRangeValue).EndValue.ToString)
                            End If
                        Else
                            If .ReportName = "" Then
                                ' Discrete values fill the second cell only. Rows are always added
                                ' in the order name, discrete, start, end, which GetParamValue
                                ' relies on when it reads cells by position.
                                grdParams.Rows.Add(.Name, CType(.CurrentValues(j), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString, "", "")
                            Else
                                grdParams.Rows.Add(.Name & "(" & .ReportName & ")", CType(.CurrentValues(j), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString, "", "")
                            End If
                        End If
                    Next

                    'Check if there is a parameter that uses a range
                    If .PromptingType = CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue Or _
                        .PromptingType = CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue Then

                        blnRangeParam = True
                    End If

                End With
            Next

            ' Both range columns are hidden when no parameter takes a range, so a report with only
            ' discrete prompts shows a two-column grid.
            If blnRangeParam Then
                grdParams.Columns("clmValRangeStart").Visible = True
                grdParams.Columns("clmValRangeEnd").Visible = True
            Else
                grdParams.Columns("clmValRangeStart").Visible = False
                grdParams.Columns("clmValRangeEnd").Visible = False
            End If

            'Select the first parameter
            If lstParameters.Items.Count > 0 Then
                ' Setting the index raises SelectedIndexChanged, which shows and fills the entry
                ' controls for the first parameter. On an empty list no parameter is selected.
                lstParameters.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    GetSettings
    '*******************************************************************************
    Private Sub GetSettings()
        Try
            ' Sizes the parameter group box to the list, leaving 8 pixels of margin.
            grpParam.Height = lstParameters.Height + 8

            ' These values must be read before SetObjects has ever moved the controls, so that
            ' they hold the designer positions.
            intTopDiscrete = cboText.Top
            intTopRange = cboText1.Top
            intLeftTimeDiscrete = dtpTime.Left
            intLeftTimeRange = dtpTime1.Left

            ' Empties the list so that Load can rebuild it in ParameterFields order. The list
            ' index then equals the field index.
            lstParameters.Items.Clear()

            ' All three time pickers start at the current time with seconds set to zero, e.g.
            ' 14:37:52 becomes 14:37:00.
            dtpTime.Value = New System.DateTime(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
            dtpTime1.Value = New System.DateTime(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
            dtpTime2.Value = New System.DateTime(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)

            ' The box is set to True first, so that a saved value of false is a real change and
            ' raises CheckedChanged. That handler then hides the grid and shrinks the form. A
            ' missing setting defaults to "0", which means hidden.
            chkShowTable.Checked = True
            chkShowTable.Checked = CBool(GetSetting(pstrAppTitle, "Settings", Me.Name & "_ShowParamTable", "0"))
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    List Parameters Mouse Click
    ' Description:  Set focus to text box
    '*******************************************************************************
    Private Sub lstParameters_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstParameters.MouseClick
        Try
            ' Moves the cursor to the discrete entry box if it is shown, and otherwise to the
            ' range start box.
            If cboText.Visible Then
                cboText.Focus()
            ElseIf cboText1.Visible Then
                cboText1.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    List Parameters Selected Index Changed
    '*******************************************************************************
    Private Sub lstParameters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstParameters.SelectedIndexChanged
        Try
            ' The entry controls still hold the previous parameter's values at this point. An "A"
            ' call stores both its discrete and range entries in the grid before the controls are
            ' reset. On the first selection the name is still unset and nothing is saved.
            If strCurrentParamName <> "" Then
                AddUpdateValues("A", strCurrentParamName)
            End If

            ' These steps must run in this order. SetObjects decides which controls are visible,
            ' FillCombos loads the choices, and GetParamValue fills only the visible controls from
            ' the grid.
            SetObjects()
            FillCombos()
            GetParamValue()

            ' Records the name now shown, so the next selection change saves these controls under
            ' the right parameter.
            strCurrentParamName = lstParameters.Text

            If cboText.Visible Then
                cboText.Focus()
            ElseIf cboText1.Visible Then
                cboText1.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    FillCombos
    ' Description:  Fill drop down list
    '*******************************************************************************
    Private Sub FillCombos()
        Dim intParam As Integer
        Dim i As Integer

        Try
            ' Old choices are cleared and all three boxes are made editable again before this
            ' parameter's type is checked. Only boolean parameters switch them back to a fixed
            ' list.
            cboText.Items.Clear()
            cboText1.Items.Clear()
            cboText2.Items.Clear()
            cboText.DropDownStyle = ComboBoxStyle.DropDown
            cboText1.DropDownStyle = ComboBoxStyle.DropDown
            cboText2.DropDownStyle = ComboBoxStyle.DropDown

            ' The list was built in ParameterFields order, so the selected index doubles as the
            ' field index.
            intParam = lstParameters.SelectedIndex

            'Add default values to object
            With pcrReport.ParameterFields(intParam)
                ' Boolean parameters get a fixed True/False choice in every box. DropDownList
                ' stops the user from typing other text.
                If .ParameterValueType = CrystalDecisions.Shared.ParameterValueKind.BooleanParameter Then
                    cboText.Items.Add("True")
                    cboText.Items.Add("False")

                    cboText1.Items.Add("True")
                    cboText1.Items.Add("False")

                    cboText2.Items.Add("True")
                    cboText2.Items.Add("False")

                    cboText.DropDownStyle = ComboBoxStyle.DropDownList
                    cboText1.DropDownStyle = ComboBoxStyle.DropDownList
                    cboText2.DropDownStyle = ComboBoxStyle.DropDownList
                ElseIf (pcrReport.ParameterFields(intParam).ParameterValueType = CrystalDecisions.Shared.ParameterValueKind.CurrencyParameter Or _
                        pcrReport.ParameterFields(intParam).ParameterValueType = CrystalDecisions.Shared.ParameterValueKind.NumberParameter Or _
                        pcrReport.ParameterFields(intParam).ParameterValueType = CrystalDecisions.Shared.ParameterValueKind.StringParameter) Then

                    ' Only currency, number and string parameters offer their default values as
                    ' choices, and date and time types get none. Discrete prompts fill cboText and
                    ' range prompts fill cboText1 and cboText2. A prompt that takes both kinds
                    ' adds no defaults.
                    For i = 0 To pcrReport.ParameterFields(intParam).DefaultValues.Count - 1
                        With pcrReport.ParameterFields(intParam).DefaultValues
                            If pcrReport.ParameterFields(intParam).PromptingType = CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue Then
                                AddDiscDef(intParam, i)
                            End If

                            If pcrReport.ParameterFields(intParam).PromptingType = CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue Then
                                AddRangeDef(intParam, i)
                            End If
                        End With
                    Next

                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    AddDiscDef
    ' Description:  Adds a definition for a discrete parameter
    '*******************************************************************************
    Private Sub AddDiscDef(ByVal intParam As Integer, ByVal index As Integer)
        Try
            ' Writes the field index and the default value to the debug output.
            Debug.Print(intParam.ToString & ": " & CType(pcrReport.ParameterFields(intParam).DefaultValues(index), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString)
            ' Each discrete default is shown as its text form, so a number default of 5 appears as
            ' "5".
            cboText.Items.Add(CType(pcrReport.ParameterFields(intParam).DefaultValues(index), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString)
        Catch ex As Exception
        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    AddRangeDef
    ' Description:  Adds a definition for a range parameter
    '*******************************************************************************
    Private Sub AddRangeDef(ByVal intParam As Integer, ByVal index As Integer)
        Try
            ' The start and end of each range default are added to the two range boxes at the same
            ' position, so entry i of each box comes from the same default.
            cboText1.Items.Add(CType(pcrReport.ParameterFields(intParam).DefaultValues(index), CrystalDecisions.Shared.ParameterRangeValue).StartValue.ToString)
            cboText2.Items.Add(CType(pcrReport.ParameterFields(intParam).DefaultValues(index), CrystalDecisions.Shared.ParameterRangeValue).EndValue.ToString)
        Catch ex As Exception
        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    GetParamValue
    ' Description:  Gets the current value for selected parameter
    '*******************************************************************************
    Private Sub GetParamValue()
        Dim i As Integer

        Try
            ' Clears the text boxes first, so a parameter with no grid row shows empty boxes. The
            ' date and time pickers keep whatever value they held.
            cboText.Text = ""
            cboText1.Text = ""
            cboText2.Text = ""

            ' Every row with the selected name is read in turn, so the last matching row wins.
            ' With rows "East" and then "West" for "Region", cboText shows "West".
            If grdParams.Rows.Count > 0 Then
                For i = 0 To grdParams.Rows.Count - 1
                    With grdParams.Rows(i).Cells
                        ' Cell 0 is the name and cell 1 is the discrete value, following the order
                        ' in which rows are added.
                        If (.Item(0).Value.ToString = lstParameters.Text) Then
                            If Not (.Item("clmValDiscrete").Value.ToString = "") Then
                                If cboText.Visible Then
                                    cboText.Text = .Item(1).Value.ToString
                                End If
                                If dtpDate.Visible Then
                                    ' The stored text is parsed with CDate and only its date part
                                    ' is kept, so the picker's time is midnight.
                                    dtpDate.Value = New Date(CDate(.Item("clmValDiscrete").Value).Year, CDate(.Item("clmValDiscrete").Value).Month, CDate(.Item("clmValDiscrete").Value).Day)
                                End If
                                If dtpTime.Visible Then
                                    ' Only the hour, minute and second are taken from the stored
                                    ' value, and they are set on today's date.
                                    dtpTime.Value = New Date(Now.Year, Now.Month, Now.Day, CDate(.Item("clmValDiscrete").Value).Hour, CDate(.Item("clmValDiscrete").Value).Minute, CDate(.Item("clmValDiscrete").Value).Second)
                                End If
                            End If

                            ' A range start fills only whichever of the range start controls
                            ' SetObjects made visible. The end value below is handled the same
                            ' way.
                            If Not (.Item("clmValRangeStart").Value.ToString = "") Then
                                If cboText1.Visible Then
                                    cboText1.Text = .Item("clmValRangeStart").Value.ToString
                                End If
                                If dtpDate1.Visible Then
                                    dtpDate1.Value = New Date(CDate(.Item("clmValRangeStart").Value).Year, CDate(.Item("clmValRangeStart").Value).Month, CDate(.Item("clmValRangeStart").Value).Day)
                                End If
                                If dtpTime1.Visible Then
                                    dtpTime1.Value = New Date(Now.Year, Now.Month, Now.Day, CDate(.Item("clmValRangeStart").Value).Hour, CDate(.Item("clmValRangeStart").Value).Minute, CDate(.Item("clmValRangeStart").Value).Second)
                                End If
                            End If

                            If Not (.Item("clmValRangeEnd").Value.ToString = "") Then
                                If cboText2.Visible Then
                                    cboText2.Text = .Item("clmValRangeEnd").Value.ToString
                                End If
                                If dtpDate2.Visible Then
                                    dtpDate2.Value = New Date(CDate(.Item("clmValRangeEnd").Value).Year, CDate(.Item("clmValRangeEnd").Value).Month, CDate(.Item("clmValRangeEnd").Value).Day)
                                End If
                                If dtpTime2.Visible Then
                                    dtpTime2.Value = New Date(Now.Year, Now.Month, Now.Day, CDate(.Item("clmValRangeEnd").Value).Hour, CDate(.Item("clmValRangeEnd").Value).Minute, CDate(.Item("clmValRangeEnd").Value).Second)
                                End If
                            End If
                        End If
                    End With
                Next i
            End If
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    ParamIndex
    ' Description:  Returns the index of the parameter in ParameterFields
    '*******************************************************************************
    Private Function ParamIndex(ByVal strParamName As String) As Integer
        Dim intParam As Integer
        Dim i As Integer

        Try
            ' When no field matches the name, this 0 is returned, so the first field is used. Any
            ' exception returns -1.
            intParam = 0

            For i = 0 To pcrReport.ParameterFields.Count - 1
                ' The first field with a matching name and report wins.
                If (pcrReport.ParameterFields(i).ReportName = "" And pcrReport.ParameterFields(i).Name = strParamName) Or _
                    (pcrReport.ParameterFields(i).ReportName <> "" And pcrReport.ParameterFields(i).Name & "(" & pcrReport.ParameterFields(i).ReportName & ")" = strParamName) Then
                    intParam = i
                    Exit For
                End If
            Next

            Return intParam
        Catch ex As Exception
            Return -1
        End Try
    End Function

    '*******************************************************************************
    ' Procedure:    SetObjects
    ' Description:  Display proper controls for selected parameter
    '*******************************************************************************
    Private Sub SetObjects()
        Dim prfCurField As New CrystalDecisions.Shared.ParameterField
        Dim intValueType As Integer

        Try
            ' Every entry control and label is hidden first, and only those that suit the chosen
            ' parameter are shown again below. The discrete add button is always enabled.
            cboText.Visible = False
            cboText1.Visible = False
            cboText2.Visible = False
            dtpDate.Visible = False
            dtpDate1.Visible = False
            dtpDate2.Visible = False
            dtpTime.Visible = False
            dtpTime1.Visible = False
            dtpTime2.Visible = False
            lblStart.Visible = False
            lblEnd.Visible = False
            cmdAddRange.Visible = False
            cmdAddDisc.Enabled = True

            ' Puts the time pickers back at their design-time left positions, undoing any shift
            ' made for a time-only parameter earlier. The end picker shares the start picker's
            ' left edge.
            dtpTime.Left = intLeftTimeDiscrete
            dtpTime1.Left = intLeftTimeRange
            dtpTime2.Left = dtpTime1.Left

            ' Uses the list index directly as the field index, which holds because Load builds the
            ' list in ParameterFields order.
            prfCurField = pcrReport.ParameterFields(lstParameters.SelectedIndex)

            With prfCurField
                ' Shows the parameter's prompt text as the caption of the group box.
                grpParam.Text = .PromptText

                'Get the value type (boolean, date, string, time...)
                Select Case .ParameterValueType
                    ' Value types are reduced to codes. 1 is typed text (currency, number,
                    ' string), 2 is date, 3 is time, 4 is date and time, and 5 is boolean.
                    ' AddUpdateValues uses the same codes.
                    Case CrystalDecisions.Shared.ParameterValueKind.BooleanParameter
                        'True/false
                        intValueType = 5
                    Case CrystalDecisions.Shared.ParameterValueKind.CurrencyParameter
                        'Number
                        intValueType = 1
                    Case CrystalDecisions.Shared.ParameterValueKind.DateParameter
                        'Date
                        intValueType = 2
                    Case CrystalDecisions.Shared.ParameterValueKind.DateTimeParameter
                        'Date & Time
                        intValueType = 4
                    Case CrystalDecisions.Shared.ParameterValueKind.NumberParameter
                        'Number
                        intValueType = 1
                    Case CrystalDecisions.Shared.ParameterValueKind.StringParameter
                        'String
                        intValueType = 1
                    Case CrystalDecisions.Shared.ParameterValueKind.TimeParameter
                        'Time
                        intValueType = 3
                End Select

                'Get if parameter is discrete or range or both
                Select Case .PromptingType
                    ' A parameter that takes both kinds shows a discrete row at its design top and
                    ' the range start and end rows below it. The range add button is also shown.
                    Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue
                        'Both
                        Select Case intValueType
                            Case 1
                                cboText.Visible = True
                                cboText1.Visible = True
                                cboText2.Visible = True
                            Case 2
                                dtpDate.Visible = True
                                dtpDate1.Visible = True
                                dtpDate2.Visible = True
                            Case 3
                                dtpTime.Visible = True
                                dtpTime1.Visible = True
                                dtpTime2.Visible = True
                                ' A time-only parameter has no visible date picker, so each time
                                ' picker moves left into the date picker's place.
                                dtpTime.Left = dtpDate.Left
                                dtpTime1.Left = dtpDate1.Left
                                dtpTime2.Left = dtpDate2.Left
                            Case 4
                                dtpDate.Visible = True
                                dtpTime.Visible = True
                                dtpDate1.Visible = True
                                dtpTime1.Visible = True
                                dtpDate2.Visible = True
                                dtpTime2.Visible = True
                            Case 5
                                cboText.Visible = True
                                cboText1.Visible = True
                                cboText2.Visible = True
                        End Select

                        lblStart.Visible = True
                        lblEnd.Visible = True

                        cboText.Top = intTopDiscrete
                        dtpDate.Top = intTopDiscrete
                        dtpTime.Top = intTopDiscrete

                        cboText1.Top = intTopRange
                        ' The range end row sits 30 pixels below the range start row.
                        cboText2.Top = cboText1.Top + 30
                        dtpDate1.Top = cboText1.Top
                        dtpTime1.Top = cboText1.Top
                        dtpDate2.Top = cboText2.Top
                        dtpTime2.Top = cboText2.Top

                        ' The Start and End labels sit 3 pixels lower than their controls, so
                        ' their text lines up with the boxes.
                        lblStart.Top = cboText1.Top + 3
                        lblEnd.Top = cboText2.Top + 3

                        cmdAddRange.Visible = True
                    Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue
                        'Discrete
                        Select Case intValueType
                            ' A discrete-only parameter uses the discrete row alone at its design
                            ' top. No range labels or range button are shown.
                            Case 1
                                cboText.Visible = True
                            Case 2
                                dtpDate.Visible = True
                            Case 3
                                dtpTime.Visible = True
                                dtpTime.Left = dtpDate.Left
                            Case 4
                                dtpDate.Visible = True
                                dtpTime.Visible = True
                            Case 5
                                cboText.Visible = True
                        End Select

                        cboText.Top = intTopDiscrete
                        dtpDate.Top = intTopDiscrete
                        dtpTime.Top = intTopDiscrete
                    Case CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue
                        'Range
                        Select Case intValueType
                            Case 1
                                cboText1.Visible = True
                                cboText2.Visible = True
                            Case 2
                                dtpDate1.Visible = True
                                dtpDate2.Visible = True
                            Case 3
                                dtpTime1.Visible = True
                                dtpTime2.Visible = True
                                dtpTime1.Left = dtpDate1.Left
                                dtpTime2.Left = dtpDate2.Left
                            Case 4
                                dtpDate1.Visible = True
                                dtpTime1.Visible = True
                                dtpDate2.Visible = True
                                dtpTime2.Visible = True
                            Case 5
                                cboText1.Visible = True
                                cboText2.Visible = True
                        End Select

                        lblStart.Visible = True
                        lblEnd.Visible = True

                        ' A range-only parameter has no discrete row, so its start row moves up
                        ' into the discrete row's place. The end row follows 30 pixels below it.
                        cboText1.Top = intTopDiscrete
                        cboText2.Top = cboText1.Top + 30
                        dtpDate1.Top = cboText1.Top
                        dtpTime1.Top = cboText1.Top
                        dtpDate2.Top = cboText2.Top
                        dtpTime2.Top = cboText2.Top

                        lblStart.Top = cboText1.Top + 3
                        lblEnd.Top = cboText2.Top + 3

                        cmdAddDisc.Enabled = True
                        cmdAddRange.Visible = True
                End Select
            End With
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    Add Discrete Value Click
    ' Description:  Adds the value to the string that will hold the values
    '*******************************************************************************
    Private Sub cmdAddDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddDisc.Click
        ' Saves only the discrete entry of the parameter selected in the list.
        AddUpdateValues("D", lstParameters.Text)
    End Sub

    '*******************************************************************************
    ' Procedure:    Add Range Value Click
    ' Description:  Adds the value to the string that will hold the values
    '*******************************************************************************
    Private Sub cmdAddRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddRange.Click
        ' Saves only the range entry of the parameter selected in the list.
        AddUpdateValues("R", lstParameters.Text)
    End Sub

    '*******************************************************************************
    ' Procedure:    AddUpdateValues
    '*******************************************************************************
    Private Sub AddUpdateValues(ByVal strType As String, ByVal strParamName As String)
        Dim intValueType As Integer
        Dim blnDisc As Boolean
        Dim blnRange As Boolean
        Dim blnAllowMultiple As Boolean

        Try
            ' Only the first letter of strType counts, in upper or lower case. "A" saves both
            ' kinds, "D" saves discrete only and "R" saves range only. Any other letter saves
            ' nothing.
            blnDisc = False
            blnRange = False

            If strType.ToUpper.StartsWith("A") Then
                blnDisc = True
                blnRange = True
            End If

            If strType.ToUpper.StartsWith("D") Then
                blnDisc = True
            End If

            If strType.ToUpper.StartsWith("R") Then
                blnRange = True
            End If

            ' The display name is mapped back to the field through ParamIndex, so the suffix
            ' selects the subreport's field here.
            With pcrReport.ParameterFields(ParamIndex(strParamName))
                'Get the value type (boolean, date, string, time...)
                Select Case .ParameterValueType
                    Case CrystalDecisions.Shared.ParameterValueKind.BooleanParameter
                        'True/false
                        intValueType = 5
                    Case CrystalDecisions.Shared.ParameterValueKind.CurrencyParameter
                        'Number
                        intValueType = 1
                    Case CrystalDecisions.Shared.ParameterValueKind.DateParameter
                        'Date
                        intValueType = 2
                    Case CrystalDecisions.Shared.ParameterValueKind.DateTimeParameter
                        'Date & Time
                        intValueType = 4
                    Case CrystalDecisions.Shared.ParameterValueKind.NumberParameter
                        'Number
                        intValueType = 1
                    Case CrystalDecisions.Shared.ParameterValueKind.StringParameter
                        'String
                        intValueType = 1
                    Case CrystalDecisions.Shared.ParameterValueKind.TimeParameter
                        'Time
                        intValueType = 3
                End Select

                ' Passed to AddToTable. It decides whether a new value adds a row or replaces the
                ' parameter's existing rows.
                blnAllowMultiple = .EnableAllowMultipleValue

                Select Case intValueType
                    Case 1
                        Select Case .PromptingType
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue
                                ' Text-type values are added only when the boxes are non-empty. A
                                ' range needs both its start and end.
                                If Not (cboText.Text = "") And blnDisc Then
                                    AddToTable(strParamName, cboText.Text, "", "", blnAllowMultiple)
                                End If
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue
                                If Not (cboText1.Text = "") And Not (cboText2.Text = "") And blnRange Then
                                    AddToTable(strParamName, "", cboText1.Text, cboText2.Text, blnAllowMultiple)
                                End If
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue
                                If Not (cboText.Text = "") And blnDisc Then
                                    AddToTable(strParamName, cboText.Text, "", "", blnAllowMultiple)
                                End If

                                If Not (cboText1.Text = "") And Not (cboText2.Text = "") And blnRange Then
                                    AddToTable(strParamName, "", cboText1.Text, cboText2.Text, blnAllowMultiple)
                                End If
                        End Select
                    Case 2
                        Select Case .PromptingType
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue
                                ' Date pickers always hold a value, so date, time and date-time
                                ' entries are added without any empty check.
                                If blnDisc Then
                                    AddToTable(strParamName, dtpDate.Text, "", "", blnAllowMultiple)
                                End If
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue
                                If blnRange Then
                                    AddToTable(strParamName, "", dtpDate1.Text, dtpDate2.Text, blnAllowMultiple)
                                End If
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue
                                If blnDisc Then
                                    AddToTable(strParamName, dtpDate.Text, "", "", blnAllowMultiple)
                                End If
                                If blnRange Then
                                    AddToTable(strParamName, "", dtpDate1.Text, dtpDate2.Text, blnAllowMultiple)
                                End If
                        End Select
                    Case 3
                        Select Case .PromptingType
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue
                                If blnDisc Then
                                    AddToTable(strParamName, dtpTime.Text, "", "", blnAllowMultiple)
                                End If
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue
                                If blnRange Then
                                    AddToTable(strParamName, "", dtpTime1.Text, dtpTime2.Text, blnAllowMultiple)
                                End If
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue
                                If blnDisc Then
                                    AddToTable(strParamName, dtpTime.Text, "", "", blnAllowMultiple)
                                End If

                                If blnRange Then
                                    AddToTable(strParamName, "", dtpTime1.Text, dtpTime2.Text, blnAllowMultiple)
                                End If
                        End Select
                    Case 4
                        Select Case .PromptingType
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue
                                If blnDisc Then
                                    ' Date and time are joined with a space, e.g. "01/02/2024" and
                                    ' "14:30" become "01/02/2024 14:30". GetParamValue later
                                    ' splits this text again with CDate.
                                    AddToTable(strParamName, dtpDate.Text & " " & dtpTime.Text, "", "", blnAllowMultiple)
                                End If
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue
                                If blnRange Then
                                    AddToTable(strParamName, "", dtpDate1.Text & " " & dtpTime1.Text, dtpDate2.Text & " " & dtpTime2.Text, blnAllowMultiple)
                                End If
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue
                                If blnDisc Then
                                    AddToTable(strParamName, dtpDate.Text & " " & dtpTime.Text, "", "", blnAllowMultiple)
                                End If

                                If blnRange Then
                                    AddToTable(strParamName, "", dtpDate1.Text & " " & dtpTime1.Text, dtpDate2.Text & " " & dtpTime2.Text, blnAllowMultiple)
                                End If
                        End Select
                    Case 5
                        ' Boolean cases are gated on cboText holding a choice, or on range prompts.
                        If cboText.Text <> "" Or .PromptingType = CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue Then
                            Select Case .PromptingType
                                Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue
                                    If blnDisc Then
                                        AddToTable(strParamName, cboText.Text, "", "", blnAllowMultiple)
                                    End If
                                Case CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue
                                    If blnRange And cboText1.Text <> "" And cboText2.Text <> "" Then
                                        AddToTable(strParamName, "", cboText1.Text, cboText2.Text, blnAllowMultiple)
                                    End If
                                Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue
                                    If blnDisc Then
                                        AddToTable(strParamName, cboText.Text, "", "", blnAllowMultiple)
                                    End If

                                    If blnRange Then
                                        ' In this branch the range is added without checking
                                        ' cboText1 and cboText2.
                                        AddToTable(strParamName, "", cboText1.Text, cboText2.Text, blnAllowMultiple)
                                    End If
                            End Select
                        End If
                End Select
            End With
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    AddToTable
    ' Description:  Adds parameter value to table
    '*******************************************************************************
    Private Sub AddToTable(ByVal strParam As String, ByVal strDiscreteVal As String, ByVal strStartVal As String, _
                           ByVal strEndVal As String, ByVal boolAllowMultiple As Boolean)
        Dim boolRowExists As Boolean
        Dim i As Integer

        Try
            ' Stays False unless a row for this parameter already covers the value, and then no
            ' new row is added.
            boolRowExists = False

            If grdParams.Rows.Count > 0 Then
                For i = 0 To grdParams.Rows.Count - 1
                    With grdParams.Rows(i).Cells
                        ' Rows are matched by display name, so a subreport parameter only matches
                        ' rows that carry the same suffix.
                        If (.Item("clmParamName").Value.ToString = strParam) Then
                            If boolAllowMultiple Then
                                ' For a parameter that allows multiple values, only an identical
                                ' row counts as existing. Adding "East" twice keeps one row, while
                                ' "West" adds a second row.
                                If .Item("clmValDiscrete").Value.ToString = strDiscreteVal And _
                                    .Item("clmValRangeStart").Value.ToString = strStartVal And _
                                    .Item("clmValRangeEnd").Value.ToString = strEndVal Then

                                    boolRowExists = True
                                End If
                            Else
                                ' For a single-value parameter, every row with this name is
                                ' overwritten instead of a row being added. During an "A" pass for
                                ' a parameter that takes both kinds, the range write replaces the
                                ' discrete value just written.
                                boolRowExists = True
                                .Item("clmValDiscrete").Value = strDiscreteVal
                                .Item("clmValRangeStart").Value = strStartVal
                                .Item("clmValRangeEnd").Value = strEndVal
                            End If
                        End If
                    End With
                Next i
            End If

            If Not boolRowExists Then
                ' The new row is added in the column order used throughout, and the grid scrolls
                ' so the new last row is in view.
                grdParams.Rows.Add(strParam, strDiscreteVal, strStartVal, strEndVal)
                grdParams.FirstDisplayedScrollingRowIndex = grdParams.Rows.Count - 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    Check box show table
    ' Description:  Show/hide the data grid
    '*******************************************************************************
    Private Sub chkShowTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowTable.CheckedChanged
        'Show/hide the grid
        Try
            ' When shown, the form grows to the bottom of the grid plus 50 pixels. When hidden,
            ' the form ends 40 pixels below the OK button.
            If chkShowTable.Checked Then
                grdParams.Visible = True
                Me.Height = grdParams.Top + grdParams.Height + 50
            Else
                grdParams.Visible = False
                Me.Height = cmdOK.Top + cmdOK.Height + 40
            End If
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    Cancel button click
    '*******************************************************************************
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Tells the caller not to run the report.
        pboolReportCancelled = True
        Me.Close()
    End Sub

    '*******************************************************************************
    ' Procedure:    OK button click
    '*******************************************************************************
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Saves whatever is still in the entry controls for the selected parameter before
        ' validating. Without this step, a value typed but not added would be lost.
        AddUpdateValues("A", lstParameters.Text)

        ' The dialog stays open when validation or setting the values fails.
        If ParamValidate() AndAlso ParamSubmit() Then
            Me.Close()
        End If
    End Sub

    '*******************************************************************************
    ' Procedure:    ParamValidate
    ' Description:  Validates values and notifies user if required parameter is empty
    '
    ' Modification history:
    '
    ' Date      Reason
    ' 04/01/08  Make language item
    '*******************************************************************************
    Private Function ParamValidate() As Boolean
        Dim i As Integer
        Dim objLang As clsLanguage

        Try
            objLang = New clsLanguage
            ' The result starts as True and becomes False at the first parameter without a value,
            ' so only one message is shown.
            ParamValidate = True

            For i = 0 To lstParameters.Items.Count - 1
                ' The check goes through the list in display order, so the first missing parameter
                ' is the one reported.
                If Not ParamCheckValue(lstParameters.Items(i).ToString) Then
                    MessageBox.Show(objLang.MsgStringFrm(Me, "MissingParam", "Please enter a value for") & ": " & lstParameters.Items(i).ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Selecting the missing parameter shows its entry controls. The resulting
                    ' SelectedIndexChanged also saves the entries of the parameter that was
                    ' selected before.
                    lstParameters.SelectedIndex = i
                    ParamValidate = False

                    Exit For
                End If
            Next
        Catch ex As Exception
            ParamValidate = False
        End Try
    End Function

    '*******************************************************************************
    ' Procedure:    ParamCheckValue
    ' Description:  Checks if a parameter has a value assigned to it
    '*******************************************************************************
    Private Function ParamCheckValue(ByVal strParamName As String) As Boolean
        Dim boolIsValid As Boolean
        Dim i As Integer

        Try
            'Check if the parameter is optional
            boolIsValid = pcrReport.ParameterFields(ParamIndex(strParamName)).IsOptionalPrompt

            ' A required parameter counts as filled only when some grid row for it has a value. An
            ' optional parameter is always valid.
            If Not pcrReport.ParameterFields(ParamIndex(strParamName)).IsOptionalPrompt Then
                If grdParams.Rows.Count > 0 Then
                    For i = 0 To grdParams.Rows.Count - 1
                        With grdParams.Rows(i).Cells
                            If (.Item("clmParamName").Value.ToString = strParamName) Then
                                ' And binds more tightly than Or here. A row passes with a
                                ' discrete value, or with both a range start and a range end. A
                                ' start without an end does not pass.
                                If Not (.Item("clmValDiscrete").Value.ToString = "") Or _
                                    Not (.Item("clmValRangeStart").Value.ToString = "") And _
                                    Not (.Item("clmValRangeEnd").Value.ToString = "") Then

                                    boolIsValid = True
                                End If
                            End If
                        End With
                    Next
                End If
            End If

            ' A lookup error, such as an unknown name giving -1, ends in the Catch and returns
            ' False.
            Return boolIsValid
        Catch ex As Exception
            Return False
        End Try
    End Function

    '*******************************************************************************
    ' Procedure:    ParamSubmit
    ' Description:  Set parameters for report
    '
    ' Modification history:
    '
    ' Date      Reason
    ' 04/07/07  Use replace variables function for text, dates & times
    '*******************************************************************************
    Private Function ParamSubmit() As Boolean
        Dim objParams As clsReportParameters
        Dim i As Integer
        Dim objVar As clsVariables
        Dim j As Integer

        Try
            objVar = New clsVariables

            'First clear the parameter fields
            For j = 0 To pcrReport.ParameterFields.Count - 1
                ' Clears every field's current values first, so that only the grid rows are sent.
                ' A value deleted from the grid does not stay in the report.
                pcrReport.ParameterFields(j).CurrentValues.Clear()
            Next

            objParams = New clsReportParameters

            For i = 0 To grdParams.Rows.Count - 1
                With grdParams.Rows(i).Cells
                    ' Rows with an empty discrete cell send no discrete value.
                    Select Case .Item("clmValDiscrete").Value.ToString
                        Case ""
                        ' Each discrete text goes through Replace_Variables and is then handed to
                        ' SetParamVals by display name. The True argument is passed unchanged.
                        Case Else
                            'add the parameter value
                            objParams.SetParamVals(pcrReport, .Item("clmParamName").Value.ToString, objVar.Replace_Variables(.Item("clmValDiscrete").Value.ToString, ""), True)
                    End Select

                    ' A range is sent only when both ends are filled, with both bounds inclusive.
                    ' Each end also goes through Replace_Variables.
                    If Not (.Item("clmValRangeStart").Value.ToString = "") And Not (.Item("clmValRangeEnd").Value.ToString = "") Then
                        pcrReport.ParameterFields(ParamIndex(.Item("clmParamName").Value.ToString)).CurrentValues.AddRange(objVar.Replace_Variables(.Item("clmValRangeStart").Value.ToString, ""), objVar.Replace_Variables(.Item("clmValRangeEnd").Value.ToString, ""), CrystalDecisions.Shared.RangeBoundType.BoundInclusive, CrystalDecisions.Shared.RangeBoundType.BoundInclusive)
                    End If
                End With
            Next i
            ' True is returned only when every row was written without an exception, and cmdOK
            ' then closes the form.
            Return True
        Catch ex As Exception
            ' The exception is passed to clsException and False keeps the dialog open. At this
            ' point the values already cleared from the report stay cleared.
            Dim objEx As New clsException(ex, True, True, ToString)
            Return False
        End Try
    End Function

    '*******************************************************************************
    ' Procedure:    Form closed
    '*******************************************************************************
    Private Sub frmParamPrompt_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'save show param table checkbox
        SaveSetting(pstrAppTitle, "Settings", Me.Name & "_ShowParamTable", ChkSt(chkShowTable.CheckState))
    End Sub

    '*******************************************************************************
    ' Procedure:    Delete Selected row from table
    '*******************************************************************************
    Private Sub mnuDelete_DeleteSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete_DeleteSelected.Click
        Dim i As Integer

        Try
            ' Each pass removes whatever is now the first selected row. Removing a row shrinks
            ' SelectedRows, so the loop runs once for each row selected at the start.
            For i = 0 To grdParams.SelectedRows.Count - 1
                grdParams.Rows.RemoveAt(grdParams.SelectedRows(0).Index)
            Next
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    Delete All row from table
    '*******************************************************************************
    Private Sub mnuDelete_DeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete_DeleteAll.Click
        Try
            ' Removes every value row. The report's own values change only when OK runs
            ' ParamSubmit.
            grdParams.Rows.Clear()
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    Grid parameters row enter
    ' Description:  Rows are selectable since we are using FULL_ROW_SELECTION for
    '               selecting entire row (not a single cell).  So when a row is selected
    '               we set the current parameter in the list to be in sync with
    '               the data in the row.
    '*******************************************************************************
    Private Sub grdParams_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdParams.RowEnter
        Try
            ' Setting the list's text selects the item with that name. This raises
            ' SelectedIndexChanged, which saves the old entries and loads the row's parameter. The
            ' check skips that work when the row belongs to the parameter already selected.
            If lstParameters.Text <> grdParams.Rows(e.RowIndex).Cells.Item("clmParamName").Value.ToString Then
                lstParameters.Text = grdParams.Rows(e.RowIndex).Cells.Item("clmParamName").Value.ToString
            End If
        Catch ex As Exception

        End Try
    End Sub

    '*******************************************************************************
    ' Procedure:    Grid parameters user deleting row
    ' Description:  Clears the entry boxes that still hold the values of the row
    '               being deleted.
    '*******************************************************************************
    Private Sub grdParams_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grdParams.UserDeletingRow
        Try
            ' Only editable boxes are cleared. Boolean parameters use DropDownList style, so
            ' cboText keeps its choice for them.
            If cboText.DropDownStyle = ComboBoxStyle.DropDown And _
                cboText.Text = grdParams.Rows(e.Row.Index).Cells.Item("clmValDiscrete").Value.ToString Then

                cboText.Text = ""
            End If

            ' A range box is cleared only when its text equals the matching cell of the row being
            ' deleted, so values from other rows stay.
            If cboText1.Text = grdParams.Rows(e.Row.Index).Cells.Item("clmValRangeStart").Value.ToString Then
                cboText1.Text = ""
            End If

            If cboText2.Text = grdParams.Rows(e.Row.Index).Cells.Item("clmValRangeEnd").Value.ToString Then
                cboText2.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
