Namespace DalbeTra.Api

    ''' <summary>
    ''' No member is zero, so an unset field matches no data type.
    ''' </summary>
    Public Enum DalbeTraDataType
        Text = 1
        Number = 10
        [Decimal] = 11
        WholeNumber = 12
        BigWholeNumber = 13
        [Date] = 20
        Time = 21
        TrueFalse = 30
        RawData = 40 'Don't send RawData through the UI...
    End Enum

End Namespace
