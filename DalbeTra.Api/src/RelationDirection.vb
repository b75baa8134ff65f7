' Both is the bitwise OR of the two directions, giving 3.
Namespace DalbeTra.Api

    Public Enum RelationDirection
        LeftToRight = 1
        RightToLeft = 2
        Both = LeftToRight Or RightToLeft
    End Enum

End Namespace
