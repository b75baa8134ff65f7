' Nine date parts ordered from Year at 1 down to Second at 9.
Namespace DalbeTra.Api

    Public Enum DatePart
        Year = 1
        Quarter = 2
        Month = 3
        Week = 4
        Day = 5
        WorkDay = 6
        Hour = 7
        Minute = 8
        Second = 9
    End Enum

End Namespace
