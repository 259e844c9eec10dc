Imports System.Data.SqlServerCe
''' <summary>
''' Expands placeholders written as &lt;Tag&gt;, &lt;Tag+n&gt; and &lt;Tag-n&gt; in a text, using
''' the active definitions in tblVariables. The Type column of each row selects how its tag is
''' filled.
''' </summary>
Public Class clsVariables
#Region "Functions"
    ''' <summary>
    ''' Trims the input, loads every active variable and passes the text through Variable_Replace
    ''' once per row, in the order the table returns them. Each pass works on the previous pass's
    ''' output. On any exception the error goes to clsException and the original, untrimmed input is
    ''' returned, dropping any replacements already made.
    ''' </summary>
    Public Function Replace_Variables(ByVal strVariableString As String, Optional ByVal strUser As String = "") As String
        Try
            Dim strNewString As String = ""
            ' Empty input, or Nothing (which compares equal to ""), skips the database read, and
            ' the function returns "".
            If strVariableString <> "" Then
                strNewString = strVariableString.Trim
            End If
            Dim intRange As Integer
            Dim strType As String = "", strVarName As String = "", strFormat As String = "", strIncFactor As String = "", strRegSec As String = "", strRegKey As String = ""
            If strNewString <> "" Then
                Dim cData As New clsDatabase
                ' Rows with a nonzero Deactivate, or with an empty Type or VarName, are never
                ' applied.
                Dim da As New SqlCeDataAdapter("SELECT * FROM tblVariables WHERE Deactivate=0 AND Type<>'' AND VarName<>''", cData.ReportSDF)
                Dim dt As New DataTable
                da.Fill(dt)
                For Each row As DataRow In dt.Rows
                    strType = row.Item("Type").ToString
                    strVarName = row.Item("VarName").ToString
                    ' The optional settings are reset for each row, so a blank column never
                    ' inherits the previous row's value.
                    strFormat = "" : intRange = 0 : strIncFactor = "" : strRegSec = "" : strRegKey = ""
                    If row.Item("StringFormat").ToString <> "" Then
                        strFormat = row.Item("StringFormat").ToString
                    End If
                    If row.Item("Range").ToString <> "" Then
                        ' A Range that CInt cannot convert throws, which ends the whole call
                        ' through the Catch block of Replace_Variables.
                        intRange = CInt(row.Item("Range"))
                    End If
                    If row.Item("IncFactor").ToString <> "" Then
                        strIncFactor = row.Item("IncFactor").ToString
                    End If
                    If row.Item("RegSec").ToString <> "" Then
                        strRegSec = row.Item("RegSec").ToString
                    End If
                    If row.Item("RegKey").ToString <> "" Then
                        strRegKey = row.Item("RegKey").ToString
                    End If
                    strNewString = Variable_Replace(strType, strNewString, strVarName, strFormat, intRange, strIncFactor, strRegSec, strRegKey, strUser)
                Next
            End If
            Return strNewString
        Catch ex As Exception
            Dim cException As New clsException(ex, True, True, ToString)
            Return strVariableString
        End Try
    End Function
    ''' <summary>
    ''' Maps IncFactor to the DateAdd interval used by DateTime tags, and an empty IncFactor means
    ''' days. Any other text leaves diIncrement at the enum's default, DateInterval.Year. DateSpec
    ''' rows pass their own IncFactor text to DateSpec instead.
    ''' </summary>
    Private Function Variable_Replace(ByVal strType As String, ByVal strInitial As String, ByVal strTag As String, ByVal strFormat As String, ByVal intRange As Integer, ByVal strIncFactor As String, _
                                    ByVal strRegSec As String, ByRef strRegKey As String, Optional ByVal strUser As String = "") As String
        Try
            Dim strNewString As String = strInitial
            Dim diIncrement As DateInterval
            Select Case strIncFactor
                Case "Year"
                    diIncrement = DateInterval.Year
                Case "Month"
                    diIncrement = DateInterval.Month
                Case "Day"
                    diIncrement = DateInterval.Day
                Case "Hour"
                    diIncrement = DateInterval.Hour
                Case "Min"
                    diIncrement = DateInterval.Minute
                Case "Sec"
                    diIncrement = DateInterval.Second
                Case ""
                    diIncrement = DateInterval.Day
            End Select
            Dim x As Integer
            Dim y As Integer
            Select Case strType
                Case "DateTime"
                    ' Example: tag Today, IncFactor Day, Range 2, format yyyyMMdd. <Today> becomes
                    ' the current date, <Today+1> and <Today+2> the next two days, and <Today-2>
                    ' two days ago. <Today+3> lies outside the range and stays as written, and
                    ' with Range 0 only <Today> is replaced.
                    If strNewString.Contains("<" & strTag) Then
                        If strNewString.Contains("<" & strTag & ">") Then
                            strNewString = strNewString.Replace("<" & strTag & ">", FormatDate(Now, strFormat))
                        End If
                        If strNewString.Contains("<" & strTag & "+") Then
                            For x = 1 To intRange
                                ' The offset is matched as plain digits, so a token like
                                ' <Today+01> never matches.
                                strNewString = strNewString.Replace("<" & strTag & "+" & x & ">", FormatDate(DateAdd(diIncrement, x, Now), strFormat))
                            Next
                        End If
                        If strNewString.Contains("<" & strTag & "-") Then
                            For y = 1 To intRange
                                strNewString = strNewString.Replace("<" & strTag & "-" & y & ">", FormatDate(DateAdd(diIncrement, -y, Now), strFormat))
                            Next
                        End If
                    End If
                Case "DateSpec"
                    strNewString = DateSpec(strNewString, strTag, strIncFactor, strFormat, intRange)
                Case "Registry"
                    ' Looks up the value with GetSetting under the application title, the row's
                    ' RegSec section and its RegKey key. A missing setting yields "", so the tag
                    ' is replaced by nothing.
                    strNewString = strNewString.Replace("<" & strTag & ">", GetSetting(pstrAppTitle, strRegSec, strRegKey, ""))
                Case "UserSpec"
                    ' Only the MyEmail and MyName tags are filled; any other UserSpec tag name
                    ' leaves the text unchanged. An empty strUser means the current user.
                    Select Case strTag
                        Case "MyEmail"
                            strNewString = strNewString.Replace("<" & strTag & ">", MyEmail(strUser))
                        Case "MyName"
                            strNewString = strNewString.Replace("<" & strTag & ">", MyName(strUser))
                    End Select
            End Select
            Return strNewString
        Catch ex As Exception
            Dim cException As New clsException(ex, True, True, ToString)
            Return strInitial
        End Try
    End Function
    ''' <summary>
    ''' Replaces tags with the first or last day of a month: &lt;Tag&gt; and &lt;Tag+n&gt; count
    ''' months forward from the current month, and &lt;Tag-n&gt; (including &lt;Tag-0&gt;) counts
    ''' back. For example, in March with IncFactor FirstDay and Range 1, &lt;Tag&gt; is 1 March,
    ''' &lt;Tag+1&gt; is 1 April and &lt;Tag-1&gt; is 1 February. An empty IncFactor behaves like
    ''' LastDay, and any other value leaves dtTarget at its initial Date value.
    ''' </summary>
    Private Function DateSpec(ByVal strNewString As String, ByVal strTag As String, ByVal strIncFactor As String, ByVal strFormat As String, ByVal intRange As Integer) As String
        Try
            If strNewString.Contains("<" & strTag) Then
                Dim cMisc As New clsMiscFunctions
                Dim dtFirstDay As Date
                Dim dtLastDay As Date
                Dim dtTarget As Date
                Dim intDay As Integer = Now.Day
                Dim intMonth As Integer = Now.Month
                Dim intYear As Integer = Now.Year
                Dim intLastDay As Integer
                Dim incMonth As Integer = intMonth
                Dim incYear As Integer = intYear
                If strNewString.Contains("<" & strTag & ">") Or strNewString.Contains("<" & strTag & "+") Then
                    Dim x As Integer
                    For x = 0 To intRange
                        ' Months only move up one at a time, so one subtraction of 12 is enough:
                        ' month 13 becomes January of the next year.
                        If incMonth > 12 Then
                            incMonth = incMonth - 12
                            incYear = incYear + 1
                        End If
                        dtFirstDay = New Date(incYear, incMonth, 1)

                        intLastDay = cMisc.LastDayOfMonth(incMonth, incYear)
                        dtLastDay = New Date(incYear, incMonth, intLastDay)

                        Select Case strIncFactor
                            Case "FirstDay"
                                dtTarget = dtFirstDay
                            Case "LastDay"
                                dtTarget = dtLastDay
                            Case ""
                                dtTarget = dtLastDay
                        End Select

                        If x = 0 Then
                            strNewString = strNewString.Replace("<" & strTag & ">", FormatDate(dtTarget, strFormat))
                        Else
                            strNewString = strNewString.Replace("<" & strTag & "+" & x & ">", FormatDate(dtTarget, strFormat))
                        End If
                        incMonth = incMonth + 1
                    Next
                End If

                ' Counting back restarts from the current month and year, because the forward loop
                ' has advanced them.
                If strNewString.Contains("<" & strTag & "-") Then
                    incYear = intYear
                    incMonth = intMonth
                    Dim x As Integer
                    For x = 0 To intRange
                        ' Month 0 becomes December of the previous year.
                        If incMonth < 1 Then
                            incMonth = incMonth + 12
                            incYear = incYear - 1
                        End If
                        dtFirstDay = DateSerial(incYear, incMonth, 1)

                        intLastDay = cMisc.LastDayOfMonth(incMonth, incYear)
                        dtLastDay = DateSerial(incYear, incMonth, intLastDay)

                        Select Case strIncFactor
                            Case "FirstDay"
                                dtTarget = dtFirstDay
                            Case "LastDay"
                                dtTarget = dtLastDay
                            Case ""
                                dtTarget = dtLastDay
                        End Select

                        strNewString = strNewString.Replace("<" & strTag & "-" & x & ">", FormatDate(dtTarget, strFormat))
                        incMonth = incMonth - 1
                    Next
                End If
            End If
            Return strNewString
        Catch ex As Exception
            Dim cException As New clsException(ex, True, True, ToString)
            ' Unlike the other functions, this returns "" on failure, so Replace_Variables
            ' continues with an empty text.
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' The format "dow", in any letter case, gives the weekday as a number from 1 for Sunday to 7
    ''' for Saturday. Other formats go to Date.ToString, where an empty format gives the general
    ''' format and an invalid one throws and falls back to the default text.
    ''' </summary>
    Private Function FormatDate(ByVal dtDate As Date, ByVal strFormat As String) As String
        Try
            If strFormat.ToLower = "dow" Then
                Return (dtDate.DayOfWeek + 1).ToString
            End If
            Return dtDate.ToString(strFormat)
        Catch ex As Exception
            Dim cException As New clsException(ex, True, True, ToString)
            Return dtDate.ToString
        End Try
    End Function
    ''' <summary>
    ''' Returns the FromEmail of the tblEmailSettings row whose WinUser matches, with quotes doubled
    ''' as in the rights query. No row, an empty value or an exception all give "".
    ''' </summary>
    Public Function MyEmail(Optional ByVal strUser As String = "") As String
        Try
            If strUser = "" Then
                Dim cMisc As New clsMiscFunctions
                strUser = cMisc.CurrentUser()
            End If
            Dim strEmail As String = ""
            Dim cData As New clsDatabase
            Dim daEmail As New SqlCeDataAdapter("SELECT FromEmail FROM tblEmailSettings WHERE WinUser=N'" & strUser.Replace("'", "''") & "'", cData.ReportSDF)
            Dim dtEmail As New DataTable
            daEmail.Fill(dtEmail)
            If dtEmail.Rows.Count > 0 Then
                With dtEmail.Rows(0)
                    If .Item("FromEmail").ToString <> "" Then
                        strEmail = .Item("FromEmail").ToString
                    End If
                End With
            End If
            Return strEmail
        Catch ex As Exception
            Dim cException As New clsException(ex, True, True, ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Performs the same lookup as MyEmail, but for FromName.
    ''' </summary>
    Public Function MyName(Optional ByVal strUser As String = "") As String
        Try
            If strUser = "" Then
                Dim cMisc As New clsMiscFunctions
                strUser = cMisc.CurrentUser()
            End If
            Dim strName As String = ""
            Dim cData As New clsDatabase
            Dim daName As New SqlCeDataAdapter("SELECT FromName FROM tblEmailSettings WHERE WinUser=N'" & Replace(strUser, "'", "''") & "'", cData.ReportSDF)
            Dim dtName As New DataTable
            daName.Fill(dtName)
            If dtName.Rows.Count > 0 Then
                With dtName.Rows(0)
                    If .Item("FromName").ToString <> "" Then
                        strName = .Item("FromName").ToString
                    End If
                End With
            End If
            Return strName
        Catch ex As Exception
            Dim cException As New clsException(ex, True, True, ToString)
            Return ""
        End Try
    End Function
#End Region

End Class
