' Comparator codes are not consecutive: no member has the value 3, 8 or 9.
Namespace DalbeTra.Api

Public Enum CustomRowFilterComparator
    Equal = 1
    NotEqual = 2
    GreaterThan = 4
    GreaterThanOrEqual = 5
    LessThan = 6
    LessThanOrEqual = 7
    Contain = 10
    NotContain = 11
End Enum

End Namespace
