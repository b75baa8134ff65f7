' Three reload choices; Once is zero and therefore the default value.
Namespace DalbeTra.Api

    Public Enum AllowedValuesReloadFrequency
        Once = 0
        AfterViewRefresh = 1
        EveryTime = 2
    End Enum

End Namespace
