' Edits one row of a caller-supplied parameter table for a report schedule; the caller sets the
' row index, schedule ID, report path and table before showing the form. On load it reads the
' report file's parameter fields into three parallel collections and the name list, then splits
' the stored value into either one discrete value or a range held as "[start][end]". Picking a
' parameter name looks up its value type and prompting kind, which may lock the discrete/range
' choice, and Toggle_Objects then re-lays out the form and refreshes the output preview. OK writes
' back into the table, adding a row when the index is negative, Delete removes the row, and
' closing resets the public fields.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Friend Class frmParameterZoom
    Inherits System.Windows.Forms.Form

    'Purpose:   Zoom window to update/add/delete report parameters

    Public pintParamID As Integer = -1
    ''' <summary>
    ''' Written into the SchedID column of every row this form saves.
    ''' </summary>
    Public pintSchedID As Integer = -1
    ''' <summary>
    ''' Report file whose parameter fields fill the name list; only its file-name part is used to
    ''' look up stored values.
    ''' </summary>
    Public pstrReportPath As String = ""
    ''' <summary>
    ''' Caller's table with ParamNum, ParamVal and SchedID columns; rows are added, changed or
    ''' deleted in place, so the caller sees edits without any return value.
    ''' </summary>
    Public dtParamTable As DataTable

    ''' <summary>
    ''' Parallel 1-based collections filled in the same loop by Fill_Param_List, so index N in each
    ''' describes the same report parameter; Set_Param_Type depends on that alignment.
    ''' </summary>
    Private colParamName As New Collection
    Private colParamTypes As New Collection
    Private colRangeKind As New Collection

    ''' <summary>
    ''' Used with BeginInvoke so the angle-bracket wrapping of a chosen variable runs after the
    ''' current selection event has returned.
    ''' </summary>
    Private Delegate Sub SelectParamVar()

    Private Sub frmParameterZoom_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Dim intStartPos As Integer
            Dim objLanguage As New BradaTo_Common.clsLanguage

            objLanguage.Load_Language(Me, "")

            'Default to variables
            optVariables.Checked = True

            ' Value combos are filled first, then the name list and collections, which must exist
            ' before cboParamName.Text is set below because that assignment raises TextChanged and
            ' so runs Set_Param_Type.
            Call Fill_Param_Combos()
            Call Fill_Param_List(pstrReportPath)

            Dim strParamValue As String = ""

            ' Only an existing row supplies a value; for a new entry strParamValue stays empty and
            ' the discrete branch runs.
            If pintParamID >= 0 Then

                Dim drParam As DataRow = dtParamTable.Rows(pintParamID)

                cboParamName.Text = drParam("ParamNum").ToString
                strParamValue = drParam("ParamVal").ToString

            End If

            ' Worked example for "[1][5]": the first loop stops at index 2, the first "]", so
            ' strValue1 is "[1]" and becomes "1"; the second loop finds "][" at index 2, so
            ' strRight is "[5]" and becomes "5".
            If strParamValue.StartsWith("[") And strParamValue.EndsWith("]") Then
                'This is a range
                Dim strLeft As String
                strLeft = strParamValue
                ' intStartPos starts at the Integer default of 0; this finds the first closing
                ' bracket, which ends the start value.
                Do Until strLeft.Substring(intStartPos, 1) = "]" Or intStartPos = strLeft.Length
                    intStartPos = intStartPos + 1
                Loop

                Dim strValue1 As String
                strValue1 = strLeft.Substring(0, intStartPos + 1)
                If strValue1.Substring(0, 1) = "[" Then
                    strValue1 = strValue1.Substring(1)
                End If
                If strValue1.Substring(strValue1.Length - 1) = "]" Then
                    strValue1 = strValue1.Substring(0, strValue1.Length - 1)
                End If

                intStartPos = 0
                Dim strRight As String
                ' Searches for the "][" boundary between the two parts, stopping at the last
                ' two-character position if none is found.
                Do Until strLeft.Substring(intStartPos, 2) = "][" Or intStartPos = Len(strLeft) - 2
                    intStartPos = intStartPos + 1
                Loop
                ' Skips the "]" of the boundary so the right part begins with the "[" of the end
                ' value.
                strRight = strLeft.Substring(intStartPos + 1)
                If strRight.Substring(0, 1) = "[" Then
                    strRight = strRight.Substring(1)
                End If
                If strRight.Substring(strRight.Length - 1) = "]" Then
                    strRight = strRight.Substring(0, strRight.Length - 1)
                End If

                cboParamValue.Text = strValue1
                cboParamValue2.Text = strRight
                optRange.Checked = True
            Else
                'This is a discrete value
                cboParamValue.Text = strParamValue
                optDiscrete.Checked = True
            End If

            ' Runs after the discrete or range option is set so the layout and preview match the
            ' loaded value.
            Call Toggle_Objects()

            ' Only an existing row can be deleted.
            If pintParamID < 0 Then
                cmdDelete.Enabled = False
            Else
                cmdDelete.Enabled = True
            End If

        Catch ex As Exception

            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)

        End Try

    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Try

            Dim blnValid As Boolean
            Dim objLanguage As New BradaTo_Common.clsLanguage

            Dim strParamVal1 As String = ""
            Dim strParamVal2 As String = ""
            Dim strParamFull As String = ""

            Dim drParam As DataRow

            'Validate the entries
            strParamVal1 = cboParamValue.Text
            strParamVal2 = cboParamValue2.Text

            'Make sure that the correct items are filled in
            If optRange.Checked = True Then
                ' A range needs a name and both ends; a discrete value needs only the name and the
                ' first value.
                If cboParamName.Text <> "" And strParamVal1 <> "" And strParamVal2 <> "" Then

                    ' Brackets are added only where missing, so "5" and "[5]" both become "[5]"
                    ' and the saved string is "[1][5]", the same form the load code parses; both
                    ' values are non-empty here, so each has a first and last character.
                    If strParamVal1.Substring(0, 1) <> "[" Then
                        strParamVal1 = "[" & strParamVal1
                    End If
                    If strParamVal2.Substring(0, 1) <> "[" Then
                        strParamVal2 = "[" & strParamVal2
                    End If

                    If strParamVal1.Substring(strParamVal1.Length - 1) <> "]" Then
                        strParamVal1 = strParamVal1 & "]"
                    End If
                    If strParamVal2.Substring(strParamVal2.Length - 1) <> "]" Then
                        strParamVal2 = strParamVal2 & "]"
                    End If

                    blnValid = True
                    strParamFull = strParamVal1 & strParamVal2
                Else
                    blnValid = False
                End If
            Else
                If cboParamName.Text <> "" And strParamVal1 <> "" Then
                    blnValid = True
                    strParamFull = strParamVal1
                Else
                    blnValid = False
                End If
            End If

            If blnValid = True Then
                ' A negative index means a new row; otherwise the existing row at that index is
                ' overwritten.
                If pintParamID < 0 Then
                    'Create a new entry
                    drParam = dtParamTable.NewRow
                    drParam.Item("ParamNum") = cboParamName.Text
                    drParam.Item("ParamVal") = strParamFull
                    drParam.Item("SchedID") = pintSchedID
                    ' The row goes only into the caller's table; nothing here writes to the
                    ' database.
                    dtParamTable.Rows.Add(drParam)
                Else
                    'Update an existing entry
                    drParam = dtParamTable.Rows(pintParamID)
                    drParam.Item("ParamNum") = cboParamName.Text
                    drParam.Item("ParamVal") = strParamFull
                    drParam.Item("SchedID") = pintSchedID
                End If

                ' Closing raises FormClosed, which resets the public fields.
                Me.Close()
            Else
                MessageBox.Show(objLanguage.MsgStringFrm(Me, "Save1", "Please enter a parameter name and value."), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception

            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)

        End Try

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        Try

            Dim objLanguage As New BradaTo_Common.clsLanguage

            If MessageBox.Show(objLanguage.MsgStringFrm(Me, "Delete1", "Do you want to delete this parameter?"), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' DataRow.Delete marks the row as deleted, or removes it at once if it was added
                ' and never accepted.
                dtParamTable.Rows(pintParamID).Delete()
                Me.Close()
            End If

        Catch ex As Exception

            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' Resets the public fields so a reused instance starts as a new entry unless the caller sets
    ''' them again; dtParamTable is left as it is.
    ''' </summary>
    Private Sub frmParameterZoom_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        pintParamID = -1
        pintSchedID = -1
        pstrReportPath = ""

    End Sub
    ''' <summary>
    ''' Finds the typed or chosen name in colParamName, shows a readable type label from the
    ''' matching entry of colParamTypes, and uses colRangeKind to decide whether the user may switch
    ''' between discrete and range.
    ''' </summary>
    Private Sub Set_Param_Type()

        Try

            Dim intCounter As Integer
            Dim blnFound As Boolean = False
            Dim intFindPos As Integer

            'Find a match
            For intCounter = 1 To colParamName.Count
                ' The loop does not exit on a match, so if a name occurs twice the last index
                ' wins.
                If cboParamName.Text.Trim = colParamName.Item(intCounter).ToString Then
                    intFindPos = intCounter
                    blnFound = True
                End If
            Next

            If blnFound = True Then
                'Got the match, do the update
                Dim strDBType As String = colParamTypes.Item(intFindPos).ToString

                If strDBType = "StringParameter" Then
                    lblParamType.Text = "(Text)"
                ElseIf strDBType = "DateParameter" Then
                    lblParamType.Text = "(Date)"
                ElseIf strDBType = "DateTimeParameter" Then
                    lblParamType.Text = "(Date Time)"
                ElseIf strDBType = "NumberParameter" Then
                    lblParamType.Text = "(Number)"
                ElseIf strDBType = "CurrencyParameter" Then
                    lblParamType.Text = "(Currency)"
                ElseIf strDBType = "BooleanParameter" Then
                    lblParamType.Text = "(Boolean)"
                ElseIf strDBType = "TimeParameter" Then
                    lblParamType.Text = "(Time)"
                End If

                ' PromptingType is stored boxed, so CInt converts it for the comparison; a
                ' parameter that allows only one kind forces that option and disables both
                ' buttons.
                Select Case CInt(colRangeKind.Item(intFindPos))
                    Case DiscreteOrRangeKind.DiscreteValue
                        optDiscrete.Checked = True
                        optDiscrete.Enabled = False
                        optRange.Enabled = False
                    Case DiscreteOrRangeKind.RangeValue
                        optRange.Checked = True
                        optDiscrete.Enabled = False
                        optRange.Enabled = False
                    Case DiscreteOrRangeKind.DiscreteAndRangeValue
                        'Let the user change
                        optDiscrete.Enabled = True
                        optRange.Enabled = True
                End Select
            Else
                ' A name not found in the report, such as one typed by hand, clears the label and
                ' unlocks both options.
                lblParamType.Text = ""
                optDiscrete.Enabled = True
                optRange.Enabled = True
            End If

            Call Toggle_Objects()

        Catch ex As Exception

            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' Anything other than discrete checked gets the range layout; the range layout is 32 pixels
    ''' taller (height 221 to 253, buttons 136 to 168, sample 168 to 200) to make room for the
    ''' second value row.
    ''' </summary>
    Private Sub Toggle_Objects()

        Dim objLanguage As New BradaTo_Common.clsLanguage

        If optDiscrete.Checked = False Then
            'objects
            cboParamValue2.Visible = True
            lblRange2.Visible = True

            'labels
            lblRange1.Text = objLanguage.LoadLangString(Me, "lblRange1.C2", "Start range")

            'position
            cmdOK.Top = 168
            cmdCancel.Top = cmdOK.Top
            cmdDelete.Top = cmdOK.Top
            lblSample.Top = 200
            Me.Height = 253

        Else
            'objects
            cboParamValue2.Visible = False
            lblRange2.Visible = False

            'labels
            lblRange1.Text = objLanguage.LoadLangString(Me, "lblRange1.C1", "Value")

            'position
            cmdOK.Top = 136
            cmdCancel.Top = cmdOK.Top
            cmdDelete.Top = cmdOK.Top
            lblSample.Top = 168
            Me.Height = 221

        End If

        Call Show_Sample()

    End Sub
    ''' <summary>
    ''' A mouse click on either option re-lays out the form for the new choice.
    ''' </summary>
    Private Sub optDiscrete_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optDiscrete.MouseUp
        Call Toggle_Objects()
    End Sub
    Private Sub optRange_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optRange.MouseUp
        Call Toggle_Objects()
    End Sub
    Private Sub cboParamValue_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboParamValue.SelectedIndexChanged

        ' While variables are listed, a chosen variable name is wrapped as a token, so picking
        ' Today gives "<Today>".
        If optVariables.Checked = True Then
            Me.BeginInvoke(New SelectParamVar(AddressOf ClickParam1))
        End If

        Call Show_Sample()

    End Sub
    Private Sub cboParamValue2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboParamValue2.SelectedIndexChanged

        If optVariables.Checked = True Then
            Me.BeginInvoke(New SelectParamVar(AddressOf ClickParam2))
        End If

        Call Show_Sample()

    End Sub
    Private Sub ClickParam1()

        ' Setting Text raises TextChanged, which refreshes the preview with the wrapped token.
        cboParamValue.Text = "<" & cboParamValue.Text & ">"

    End Sub
    Private Sub ClickParam2()

        cboParamValue2.Text = "<" & cboParamValue2.Text & ">"

    End Sub
    ''' <summary>
    ''' Previews the value after clsVariables.Replace_Variables expands tokens; a range is shown in
    ''' the same "[start][end]" form that OK saves.
    ''' </summary>
    Private Sub Show_Sample()

        Dim objVariables As New BradaTo_Common.clsVariables
        Dim objLanguage As New BradaTo_Common.clsLanguage

        If optDiscrete.Checked = True Then
            lblSample.Text = objLanguage.LoadLangString(Me, "lblSample.C1", "Output:") & " " & objVariables.Replace_Variables(cboParamValue.Text, "")
        Else
            lblSample.Text = objLanguage.LoadLangString(Me, "lblSample.C1", "Output:") & " [" & objVariables.Replace_Variables(cboParamValue.Text, "") & "][" & objVariables.Replace_Variables(cboParamValue2.Text, "") & "]"
        End If

    End Sub
    ''' <summary>
    ''' Loads the report file and, for each parameter field, appends its name, value type and
    ''' prompting type to the parallel collections and its name to the name list; a missing file
    ''' leaves them unchanged.
    ''' </summary>
    Public Sub Fill_Param_List(ByVal strReportPath As String)

        Try
            If My.Computer.FileSystem.FileExists(strReportPath) Then
                Dim rdReportDocument As New ReportDocument

                rdReportDocument.Load(strReportPath)

                Dim objParam As ParameterField

                cboParamName.Items.Clear()
                For Each objParam In rdReportDocument.ParameterFields
                    colParamName.Add(objParam.Name)
                    colParamTypes.Add(objParam.ParameterValueType)
                    colRangeKind.Add(objParam.PromptingType)
                    cboParamName.Items.Add(objParam.Name)
                Next

                ' The report is closed and disposed once the fields have been read.
                rdReportDocument.Close()
                rdReportDocument.Dispose()
            End If

        Catch ex As Exception

            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' Clears both value lists, then, if the report exists and a name is chosen, adds each default
    ''' value of that parameter as text to both lists; a name not in the report throws and goes to
    ''' the handler.
    ''' </summary>
    Public Sub Fill_Param_Defaults(ByVal strReportPath As String)

        Try
            cboParamValue.Items.Clear()
            cboParamValue2.Items.Clear()
            If My.Computer.FileSystem.FileExists(strReportPath) = True And cboParamName.Text <> "" Then
                Dim rdReportDocument As New ReportDocument

                rdReportDocument.Load(strReportPath)

                Dim objParam As ParameterDiscreteValue

                For Each objParam In rdReportDocument.ParameterFields(cboParamName.Text).DefaultValues
                    cboParamValue.Items.Add(objParam.Value.ToString)
                    cboParamValue2.Items.Add(objParam.Value.ToString)
                Next

                rdReportDocument.Close()
                rdReportDocument.Dispose()
            End If

        Catch ex As Exception

            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' Saves the text of both value combos, refills their lists either with active variable names
    ''' or with report defaults plus values stored for this report file and parameter, then puts the
    ''' saved text back so refilling does not lose what was typed.
    ''' </summary>
    Private Sub Fill_Param_Combos()

        Try

            Dim objDB As New BradaTo_Common.clsDatabase
            Dim objMisc As New BradaTo_Common.clsMiscFunctions

            Dim strFileName As String

            strFileName = objMisc.GetFileName(pstrReportPath, False)

            Dim _param1 As String = cboParamValue.Text
            Dim _param2 As String = cboParamValue2.Text

            If optVariables.Checked = True Then
                'Use variables as options
                Dim objCombo As New clsPopulateObject

                With objCombo
                    .FieldName = "VarName"
                    .SQL_Statement = "SELECT VarName FROM tblVariables WHERE Deactivate=0 ORDER BY VarName"
                    .ConnectionCE = objDB.ReportSDF

                    ' One populate object serves both combos by switching its target and calling
                    ' Populate again.
                    .ComboBox = cboParamValue
                    .Populate()
                    .ComboBox = cboParamValue2
                    .Populate()

                End With
            Else
                'Populate the defaults list
                Call Fill_Param_Defaults(pstrReportPath)

                Dim objCombo As New clsPopulateObject

                With objCombo
                    .FieldName = "ParamValue"
                    ' Single quotes in the file name and parameter name are doubled so they stay
                    ' inside the N'...' literals.
                    .SQL_Statement = "SELECT ParamValue FROM tblStoredParameters WHERE ReportPath=N'" & strFileName.Replace("'", "''") & "' AND ParamName=N'" & cboParamName.Text.Replace("'", "''") & "' ORDER BY ParamValue"
                    .ConnectionCE = objDB.ReportSDF
                    .ClearObject = False
                    .NoRepeats = True

                    .ComboBox = cboParamValue
                    .Populate()
                    .ComboBox = cboParamValue2
                    .Populate()

                End With
            End If

            cboParamValue.Text = _param1
            cboParamValue2.Text = _param2

        Catch ex As Exception

            Dim objError As New BradaTo_Common.clsException(ex, True, True, Me.ToString)

        End Try

    End Sub
    Private Sub optVariables_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optVariables.MouseUp
        Call Fill_Param_Combos()
    End Sub
    Private Sub optDefaults_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optDefaults.MouseUp
        Call Fill_Param_Combos()
    End Sub
    ''' <summary>
    ''' Typing a name updates only the type label and options; choosing one from the list also
    ''' refills the value lists for that parameter.
    ''' </summary>
    Private Sub cboParamName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboParamName.TextChanged
        Call Set_Param_Type()
    End Sub
    Private Sub cboParamName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboParamName.SelectedIndexChanged
        Call Set_Param_Type()
        Call Fill_Param_Combos()
    End Sub
    Private Sub cboParamValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboParamValue.TextChanged
        Call Show_Sample()
    End Sub
    Private Sub cboParamValue2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboParamValue2.TextChanged
        Call Show_Sample()
    End Sub

End Class
