Option Explicit On

Imports BradaTo_Common

''' <summary>
''' Fills a ComboBox or ListBox from a query on a SQL Server Compact connection. Set the target,
''' ConnectionCE and either SQL_Statement or TableName/FieldName with optional criteria, call
''' Populate, then read Result and RecordCount.
''' </summary>
Friend Class clsPopulateObject
    '/// Private Class Variables ///
    Private obObject As Object
    Private cboComboBox As ComboBox
    Private lstListBox As ListBox
    ''' <summary>
    ''' Set by the ComboBox and ListBox setters, so the last of those set wins. Object_Renamed
    ''' leaves the mode alone and is used only while neither has been set.
    ''' </summary>
    Private intObjectMode As Integer = 0    ' 0=already has an object, 1=combo, 2=listbox
    ''' <summary>
    ''' A new connection with no connection string; ConnectionCE must supply a usable one before
    ''' Populate or the fill fails.
    ''' </summary>
    Private ceConnection As New SqlServerCe.SqlCeConnection
    Private strFieldName As String          ' The database column from which to get the data i.e. << SELECT fieldname FROM tablename ... >>
    Private strTableName As String          ' The database table name from which to get the data i.e. << SELECT fieldname FROM tablename ... >>
    Private strSQL As String                ' Optional whole SQL string...
    '                                         ...but if naybe SQL string is complicated enough to be built using the following variables
    Private boolNoRepeats As Boolean        ' Should we ensure that the same value is only stored once i.e. << SELECT DISTINCT >>
    Private strCriteriaField1 As String     ' Criteria field name
    Private strCriteriaOperator1 As String  ' Criteria operator
    Private strCriteria1 As String          ' Criteria value
    Private strCriteriaAndOr2 As String     ' AND / OR for a second criteria
    Private strCriteriaField2 As String     ' Criteria field name
    Private strCriteriaOperator2 As String  ' Criteria operator
    Private strCriteria2 As String          ' Criteria value
    Private strCriteriaAndOr3 As String     ' AND / OR for a third criteria
    Private strCriteriaField3 As String     ' Criteria field name
    Private strCriteriaOperator3 As String  ' Criteria operator
    Private strCriteria3 As String          ' Criteria value
    Private boolGroupOnThisField As Boolean ' Group on the specified field e.g.  << GROUP BY fielname >>
    Private strGroupByField As String       ' The name of the field on which to group
    Private boolSortOnThisField As Boolean  ' Whether to sort the return values or not
    Private strSortDirection As String      ' Ascending or Descending order
    Private strOrderByField As String       ' The field on which to sort
    Private boolClear As Boolean = True     ' Whether to clear all current entries or add to the list
    Private boolAddNew As Boolean = False   ' Whether to add a "New" string to the list
    Private strNoRecord As String           ' What to add to the list or combo if no record is returned by the SQL string
    Private boolAddBrackets As Boolean = False      ' Specifies whether to add square brackets to the items (for field names)
    '----- Retrieve back some details from the query -----
    Private lngRecordCount As Integer       ' Returns the number of record in the recordset
    Private intResult As Integer            ' Stores the result of the current operation
                                            '   0   = operation successful
                                            '   1   = No SQL string provided
                                            '   2   = No field name provided (must be provided after SQL and qualifiers have been specified)
                                            '   10  = Table or field name not found in the database
                                            '   11  = Invalid data type found
                                            '   12  = Permission denied on the database
                                            '   99  = Other error

    '/// Public Properties ///
    Public WriteOnly Property Object_Renamed() As Object
        Set(ByVal Value As Object)
            obObject = Value
        End Set
    End Property
    Public WriteOnly Property ComboBox() As ComboBox
        Set(ByVal Value As ComboBox)
            cboComboBox = Value
            intObjectMode = 1
        End Set
    End Property

    Public WriteOnly Property ListBox() As ListBox
        Set(ByVal Value As ListBox)
            lstListBox = Value
            intObjectMode = 2
        End Set
    End Property

    Public WriteOnly Property ConnectionCE() As SqlServerCe.SqlCeConnection
        Set(ByVal Value As SqlServerCe.SqlCeConnection)
            ceConnection = Value
        End Set
    End Property

    Public WriteOnly Property TableName() As String
        Set(ByVal Value As String)
            strTableName = Value
        End Set
    End Property

    Public WriteOnly Property FieldName() As String
        Set(ByVal Value As String)
            strFieldName = Value
        End Set
    End Property

    Public Property SQL_Statement() As String
        Get
            ' Reading this runs BuildSQL, which stores the built statement in strSQL. Later
            ' criteria changes are then ignored until Reset_SQL clears it.
            BuildSQL()
            Return strSQL
        End Get
        Set(ByVal Value As String)
            ' An explicit statement bypasses the builder. FieldName is still required, because
            ' it names the column read from each row.
            strSQL = Value
        End Set
    End Property

    Public WriteOnly Property NoRepeats() As Boolean
        Set(ByVal Value As Boolean)
            boolNoRepeats = Value
        End Set
    End Property

    Public WriteOnly Property CriteriaField1() As String
        Set(ByVal Value As String)
            strCriteriaField1 = Value
        End Set
    End Property
    Public WriteOnly Property CriteriaOperator1() As String
        Set(ByVal Value As String)
            strCriteriaOperator1 = Value
        End Set
    End Property
    Public WriteOnly Property Criteria1() As String
        Set(ByVal Value As String)
            strCriteria1 = Value
        End Set
    End Property

    Public WriteOnly Property CriteriaAndOr2() As String
        Set(ByVal Value As String)
            ' Pasted into the SQL as given after upper-casing, so it must be AND or OR.
            strCriteriaAndOr2 = Value.ToUpper
        End Set
    End Property
    Public WriteOnly Property CriteriaField2() As String
        Set(ByVal Value As String)
            strCriteriaField2 = Value
        End Set
    End Property
    Public WriteOnly Property CriteriaOperator2() As String
        Set(ByVal Value As String)
            strCriteriaOperator2 = Value
        End Set
    End Property
    Public WriteOnly Property Criteria2() As String
        Set(ByVal Value As String)
            strCriteria2 = Value
        End Set
    End Property

    Public WriteOnly Property CriteriaAndOr3() As String
        Set(ByVal Value As String)
            strCriteriaAndOr3 = Value.ToUpper
        End Set
    End Property
    Public WriteOnly Property CriteriaField3() As String
        Set(ByVal Value As String)
            strCriteriaField3 = Value
        End Set
    End Property
    Public WriteOnly Property CriteriaOperator3() As String
        Set(ByVal Value As String)
            strCriteriaOperator3 = Value
        End Set
    End Property
    Public WriteOnly Property Criteria3() As String
        Set(ByVal Value As String)
            strCriteria3 = Value
        End Set
    End Property

    Public WriteOnly Property GroupOnThisField() As Boolean
        Set(ByVal Value As Boolean)
            boolGroupOnThisField = Value
        End Set
    End Property

    Public WriteOnly Property GroupByField() As String
        Set(ByVal Value As String)
            strGroupByField = Value
        End Set
    End Property

    Public WriteOnly Property SortOnThisField() As Boolean
        Set(ByVal Value As Boolean)
            boolSortOnThisField = Value
        End Set
    End Property

    Public WriteOnly Property SortDirection() As String
        Set(ByVal Value As String)
            ' Pasted after the ORDER BY field, so it must be ASC or DESC. Reset_Sorting sets
            ' ASC.
            strSortDirection = Value.ToUpper
        End Set
    End Property

    Public WriteOnly Property OrderByField() As String
        Set(ByVal Value As String)
            strOrderByField = Value
        End Set
    End Property

    Public WriteOnly Property ClearObject() As Boolean
        Set(ByVal Value As Boolean)
            boolClear = Value
        End Set
    End Property

    Public WriteOnly Property AddNew() As Boolean
        Set(ByVal Value As Boolean)
            boolAddNew = Value
        End Set
    End Property
    Public WriteOnly Property NoRecordsDisplayText() As String
        Set(ByVal Value As String)
            strNoRecord = Value
        End Set
    End Property
    Public WriteOnly Property AddBrackets() As Boolean
        Set(ByVal Value As Boolean)
            boolAddBrackets = Value
        End Set
    End Property

    Public ReadOnly Property RecordCount() As Integer
        Get
            Return lngRecordCount
        End Get
    End Property

    Public ReadOnly Property Result() As Integer
        Get
            Return intResult
        End Get
    End Property

    '/// Default Constructor ///
    Public Sub New()
        ' Clears the query, grouping and sorting settings; the display options keep their
        ' field initialisers.
        Reset_All()
    End Sub

    '/// Public Methods ///
    '-------------------------------------------------------------------------------------
    'Method:        Populate
    'Description:   Generic function to provide overall routing
    '-------------------------------------------------------------------------------------
    Public Sub Populate()
        ' Populate has no handler of its own. In mode 0 with no object set, obObject is
        ' Nothing and GetType throws to the caller.
        Select Case intObjectMode
            Case 0
                ' The exact type name is compared, so a class derived from ComboBox or ListBox
                ' matches neither branch. Nothing is filled and Result is not updated.
                If obObject.GetType.ToString = "System.Windows.Forms.ComboBox" Then
                    Me.PopulateCombo(CType(obObject, ComboBox))
                ElseIf obObject.GetType.ToString = "System.Windows.Forms.ListBox" Then
                    Me.PopulateListBox(CType(obObject, ListBox))
                End If
            Case 1
                Me.PopulateCombo(cboComboBox)
            Case 2
                Me.PopulateListBox(lstListBox)
        End Select
    End Sub

    '-------------------------------------------------------------------------------------
    'Method:        PopulateCombo
    'Description:   For a specific combo this function populates it
    '-------------------------------------------------------------------------------------
    Private Sub PopulateCombo(ByRef cboCombo As ComboBox)
        ' PopulateListBox repeats this body for list boxes, so a change to one normally
        ' belongs in the other.
        Dim ceDA As SqlServerCe.SqlCeDataAdapter = Nothing
        Dim dtData As DataTable
        Dim strItem As String
        Try
            intResult = 0
            ' Build the SQL string if necessary
            BuildSQL()

            ' Check that enough parameters have been provided
            If strSQL <> "" Then
                ' With no explicit SQL, BuildSQL needs FieldName, so a missing FieldName gives
                ' Result 1. Only an explicit SQL without FieldName reaches 2.
                If strFieldName <> "" Then
                    ' Query the database
                    ceDA = New SqlServerCe.SqlCeDataAdapter(strSQL, ceConnection)
                    dtData = New DataTable
                    ceDA.Fill(dtData)

                    ' Get the record count
                    lngRecordCount = dtData.Rows.Count

                    ' With ClearObject False the new items are appended after existing ones,
                    ' and the NoRepeats check below also compares against those existing
                    ' items.
                    If boolClear Then
                        cboCombo.Items.Clear()
                    End If
                    If dtData.Rows.Count > 0 Then
                        For Each drData As DataRow In dtData.Rows
                            ' Build the value for the combo
                            If Not boolAddBrackets Then
                                strItem = drData(strFieldName).ToString
                            Else
                                ' Brackets are added before the duplicate check, so the
                                ' comparison is on the bracketed text.
                                strItem = "[" & drData(strFieldName).ToString & "]"
                            End If

                            ' Add the value to the combo
                            If boolNoRepeats Then
                                ' Add the item only if it doesn't already exist in the combo
                                Dim boolAdd As Boolean = True
                                Dim strCurrent As String
                                ' A full scan of the items for every row, without stopping at
                                ' a match. 1,000 distinct rows cost 499,500 comparisons.
                                For Each strCurrent In cboCombo.Items
                                    If strCurrent = strItem Then
                                        boolAdd = False
                                    End If
                                Next
                                If boolAdd Then
                                    cboCombo.Items.Add(strItem)
                                End If
                            Else
                                ' Add the item regardless of whether it already exists in the list
                                cboCombo.Items.Add(strItem)
                            End If
                        Next
                    Else
                        ' Added only when the query returns no rows; an empty
                        ' NoRecordsDisplayText adds nothing.
                        If strNoRecord <> "" Then
                            cboCombo.Items.Add(strNoRecord)
                        End If
                    End If
                    ' Always the last entry. With ClearObject False each Populate call appends
                    ' another one.
                    If boolAddNew Then
                        Dim clsLanguage As New clsLanguage
                        cboCombo.Items.Add(clsLanguage.LoadLangStringMod("clsPopulateObject", "AddNew", "[Add New]"))
                    End If
                    intResult = 0
                Else
                    intResult = 2
                End If
            Else
                intResult = 1
            End If
        Catch excError As Exception
            ' Err.Number values 91, 383 and 3265 map to 10, 11 and 12. Any other error gives
            ' 99 when Result was 0, so a failure never leaves Result at 0.
            Select Case Err.Number
                Case 91
                    intResult = 10
                Case 383
                    intResult = 11
                Case 3265
                    intResult = 12
            End Select
            If intResult = 0 Then
                intResult = 99
            End If
        Finally
            If ceDA IsNot Nothing Then
                If ceDA.SelectCommand IsNot Nothing Then
                    ceDA.SelectCommand.Dispose()
                End If
                ceDA.Dispose()
            End If
        End Try
    End Sub

    '-------------------------------------------------------------------------------------
    'Method:        PopulateListBox
    'Description:   For a specific list box this function populates it
    '-------------------------------------------------------------------------------------
    Private Sub PopulateListBox(ByRef lstListBox As ListBox)
        ' Mirrors PopulateCombo. The parameter shadows the lstListBox field, so the list box
        ' passed in is the one filled.
        Dim ceDA As SqlServerCe.SqlCeDataAdapter = Nothing
        Dim dtData As DataTable
        Dim strItem As String
        Try
            intResult = 0
            ' Build the SQL string if necessary
            BuildSQL()

            ' Check that enough parameters have been provided
            If strSQL <> "" Then
                If strFieldName <> "" Then
                    ' Query the database
                    ceDA = New SqlServerCe.SqlCeDataAdapter(strSQL, ceConnection)
                    dtData = New DataTable
                    ceDA.Fill(dtData)

                    ' Get the record count
                    lngRecordCount = dtData.Rows.Count

                    If boolClear Then
                        lstListBox.Items.Clear()
                    End If
                    If dtData.Rows.Count > 0 Then
                        For Each drData As DataRow In dtData.Rows
                            ' Build the value for the list box
                            If Not boolAddBrackets Then
                                strItem = drData(strFieldName).ToString
                            Else
                                strItem = "[" & drData(strFieldName).ToString & "]"
                            End If

                            ' Add the value to the list box
                            If boolNoRepeats Then
                                ' Add the item only if it doesn't already exist in the listbox
                                Dim boolAdd As Boolean = True
                                Dim strCurrent As String
                                For Each strCurrent In lstListBox.Items
                                    If strCurrent = strItem Then
                                        boolAdd = False
                                    End If
                                Next
                                If boolAdd Then
                                    lstListBox.Items.Add(strItem)
                                End If
                            Else
                                ' Add the item regardless of whether it already exists in the list
                                lstListBox.Items.Add(strItem)
                            End If
                        Next
                    Else
                        If strNoRecord <> "" Then
                            lstListBox.Items.Add(strNoRecord)
                        End If
                    End If
                    If boolAddNew Then
                        Dim clsLanguage As New clsLanguage
                        lstListBox.Items.Add(clsLanguage.LoadLangStringMod("clsPopulateObject", "AddNew", "[Add New]"))
                    End If
                    intResult = 0
                Else
                    intResult = 2
                End If
            Else
                intResult = 1
            End If
        Catch excError As Exception
            Select Case Err.Number
                Case 91
                    intResult = 10
                Case 383
                    intResult = 11
                Case 3265
                    intResult = 12
            End Select
            If intResult = 0 Then
                intResult = 99
            End If
        Finally
            If ceDA IsNot Nothing Then
                If ceDA.SelectCommand IsNot Nothing Then
                    ceDA.SelectCommand.Dispose()
                End If
                ceDA.Dispose()
            End If
        End Try
    End Sub

    Private Sub BuildSQL()
        Try
            ' Builds only when no statement is stored and both FieldName and TableName are
            ' set. Otherwise strSQL is left as it is, including a statement built by an
            ' earlier call.
            If strSQL = "" AndAlso strFieldName <> "" And strTableName <> "" Then
                strSQL = "SELECT " & strFieldName & " FROM " & strTableName
                ' Add the first criteria
                If strCriteriaField1 <> "" Then
                    ' The operator is inserted with no spaces around it: "=" gives Name='x',
                    ' while a word operator such as LIKE needs its own spaces.
                    strSQL = strSQL & " WHERE " & strCriteriaField1 & strCriteriaOperator1 & AddQuotesToCriteria(strCriteria1)
                End If
                ' Add the second criteria
                If strCriteriaField2 <> "" Then
                    ' Joined with CriteriaAndOr2, which Reset_SQL sets to AND.
                    strSQL = strSQL & " " & strCriteriaAndOr2 & " " & strCriteriaField2 & strCriteriaOperator2 & AddQuotesToCriteria(strCriteria2)
                End If
                ' Add the third criteria
                If strCriteriaField3 <> "" Then
                    strSQL = strSQL & " " & strCriteriaAndOr3 & " " & strCriteriaField3 & strCriteriaOperator3 & AddQuotesToCriteria(strCriteria3)
                End If
                ' Group on the field
                If boolGroupOnThisField And strGroupByField = "" Then
                    ' A GroupByField takes priority and groups even when GroupOnThisField is
                    ' False. The flag alone groups on FieldName.
                    strSQL = strSQL & " GROUP BY " & strFieldName
                ElseIf strGroupByField <> "" Then
                    strSQL = strSQL & " GROUP BY " & strGroupByField
                End If
                ' Sort on the field
                If boolSortOnThisField And strOrderByField = "" Then
                    ' Likewise an OrderByField sorts even when SortOnThisField is False.
                    ' SortDirection is appended in both cases.
                    strSQL = strSQL & " ORDER BY " & strFieldName & " " & strSortDirection
                ElseIf strOrderByField <> "" Then
                    strSQL = strSQL & " ORDER BY " & strOrderByField & " " & strSortDirection
                End If
            End If
        Catch excError As Exception
            Dim objError As New clsException(excError, True, True, Me.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Quotes a criterion value for the SQL text. Empty becomes '', so the field is compared
    ''' with empty text, not NULL. Values IsNumeric accepts stay unquoted, so 42 stays 42.
    ''' Otherwise one leading and one trailing quote are stripped, inner quotes are doubled and
    ''' the result is quoted: abc and 'abc' both give 'abc', and it's gives 'it''s'.
    ''' </summary>
    Private Function AddQuotesToCriteria(ByVal strCrit As String) As String
        Try
            If strCrit = "" Then
                strCrit = "''"
            Else
                If Not IsNumeric(strCrit) Then
                    If strCrit.StartsWith("'") Then
                        strCrit = strCrit.Substring(1)
                    End If
                    If strCrit.EndsWith("'") Then
                        strCrit = strCrit.Substring(0, strCrit.Length - 1)
                    End If
                    strCrit = "'" & strCrit.Replace("'", "''") & "'"
                End If
            End If
            Return strCrit
        Catch excError As Exception
            Return strCrit
        End Try
    End Function

    ''' <summary>
    ''' Resets only the query, grouping and sorting settings. The target, connection, NoRepeats,
    ''' ClearObject, AddNew, NoRecordsDisplayText and AddBrackets keep their values.
    ''' </summary>
    Public Sub Reset_All()
        Reset_SQL()
        Reset_Grouping()
        Reset_Sorting()
    End Sub
    Public Sub Reset_SQL()
        strTableName = ""
        strFieldName = ""
        ' Clearing strSQL is what lets BuildSQL build a fresh statement on the next Populate.
        strSQL = ""
        ' Set defaults
        strCriteriaField1 = ""
        strCriteria1 = ""
        strCriteriaOperator1 = "="
        strCriteriaField2 = ""
        strCriteria2 = ""
        strCriteriaAndOr2 = "AND"
        strCriteriaOperator2 = "="
        strCriteriaField3 = ""
        strCriteria3 = ""
        strCriteriaAndOr3 = "AND"
        strCriteriaOperator3 = "="
    End Sub
    Public Sub Reset_Grouping()
        ' Set defaults
        boolGroupOnThisField = False
        strGroupByField = ""
    End Sub
    Public Sub Reset_Sorting()
        ' Set defaults
        boolSortOnThisField = False
        strSortDirection = "ASC"
        strOrderByField = ""
    End Sub
End Class
