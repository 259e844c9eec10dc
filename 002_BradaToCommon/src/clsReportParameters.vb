' Stores Crystal Reports parameter values in a local SQL Server Compact database and puts them
' back on a report when it is opened again. After a run, Read_Parameters walks the report's
' current values and first clears that report's "last" rows. It then passes each value to
' Save_Parameters, which adds it to a history table or refreshes its LastUsed time, and also
' records it as a last-used value. Get_Parameters reads both tables according to saved user
' settings and sends each row through SetParamVals. That method parses the text back into a
' discrete or range value and adds it as a default or current value, unless a matching or
' other-kind value is already there. Range values are stored as "[start][end]", and
' Set_Report_Params can set a value directly, optionally on a named subreport.
Imports System.Data.SqlServerCe
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' The class has no fields, so it holds no state between calls; each database step creates its own
''' clsDatabase.
''' </summary>
Public Class clsReportParameters

#Region "Public: Saving Report Paramters"
    ''' <summary>
    ''' Rows are keyed by the name from clsFile.GetFileName, but Get_Parameters looks them up by
    ''' IO.Path.GetFileName of the report's FileName, so both must yield the same text for saved
    ''' values to be found again.
    ''' </summary>
    Public Sub Read_Parameters(ByRef crReport As ReportDocument, ByVal strReportPath As String)
        Try
            Dim clsFile As New clsMiscFunctions
            Dim strFileName As String = clsFile.GetFileName(strReportPath, False)
            ' Clearing first means tblLastParameters holds only this run's values; the same
            ' statement also removes any rows whose ReportPath is NULL.
            Delete_Last_Parameters(strFileName)
            For i = 0 To crReport.ParameterFields.Count - 1
                With crReport.ParameterFields(i)
                    For k = 0 To .CurrentValues.Count - 1
                        'save paramter value
                        If .CurrentValues(k).IsRange Then
                            ' A range is flattened to text, e.g. start 1 and end 10 become
                            ' "[1][10]", which SetParamVals later splits back into its two bounds.
                            Save_Parameters(strFileName, .Name, "[" & CType(.CurrentValues(k), ParameterRangeValue).StartValue.ToString & "][" & CType(.CurrentValues(k), ParameterRangeValue).EndValue.ToString & "]")
                        Else
                            Save_Parameters(strFileName, .Name, CType(.CurrentValues(k), ParameterDiscreteValue).Value.ToString)
                        End If
                    Next
                End With
            Next
        Catch ex As Exception
            ' Any exception ends the whole loop, and values saved before it stay in the database.
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
    Private Sub Delete_Last_Parameters(ByVal strReportFileName As String)

        If Not strReportFileName = "" Then
            'delete the last parameters
            Dim conDB As New clsDatabase
            ' Apostrophes are doubled so a file name such as O'Brien.rpt stays inside the N'...'
            ' literal.
            conDB.ExecuteSQL_CE(conDB.ReportSDF, "DELETE FROM tblLastParameters WHERE ReportPath=N'" & strReportFileName.Replace("'", "''") & "' OR ReportPath IS NULL")
        End If

    End Sub
    ''' <summary>
    ''' Each value becomes one history row in tblStoredParameters and one row in tblLastParameters.
    ''' </summary>
    Private Sub Save_Parameters(ByVal strReportPath As String, ByVal strParamName As String, ByVal strParamValue As String)

        Try
            Dim conDB As New clsDatabase
            ' If the report name, parameter name or value is empty, nothing is written, so an
            ' empty discrete value is never stored.
            If Not strReportPath = "" And Not strParamName = "" And Not strParamValue = "" Then
                'paramter stuff
                Dim strSQL As String = "SELECT * FROM tblStoredParameters WHERE ReportPath=N'" & strReportPath.Replace("'", "''") & "' And ParamName=N'" & strParamName.Replace("'", "''") & "' And ParamValue=N'" & strParamValue.Replace("'", "''") & "'"
                Dim rsParamCheck As New clsRecordSet
                ' An exact report/name/value match only has its LastUsed set to GETDATE();
                ' Get_Parameters sorts on that column, so reused values rise to the top.
                If rsParamCheck.CheckForRecords(strSQL, conDB.ReportSDF) = False Then
                    conDB.ExecuteSQL_CE(conDB.ReportSDF, "INSERT INTO tblStoredParameters (ReportPath,ParamName,ParamValue) VALUES (N'" & strReportPath.Replace("'", "''") & "',N'" & strParamName.Replace("'", "''") & "',N'" & strParamValue.Replace("'", "''") & "')")
                Else
                    conDB.ExecuteSQL_CE(conDB.ReportSDF, "UPDATE tblStoredParameters SET LastUsed=GETDATE() WHERE ReportPath=N'" & strReportPath.Replace("'", "''") & "' AND ParamName=N'" & strParamName.Replace("'", "''") & "' AND ParamValue=N'" & strParamValue.Replace("'", "''") & "'")
                End If
                ' This insert runs in both branches, so every saved value is also recorded as a
                ' last-used value.
                conDB.ExecuteSQL_CE(conDB.ReportSDF, "INSERT INTO tblLastParameters (ReportPath,ParamName,ParamValue) VALUES (N'" & strReportPath.Replace("'", "''") & "',N'" & strParamName.Replace("'", "''") & "',N'" & strParamValue.Replace("'", "''") & "')")
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try
    End Sub
#End Region
#Region "Public: Getting Report Paramters"
    ''' <summary>
    ''' Only the two settings read below decide which tables are loaded.
    ''' </summary>
    Public Sub Get_Parameters(ByRef crReport As ReportDocument, ByVal strReportPath As String, Optional ByVal boolLoadLast As Boolean = False)

        Try
            Dim boolPromptParameters As Boolean = False
            Dim boolLoadLastParameters As Boolean = False
            Dim strFileName As String = IO.Path.GetFileName(crReport.FileName)
            Dim dbDB As New clsDatabase
            ' GetSetting falls back to "1", so with no stored settings, both loading steps are on;
            ' turning SaveParameters off disables both, whatever the other two settings say.
            If GetSetting(pstrAppTitle, "Settings", "frmMain_SaveParameters", "1") = "1" Then
                If GetSetting(pstrAppTitle, "Settings", "frmMain_UseLastParameters", "1") = "1" Then boolLoadLastParameters = True
                If GetSetting(pstrAppTitle, "Settings", "frmMain_PromptParameters", "1") = "1" Then boolPromptParameters = True
            End If
            If boolPromptParameters = True Then
                ' History rows come newest first and are added as default values (False) in that
                ' order, so the default list follows recent use.
                Dim adaParams As New SqlCeDataAdapter("SELECT * FROM tblStoredParameters WHERE ReportPath=N'" & strFileName.Replace("'", "''") & "' ORDER BY LastUsed DESC", dbDB.ReportSDF)
                Dim tblParams As New DataTable
                adaParams.Fill(tblParams)
                For Each drwParam As DataRow In tblParams.Rows
                    SetParamVals(crReport, drwParam("ParamName").ToString, drwParam("ParamValue").ToString, False)
                Next
            End If
            ' Last-run values are added as current values after the defaults, so a report reopens
            ' with what was entered last time.
            If boolLoadLastParameters = True Then
                Dim adaLastParams As New SqlCeDataAdapter("SELECT * FROM tblLastParameters WHERE ReportPath=N'" & strFileName.Replace("'", "''") & "'", dbDB.ReportSDF)
                Dim tblLastParams As New DataTable
                adaLastParams.Fill(tblLastParams)
                For Each drwParam As DataRow In tblLastParams.Rows
                    SetParamVals(crReport, drwParam("ParamName").ToString, drwParam("ParamValue").ToString, True)
                Next
            End If
        Catch ex As Exception
            Dim clsErr As New clsException(ex, True, True, ToString)
        End Try

    End Sub
    ''' <summary>
    ''' A numeric name is used directly as a zero-based index; otherwise GetParamIndex resolves
    ''' "Name" or "Name(SubReport)". An empty name or value is ignored, and any exception is
    ''' swallowed.
    ''' </summary>
    Public Sub SetParamVals(ByRef crReport As ReportDocument, ByVal strParamName As String, ByVal strParamVal As String, ByVal boolIsCurrentValue As Boolean)

        Try
            If Not strParamName = "" And Not strParamVal = "" Then
                Dim intParam As Integer
                If IsNumeric(strParamName) Then
                    intParam = CType(strParamName, Integer)
                Else
                    ' GetParamIndex can return -1 (not found) or -99 (error), and that index is
                    ' passed on unchanged to the add helpers.
                    intParam = GetParamIndex(crReport, strParamName)
                End If
                ' Tracing "[1][10]": the outer brackets are stripped to "1][10", the start is the
                ' text before the first "]" ("1"), and the end is the text after "][" ("10").
                If strParamVal.StartsWith("[") And strParamVal.Contains("][") And strParamVal.EndsWith("]") Then
                    Dim strStart As String
                    Dim strEnd As String
                    strParamVal = strParamVal.Substring(1, strParamVal.Length - 2)
                    strStart = strParamVal.Substring(0, strParamVal.IndexOf("]"))
                    strEnd = strParamVal.Substring(strParamVal.IndexOf("][") + 2)
                    If boolIsCurrentValue = True Then
                        'set paramter value
                        ParamAddRangeCurVal(crReport, intParam, strStart, strEnd)
                    Else
                        ParamAddRangeDefVal(crReport, intParam, strStart, strEnd)
                    End If
                Else
                    If boolIsCurrentValue = True Then
                        'set paramter  value
                        ParamAddDiscreteCurVal(crReport, intParam, strParamVal)
                    Else
                        ParamAddDiscreteDefVal(crReport, intParam, strParamVal)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' "Date(Orders)" splits into "Date" and "Orders", and both Name and ReportName must match; a
    ''' plain name takes the first field with that Name, whatever report it belongs to.
    ''' </summary>
    Private Function GetParamIndex(ByRef crReport As ReportDocument, ByVal strParamName As String) As Integer

        Try
            Dim intParam As Integer = -1
            Dim strSubReportName As String = ""
            Dim strName As String = ""
            If strParamName.Contains("(") And strParamName.EndsWith(")") Then
                strName = strParamName.Substring(0, strParamName.IndexOf("("))
                strSubReportName = strParamName.Substring(strParamName.IndexOf("(") + 1)
                strSubReportName = strSubReportName.Substring(0, strSubReportName.Length - 1)
            Else
                strName = strParamName
            End If
            For i = 0 To crReport.ParameterFields.Count - 1
                With crReport.ParameterFields(i)
                    If strSubReportName = "" Then
                        ' A non-matching field jumps past the rest of the With block and the loop
                        ' continues with the next field.
                        If Not .Name = strName Then GoTo NextParam
                        intParam = i
                        Exit For
                    Else
                        If .Name = strName And .ReportName = strSubReportName Then
                            intParam = i
                            Exit For
                        End If
                    End If
NextParam:
                End With
            Next
            ' -1 means no field matched.
            Return intParam
        Catch ex As Exception
            Return -99
        End Try

    End Function
    ''' <summary>
    ''' Adds the value unless an equal discrete value (compared as text) already exists, and also
    ''' unless any range value is present, so discrete and range current values are never mixed
    ''' here.
    ''' </summary>
    Private Sub ParamAddDiscreteCurVal(ByRef crReport As ReportDocument, ByVal intParam As Integer, ByVal strParamVal As String)

        'check to see if value already exists
        Try
            Dim boolAdd As Boolean = True
            For i = 0 To crReport.ParameterFields(intParam).CurrentValues.Count - 1
                With crReport.ParameterFields(intParam).CurrentValues
                    If Not .Item(i).IsRange = True Then
                        If strParamVal = CType(.Item(i), ParameterDiscreteValue).Value.ToString Then boolAdd = False
                    Else
                        boolAdd = False
                    End If
                End With
            Next
            If boolAdd = True Then crReport.ParameterFields(intParam).CurrentValues.AddValue(strParamVal)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same check as the current-value version, applied to the default-value list.
    ''' </summary>
    Private Sub ParamAddDiscreteDefVal(ByRef crReport As ReportDocument, ByVal intParam As Integer, ByVal strParamVal As String)
        'check to see if value already exists
        Try
            Dim boolAdd As Boolean = True
            For i = 0 To crReport.ParameterFields(intParam).DefaultValues.Count - 1
                With crReport.ParameterFields(intParam).DefaultValues
                    If Not .Item(i).IsRange Then
                        If strParamVal = CType(.Item(i), ParameterDiscreteValue).Value.ToString Then boolAdd = False
                    Else
                        boolAdd = False
                    End If
                End With
            Next
            If boolAdd = True Then crReport.ParameterFields(intParam).DefaultValues.AddValue(strParamVal)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Skips the add when a range with the same start and end text exists, or when any discrete
    ''' value is present; new ranges include both bounds.
    ''' </summary>
    Private Sub ParamAddRangeCurVal(ByRef crReport As ReportDocument, ByVal intParam As Integer, ByVal strStartVal As String, ByVal strEndVal As String)
        'check to see if value already exists
        Try
            Dim boolAdd As Boolean = True
            For i = 0 To crReport.ParameterFields(intParam).CurrentValues.Count - 1
                With crReport.ParameterFields(intParam).CurrentValues
                    If .Item(i).IsRange Then
                        If strStartVal = CType(.Item(i), ParameterRangeValue).StartValue.ToString And
                        strEndVal = CType(.Item(i), ParameterRangeValue).EndValue.ToString Then
                            boolAdd = False
                        End If
                    Else
                        boolAdd = False
                    End If
                End With
            Next
            If boolAdd = True Then
                crReport.ParameterFields(intParam).CurrentValues.AddRange(strStartVal, strEndVal, RangeBoundType.BoundInclusive, RangeBoundType.BoundInclusive)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same rule as ParamAddRangeCurVal, applied to default values.
    ''' </summary>
    Private Sub ParamAddRangeDefVal(ByRef crReport As ReportDocument, ByVal intParam As Integer, ByVal strStartVal As String, ByVal strEndVal As String)
        'check to see if value already exists
        Try
            Dim boolAdd As Boolean = True
            For i = 0 To crReport.ParameterFields(intParam).DefaultValues.Count - 1
                With crReport.ParameterFields(intParam).DefaultValues
                    If .Item(i).IsRange Then
                        If strStartVal = CType(.Item(i), ParameterRangeValue).StartValue.ToString And
                            strEndVal = CType(.Item(i), ParameterRangeValue).EndValue.ToString Then
                            boolAdd = False
                        End If
                    Else
                        boolAdd = False
                    End If
                End With
            Next
            If boolAdd = True Then
                crReport.ParameterFields(intParam).DefaultValues.AddRange(strStartVal, strEndVal, RangeBoundType.BoundInclusive, RangeBoundType.BoundInclusive)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Sets one value directly and adds it on top of existing values with no duplicate check; it
    ''' returns False on any exception.
    ''' </summary>
    Public Function Set_Report_Params(ByRef crCrystalReport As ReportDocument, ByVal strParameter As String, ByVal strParamValue As String) As Boolean

        'had to do this because ".Item(0)" works sometimes, other times you have to also specify the subreportname for it to work, or if you name is wrong it will give you object not set to object reference
        Try
            Dim strStartRange As String = ""
            Dim strEndRange As String = ""
            ' Parsing differs from SetParamVals: "[A][B]" gives start "A" (up to the first "]")
            ' and end "B" (after the last "[", minus the trailing "]"). A single "[5]" gives start
            ' and end both "5", so it becomes a 5-to-5 range.
            If strParamValue.StartsWith("[") And strParamValue.EndsWith("]") Then
                strStartRange = strParamValue.Substring(1, strParamValue.IndexOf("]") - 1)
                strEndRange = strParamValue.Substring(strParamValue.LastIndexOf("[") + 1)
                strEndRange = strEndRange.Substring(0, strEndRange.Length - 1)
            End If
            Dim strName As String = ""
            Dim strSubReportName As String = ""
            ' A name like "Date(Orders)" is split at the first "(" into a field name and a
            ' subreport name.
            If strParameter.EndsWith(")") Then
                strName = strParameter.Substring(0, strParameter.IndexOf("("))
                strSubReportName = strParameter.Substring(strParameter.IndexOf("(") + 1)
                strSubReportName = strSubReportName.Substring(0, strSubReportName.Length - 1)
            End If
            If Not strSubReportName = "" Then
                Return Set_Param_Sub(crCrystalReport, strSubReportName, strName, strParamValue, strStartRange, strEndRange)
            Else
                ' With no subreport, the full original parameter text is passed on.
                Return Set_Param(crCrystalReport, strParameter, strParamValue, strStartRange, strEndRange)
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' A numeric name is taken as a one-based position here (3 selects field 2), unlike
    ''' SetParamVals, which uses it as zero-based.
    ''' </summary>
    Private Function Set_Param(ByRef crCrystalReport As ReportDocument, ByVal strParameter As String, ByVal strParamValue As String, ByVal strStartRange As String, ByVal strEndRange As String) As Boolean

        Try
            With crCrystalReport
                ' Empty range bounds mean a discrete value; otherwise both bounds are added as an
                ' inclusive range.
                If strStartRange = "" And strEndRange = "" Then
                    If IsNumeric(strParameter) Then
                        .ParameterFields(CType(strParameter, Integer) - 1).CurrentValues.AddValue(strParamValue)
                    Else
                        .ParameterFields(strParameter).CurrentValues.AddValue(strParamValue)
                    End If
                Else
                    If IsNumeric(strParameter) Then
                        .ParameterFields(CType(strParameter, Integer) - 1).CurrentValues.AddRange(strStartRange, strEndRange, RangeBoundType.BoundInclusive, RangeBoundType.BoundInclusive)
                    Else
                        .ParameterFields(strParameter).CurrentValues.AddRange(strStartRange, strEndRange, RangeBoundType.BoundInclusive, RangeBoundType.BoundInclusive)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Looks up the field by name inside the opened subreport; an unknown subreport or field ends
    ''' in the Catch, which returns False.
    ''' </summary>
    Private Function Set_Param_Sub(ByRef crCrystalReport As ReportDocument, ByVal strSubReport As String, ByVal strParameter As String, ByVal strParamValue As String, ByVal strStartRange As String, ByVal strEndRange As String) As Boolean
        'had to do this because ".Item(0)" works sometimes, other times you have to also specify the subreportname for it to work, or if you name is wrong it will give you object not set to object reference
        Try
            With crCrystalReport.OpenSubreport(strSubReport).ParameterFields(strParameter)
                If strStartRange = "" And strEndRange = "" Then
                    .CurrentValues.AddValue(strParamValue)
                Else
                    .CurrentValues.AddRange(strStartRange, strEndRange, RangeBoundType.BoundInclusive, RangeBoundType.BoundInclusive)
                End If
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
