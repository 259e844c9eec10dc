' Recomputes the NextRun time for every row of tblSchedule and saves the results back to the
' table. Calc_All_Run_Times loads the table through a SQL CE adapter, calls Next_Run_Time in
' "AUTO" mode for each row, and writes the changed rows back through a command builder.
' Next_Run_Time picks a branch by schedule unit (0 to 9), builds a first candidate from the start
' date and start time, and steps it forward until it passes the current clock. The day, week and
' biweekly branches then pass the candidate to Verify_Day, which moves it forward to the nearest
' ticked weekday. Every result is measured against Now, so the same row gives different answers at
' different call times.
#Region " Imports "

Imports System.Data.SqlServerCe

#End Region

Public Class clsReportScheduler

    ''' <summary>
    ''' Returns True once the rows are computed and saved, and False on any exception. Update runs
    ''' only after the whole loop has finished, so a failure while converting or computing any row
    ''' means no row is written.
    ''' </summary>
    Public Function Calc_All_Run_Times() As Boolean

        '------------------------------------------------------------------------------
        ' This function updates the NextRun field for all the items in tblSchedule.

        Try

            ' ReportSDF supplies the connection that the adapter opens for Fill and again for
            ' Update.
            Dim objDB As clsDatabase = New clsDatabase()
            ' SELECT * brings back every column the loop reads, as well as the key columns the
            ' command builder needs to generate an UPDATE statement.
            Using dbAdapter As SqlCeDataAdapter = New SqlCeDataAdapter( _
                "SELECT * FROM tblSchedule", objDB.ReportSDF)
            Dim dbTable As DataTable = New DataTable()
            dbAdapter.Fill(dbTable)
            ' The builder attaches itself to the adapter and derives the UPDATE command from the
            ' SELECT. Without it, the Update call below would have no command for the modified
            ' rows.
            Using dbCmdBuilder As SqlCeCommandBuilder = _
                              New SqlCeCommandBuilder(dbAdapter)

            Dim dbRow As DataRow

            ' Each column is converted with CDate, CInt or CBool, so a DBNull or an unconvertible
            ' value in any row throws and ends the whole run with False. MinPastHr is passed as
            ' intMinPastHr, which the monthly units read as a day of the month.
            For Each dbRow In dbTable.Rows
                ' "AUTO" lets Next_Run_Time substitute the current date for a start date that is
                ' already past.
                dbRow("NextRun") = Next_Run_Time("AUTO", CDate(dbRow("StartTime")), _
                    CInt(dbRow("SchedUnitID")), CInt(dbRow("SchedIncrement")), _
                    CDate(dbRow("StartDate")), CInt(dbRow("MinPastHr")), _
                    CBool(dbRow("Day_Sun")), CBool(dbRow("Day_Mon")), CBool(dbRow("Day_Tue")), _
                    CBool(dbRow("Day_Wed")), CBool(dbRow("Day_Thu")), CBool(dbRow("Day_Fri")), _
                    CBool(dbRow("Day_Sat")))
            Next

            ' Writes back only the rows whose NextRun value changed since Fill.
            dbAdapter.Update(dbTable)
            End Using
            End Using

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Units 0 and 1 work from the current clock only. Units 2 to 4 start from dtCalcDate. Units 5
    ''' to 8 start from the start date's month and year whatever the mode, and unit 9 returns the
    ''' start date unchanged. Any unit outside 0 to 9 matches no case, so the returned value is the
    ''' default DateTime.
    ''' </summary>
    Public Function Next_Run_Time(ByRef strMode As String, _
                                ByRef timStartTime As DateTime, _
                                ByRef intSchedUnit As Integer, _
                                ByRef intIncrement As Integer, _
                                ByRef dtStartDate As DateTime, _
                                ByRef intMinPastHr As Integer, _
                                ByRef boolSun As Boolean, _
                                ByRef boolMon As Boolean, _
                                ByRef boolTue As Boolean, _
                                ByRef boolWed As Boolean, _
                                ByRef boolThu As Boolean, _
                                ByRef boolFri As Boolean, _
                                ByRef boolSat As Boolean) As DateTime

        '=======================================================================
        ' Purpose:  This procedure determines the next run time.
        '
        ' Inputs:   strMode --> Manual or automatic run
        '           intSchedUnit --> Sched unit ID from tblSchedUnit
        '           intIncrement --> Number of units between sched dates eg. 2 for every 2 days
        '           dtStartDate --> Start date
        '           intMinPastHr --> Min past hr for sched unit() = 1 eg. 5 after the hr
        '           booleans --> Days selected to run
        '
        ' Returns:  DateTime --> next run time
        '=======================================================================

        Try

            Dim dtCalcDate, dtCurrentDate, dtNextRuntime As DateTime
            Dim intMonth, intYear, intDay, intDesiredDay As Integer
            Dim boolL_Done, boolM_Done, boolR_Done, boolY_Done As Boolean

            ' Captures the clock once so that the minute and hour units truncate against a single
            ' instant. The monthly and yearly loops later reuse this variable as scratch space.
            dtCurrentDate = Now()

            '    If auto and past the start date then use the current day.
            '    If manual, then use start date regardless

            If strMode = "AUTO" And Today > dtStartDate Then
                ' Today has no time part, so a start date of today is not "past" and falls through
                ' to the Else branch. For example, with a start date of yesterday in AUTO mode,
                ' the candidate is built on today's date.
                dtCalcDate = Now()
            Else
                ' Manual mode, or a start date of today or later, keeps the stored start date.
                dtCalcDate = dtStartDate
            End If

            '    Find the next run date depending on the sched unit

            Select Case intSchedUnit
                Case 0     '    Minutes

                    ' Drops the seconds and adds the increment. For example, 10:07:45 with an
                    ' increment of 15 gives 10:22:00. The start date, start time and day flags
                    ' play no part here.
                    dtNextRuntime = New DateTime(dtCurrentDate.Year, _
                        dtCurrentDate.Month, dtCurrentDate.Day, _
                        dtCurrentDate.Hour, dtCurrentDate.Minute, 0).AddMinutes(intIncrement)

                Case 1      '    Hours

                    ' Builds the current hour at minute intMinPastHr. A value outside 0 to 59
                    ' makes the constructor throw, which the Catch handles.
                    dtNextRuntime = New DateTime(dtCurrentDate.Year, _
                        dtCurrentDate.Month, dtCurrentDate.Day, _
                        dtCurrentDate.Hour, intMinPastHr, 0)

                    ' Adds the increment until the time is no longer in the past. For example, at
                    ' 10:40 with MinPastHr 5 and an increment of 2, 10:05 becomes 12:05.
                    While dtNextRuntime < Now()
                        dtNextRuntime = dtNextRuntime.AddHours(intIncrement)
                    End While

                Case 2      '    Days

                    ' Puts the start time on the calc date, dropping the seconds.
                    dtNextRuntime = _
                                New DateTime(dtCalcDate.Year, dtCalcDate.Month, _
                                dtCalcDate.Day, timStartTime.Hour, _
                                timStartTime.Minute, 0)

                    ' Advances one day at a time. For example, at 14:00 with a start time of
                    ' 09:30, today's 09:30 has already passed, so the result is tomorrow at 09:30.
                    While (dtNextRuntime < Now())
                        dtNextRuntime = dtNextRuntime.AddDays(1)
                    End While

                    ' May push the date forward up to six more days to land on a ticked weekday.
                    ' The time of day is kept.
                    dtNextRuntime = Verify_Day(dtNextRuntime, boolSun, _
                                    boolMon, boolTue, boolWed, boolThu, _
                                    boolFri, boolSat)

                Case 3      '    Weeks

                    dtNextRuntime = _
                        New DateTime(dtCalcDate.Year, dtCalcDate.Month, _
                            dtCalcDate.Day, timStartTime.Hour, _
                                timStartTime.Minute, 0)

                    ' Stepping by 7 times the increment keeps the calc date's weekday. For
                    ' example, with an increment of 2 and a Monday calc date, the result falls on
                    ' every other Monday until it is in the future.
                    While (dtNextRuntime < System.DateTime.Now())
                        dtNextRuntime = dtNextRuntime.AddDays(7 * intIncrement)
                    End While

                    dtNextRuntime = Verify_Day(dtNextRuntime, boolSun, _
                        boolMon, boolTue, boolWed, boolThu, _
                        boolFri, boolSat)

                Case 4      '    Biweekly

                    dtNextRuntime = _
                        New DateTime(dtCalcDate.Year, dtCalcDate.Month, _
                            dtCalcDate.Day, timStartTime.Hour, _
                                timStartTime.Minute, 0)

                    While (dtNextRuntime < Now())
                        ' Always steps 14 days, whatever the increment.
                        dtNextRuntime = dtNextRuntime.AddDays(14)
                    End While

                    dtNextRuntime = Verify_Day(dtNextRuntime, boolSun, _
                        boolMon, boolTue, boolWed, boolThu, _
                        boolFri, boolSat)

                Case 5      '    Monthly

                    ' intMinPastHr serves as the day of the month here, and the search begins at
                    ' the start date's month even when that month is long past.
                    intMonth = dtStartDate.Month
                    intYear = dtStartDate.Year
                    boolL_Done = False

                    While Not boolL_Done

                        '    Verify that the day is within the range of days for a given month

                        intDay = intMinPastHr

                        ' Clamps the day to the month's length, so day 31 becomes 30 in April and
                        ' 28 in a non-leap February. intDay is reset from intMinPastHr on each
                        ' pass, so the clamp for one month does not carry into the next.
                        If intDay > Date.DaysInMonth(intYear, intMonth) Then
                            intDay = Date.DaysInMonth(intYear, intMonth)
                        End If

                        dtCurrentDate = New DateTime(intYear, intMonth, _
                                                intDay, timStartTime.Hour, _
                                                timStartTime.Minute, 0)

                        ' The comparison is strict, so a candidate exactly equal to Now is skipped
                        ' and the next month is tried.
                        If dtCurrentDate > Now() Then
                            boolL_Done = True
                        Else
                            intMonth = intMonth + 1

                            ' Month 13 rolls over to January of the following year.
                            If intMonth > 12 Then
                                intYear = intYear + 1
                                intMonth = intMonth - 12
                            End If
                        End If
                    End While

                    ' Rebuilds the same value that ended the loop, since intYear, intMonth and
                    ' intDay are unchanged after the last pass.
                    dtNextRuntime = New DateTime(intYear, intMonth, _
                                     intDay, timStartTime.Hour, _
                                     timStartTime.Minute, 0)

                Case 6      '    Bimonthly

                    intMonth = dtStartDate.Month
                    intYear = dtStartDate.Year
                    boolM_Done = False

                    While Not boolM_Done

                        '    Verify that the day is within the range of days for a given month

                        intDay = intMinPastHr

                        If intDay > Date.DaysInMonth(intYear, intMonth) Then
                            intDay = Date.DaysInMonth(intYear, intMonth)
                        End If

                        dtCurrentDate = New DateTime(intYear, intMonth, _
                                                intDay, timStartTime.Hour, _
                                                timStartTime.Minute, 0)

                        If dtCurrentDate > Now() Then
                            boolM_Done = True
                        Else
                            ' Steps two months at a time. The wrap subtracts 12, so November plus
                            ' 2 becomes January and December plus 2 becomes February of the next
                            ' year.
                            intMonth = intMonth + 2

                            If intMonth > 12 Then
                                intYear = intYear + 1
                                intMonth = intMonth - 12
                            End If
                        End If
                    End While

                    dtNextRuntime = New DateTime(intYear, intMonth, _
                                     intDay, timStartTime.Hour, _
                                     timStartTime.Minute, 0)

                Case 7      '    Quarterly

                    intMonth = dtStartDate.Month
                    intYear = dtStartDate.Year
                    boolR_Done = False

                    While Not boolR_Done

                        '    Verify that the day is within the range of days for a given month

                        intDay = intMinPastHr

                        If intDay > Date.DaysInMonth(intYear, intMonth) Then
                            intDay = Date.DaysInMonth(intYear, intMonth)
                        End If

                        dtCurrentDate = New DateTime(intYear, intMonth, _
                                                intDay, timStartTime.Hour, _
                                                timStartTime.Minute, 0)

                        If dtCurrentDate > Now() Then
                            boolR_Done = True
                        Else
                            ' Steps three months at a time. For example, a November start runs
                            ' through November, February, May and August.
                            intMonth = intMonth + 3

                            If intMonth > 12 Then
                                intYear = intYear + 1
                                intMonth = intMonth - 12
                            End If
                        End If
                    End While

                    dtNextRuntime = New DateTime(intYear, intMonth, _
                                     intDay, timStartTime.Hour, _
                                     timStartTime.Minute, 0)

                Case 8      '    Yearly

                    ' Holds the clamped day of the month for the yearly unit. Unlike the monthly
                    ' units, this unit takes its day from the start date, not from intMinPastHr.
                    Dim int As Integer

                    intMonth = dtStartDate.Month
                    intYear = dtStartDate.Year
                    intDesiredDay = dtStartDate.Day
                    boolY_Done = False

                    While Not boolY_Done

                        '    Verify that the day is within the range of days for a given month

                        int = intDesiredDay

                        ' Handles a February 29 start: the day becomes 28 in non-leap years and
                        ' returns to 29 in leap years, because it is reset from intDesiredDay on
                        ' each pass.
                        If int > Date.DaysInMonth(intYear, intMonth) Then
                            int = Date.DaysInMonth(intYear, intMonth)
                        End If

                        dtCurrentDate = New DateTime(intYear, intMonth, _
                                                    int, timStartTime.Hour, _
                                                    timStartTime.Minute, 0)

                        If dtCurrentDate > Now() Then
                            boolY_Done = True
                        Else
                            ' Only the year advances, so the month always stays the start date's
                            ' month.
                            intYear = intYear + 1
                        End If
                    End While

                    dtNextRuntime = New DateTime(intYear, intMonth, _
                                        int, timStartTime.Hour, _
                                        timStartTime.Minute, 0)

                Case 9      '    Single use

                    ' Returns the start date at the start time with no comparison to Now, so the
                    ' result can already be in the past.
                    dtNextRuntime = New DateTime(dtStartDate.Year, _
                         dtStartDate.Month, dtStartDate.Day, _
                           timStartTime.Hour, timStartTime.Minute, 0)
            End Select

            Return dtNextRuntime

        Catch ex As Exception
            ' Hands the exception and the class name from Me.ToString to clsException. Execution
            ' then leaves the function without a Return, which in VB yields the default DateTime.
            Dim objErr As clsException = New clsException(ex, True, _
                                                         True, Me.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns dtDate unchanged when its weekday is ticked or when no day is ticked. Otherwise it
    ''' adds 1 to 6 days to reach the nearest ticked day, wrapping past Saturday. For example, a
    ''' Thursday with only Monday and Tuesday ticked skips Friday, Saturday and Sunday and adds 4 to
    ''' land on Monday.
    ''' </summary>
    Public Function Verify_Day(ByRef dtDate As DateTime, _
                                ByRef boolSun As Boolean, _
                                ByRef boolMon As Boolean, _
                                ByRef boolTue As Boolean, _
                                ByRef boolWed As Boolean, _
                                ByRef boolThu As Boolean, _
                                ByRef boolFri As Boolean, _
                                ByRef boolSat As Boolean) As DateTime

        '=======================================================================
        ' Purpose:  This procedure determines which day to run based on 
        '           the selected days in the add/modify sched dialog.
        '
        ' Inputs:   dtDate          --> the next calculated run date
        '           booleans        --> Days selected to run
        '
        ' Returns:  DateTime --> the run date moved to the next selected day
        '=======================================================================

        Try
            ' Staying at zero is what leaves the date unchanged when no later day is ticked.
            Dim intAdd As Integer = 0

            ' Each case tests the days in calendar order starting from the day after dtDate's
            ' weekday. The ElseIf chain therefore stops at the nearest ticked day, and its offset
            ' equals the distance in days.
            Select Case dtDate.DayOfWeek()    ' day of week

                Case System.DayOfWeek.Sunday

                    If boolSun = False Then
                        If boolMon Then
                            intAdd = 1
                        ElseIf boolTue Then
                            intAdd = 2
                        ElseIf boolWed Then
                            intAdd = 3
                        ElseIf boolThu Then
                            intAdd = 4
                        ElseIf boolFri Then
                            intAdd = 5
                        ElseIf boolSat Then
                            intAdd = 6
                        End If
                    End If
                Case System.DayOfWeek.Monday

                    If boolMon = False Then
                        If boolTue Then
                            intAdd = 1
                        ElseIf boolWed Then
                            intAdd = 2
                        ElseIf boolThu Then
                            intAdd = 3
                        ElseIf boolFri Then
                            intAdd = 4
                        ElseIf boolSat Then
                            intAdd = 5
                        ElseIf boolSun Then
                            intAdd = 6
                        End If
                    End If
                Case System.DayOfWeek.Tuesday

                    If boolTue = False Then
                        If boolWed Then
                            intAdd = 1
                        ElseIf boolThu Then
                            intAdd = 2
                        ElseIf boolFri Then
                            intAdd = 3
                        ElseIf boolSat Then
                            intAdd = 4
                        ElseIf boolSun Then
                            intAdd = 5
                        ElseIf boolMon Then
                            intAdd = 6
                        End If
                    End If
                Case System.DayOfWeek.Wednesday

                    If boolWed = False Then
                        If boolThu Then
                            intAdd = 1
                        ElseIf boolFri Then
                            intAdd = 2
                        ElseIf boolSat Then
                            intAdd = 3
                        ElseIf boolSun Then
                            intAdd = 4
                        ElseIf boolMon Then
                            intAdd = 5
                        ElseIf boolTue Then
                            intAdd = 6
                        End If
                    End If
                Case System.DayOfWeek.Thursday

                    If boolThu = False Then
                        If boolFri Then
                            intAdd = 1
                        ElseIf boolSat Then
                            intAdd = 2
                        ElseIf boolSun Then
                            intAdd = 3
                        ElseIf boolMon Then
                            intAdd = 4
                        ElseIf boolTue Then
                            intAdd = 5
                        ElseIf boolWed Then
                            intAdd = 6
                        End If
                    End If
                Case System.DayOfWeek.Friday

                    If boolFri = False Then
                        If boolSat Then
                            intAdd = 1
                        ElseIf boolSun Then
                            intAdd = 2
                        ElseIf boolMon Then
                            intAdd = 3
                        ElseIf boolTue Then
                            intAdd = 4
                        ElseIf boolWed Then
                            intAdd = 5
                        ElseIf boolThu Then
                            intAdd = 6
                        End If
                    End If
                Case System.DayOfWeek.Saturday

                    If boolSat = False Then
                        If boolSun Then
                            intAdd = 1
                        ElseIf boolMon Then
                            intAdd = 2
                        ElseIf boolTue Then
                            intAdd = 3
                        ElseIf boolWed Then
                            intAdd = 4
                        ElseIf boolThu Then
                            intAdd = 5
                        ElseIf boolFri Then
                            intAdd = 6
                        End If
                    End If
            End Select

            ' AddDays keeps the hour and minute. The date only moves forward, so a candidate that
            ' was already in the future stays in the future.
            Return dtDate.AddDays(intAdd)

        Catch ex As Exception
            Dim objErr As clsException = New clsException(ex, True, _
                                                         True, Me.ToString)
            ' On failure, the caller gets the date unchanged, with no weekday adjustment.
            Return dtDate
        End Try
    End Function


End Class
