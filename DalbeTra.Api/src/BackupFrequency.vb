' Each value is a number of hours, e.g. Weekly 168 = 24 × 7; Never is -1.
Namespace DalbeTra.Api

    Public Enum BackupFrequency
        Never = -1
        EveryChange = 0
        Hourly = 1
        Daily = 24
        Weekly = 168
        Monthly = 720
    End Enum

End Namespace
