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

End Module
