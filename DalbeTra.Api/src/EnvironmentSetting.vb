' Reads one environment variable lazily: the first Value read calls Refresh and caches the result,
' and later reads return that cached value until Refresh runs again.
Namespace DalbeTra.Api
Public Class EnvironmentSetting
    Sub New(ByVal Name As String, ByVal Target As EnvironmentVariableTarget)
        _Name = Name
        _Target = Target
    End Sub
    Public ReadOnly Property Name As String
    Public ReadOnly Property Target As EnvironmentVariableTarget
    Public ReadOnly Property Loaded As Boolean
        Get
            Return _Loaded
        End Get
    End Property
    Public ReadOnly Property Value As String
        Get
            If Not Loaded Then Refresh()
            Return _Value
        End Get
    End Property
    Private _Loaded As Boolean = False
    Private _Value As String
    Public Sub Refresh()
        ' An unset variable yields Nothing, and Loaded still becomes True, so Nothing is cached.
        _Value = Environment.GetEnvironmentVariable(Name, Target)
        _Loaded = True
    End Sub
End Class
End Namespace
