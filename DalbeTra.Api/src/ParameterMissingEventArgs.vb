' Event data types keyed by a parameter's system name. A shared base holds the name, and one
' subtype reports a value change. The missing-parameter subtype also carries the root store and a
' settable Value for a handler to supply.
Namespace DalbeTra.Api
Public Class ParameterMissingEventArgs
    Inherits ParameterEventArgs

    Public Sub New(rootStore As ParametersStore, parameterSystemName As String)
        MyBase.New(parameterSystemName)
        _RootStore = rootStore
    End Sub

    Public ReadOnly Property RootStore As ParametersStore

    Public Property Value As String

End Class

Public Class ParameterEventArgs
    Inherits EventArgs

    Public ReadOnly ParameterSystemName As String

    Public Sub New(parameterSystemName As String)
        Me.ParameterSystemName = parameterSystemName
    End Sub

End Class

Public Class ParameterValueChangedEventArgs
    Inherits ParameterEventArgs

    Public Sub New(parameterSystemName As String)
        MyBase.New(parameterSystemName)
    End Sub

    End Class
End Namespace
