' Five summary methods, with Sum at zero being the default.
Namespace DalbeTra.Api

    Public Enum SequenceSummaryMethod
        Sum = 0
        Count = 1
        Average = 2
        Min = 3
        Max = 4
    End Enum

End Namespace
