' Event arguments with a settable configuration, empty until assigned.
Namespace DalbeTra.Api
Public Class ActiveConfigurationNeededEventArgs
    Inherits EventArgs

    Public Sub New()
    End Sub

    Public Property Configuration As ParametersStoreConfiguration

    End Class

End Namespace
