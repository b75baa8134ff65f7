''' <summary>
''' Aggregation choices, with Error at -1 and the valid choices numbered from 0.
''' </summary>
Public Enum AggregateFunction
    [Error] = -1
    First = 0
    Min = 1
    Max = 2
    Sum = 3
    Count = 4
    Average = 5
End Enum
