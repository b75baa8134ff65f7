Namespace DalbeTra.Api

    ''' <summary>
    ''' Each base value is a distinct power of two, so options combine with Or and each can be
    ''' tested with And.
    ''' </summary>
    <Flags()>
    Public Enum ColorQueryOptions
        ExplicitValues = 1
        NewValues = 2
        SpecialValues = 4
        KeyVisibleOnly = 8
        Sorted = 16
        ''' <summary>
        ''' AllValues is 23 (1+2+4+16); NonSpecialValues drops SpecialValues, KeyValues adds
        ''' KeyVisibleOnly.
        ''' </summary>
        NonSpecialValues = ExplicitValues Or NewValues Or Sorted
        AllValues = ExplicitValues Or NewValues Or SpecialValues Or Sorted
        ''' <summary>
        ''' KeyValues sets all five bits, giving 31.
        ''' </summary>
        KeyValues = ExplicitValues Or NewValues Or SpecialValues Or KeyVisibleOnly Or Sorted
    End Enum

End Namespace
