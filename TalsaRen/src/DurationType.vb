''' <summary>
''' Three duration options numbered from 1, so a default value of 0 matches no member.
''' </summary>
Public Enum DurationType
    [Decimal] = 1
    Round = 2
    RoundUp = 3
End Enum
