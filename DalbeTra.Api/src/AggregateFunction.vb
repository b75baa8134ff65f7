' Numbers fifteen aggregate functions consecutively, from Count at 0 to OrderedList at 14, with no
' aliases.
Namespace DalbeTra.Api

    Public Enum AggregateFunction
        Count = 0
        Min = 1
        Max = 2
        Sum = 3
        Average = 4
        First = 5
        Last = 6
        Exists = 7
        CountDefined = 8
        CountDistinct = 9
        AverageDefined = 10
        SingleRow = 11
        SingleValue = 12
        List = 13
        OrderedList = 14
    End Enum

End Namespace
