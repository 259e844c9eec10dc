Module modDefinitions

    Public Enum gSystems
        [Exchange] = 1
        [File] = 2
        [Process] = 3
        [Service] = 4
        [VMware] = 5
        [ETrade] = 6
        [Event] = 7
        [Disk] = 8
        [Availability] = 9
        ''' <summary>
        ''' None is 999, so zero matches no member.
        ''' </summary>
        [None] = 999
    End Enum

    ''' <summary>
    ''' The schedule types in SchedTypeID order, as cboSched_Type lists them.
    ''' </summary>
    Public Enum eScheduleType
        ReportOnly = 0
        Print = 1
        Export = 2
    End Enum

    ''' <summary>
    ''' The schedule units in SchedUnitID order, as cboSched_SchedUnit and clsReportScheduler use them.
    ''' </summary>
    Public Enum eScheduleUnit
        Minutes = 0
        Hours = 1
        Days = 2
        Daily = 3
        Weekday = 4
        Monthly = 5
        Monthly_Last = 6
        Yearly = 7
        WeeksBetweenRuns = 8
        Always = 9
    End Enum

    ''' <summary>
    ''' Opens an address list after the click that asked for it has finished.
    ''' </summary>
    Public Delegate Sub SelectEmailList()

End Module
