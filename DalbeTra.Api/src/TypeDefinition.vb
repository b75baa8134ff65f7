' Pairs a Type with a display name, defaulting to the type's Name, and creates instances through
' Activator.
Namespace DalbeTra.Api
Public Class TypeDefinition

    Public Sub New(ByVal type As Type)
        _DefinedType = type
        _DisplayName = type.Name
    End Sub

    Public Sub New(ByVal type As Type, ByVal Name As String)
        _DefinedType = type
        _DisplayName = Name
    End Sub

    Public ReadOnly Property DefinedType As Type

    Public ReadOnly Property DisplayName As String

    Public Function CreateInstance(Optional ByVal args() As Object = Nothing) As Object
        ' When args.IsNullOrEmpty holds the parameterless constructor is used; otherwise Activator
        ' chooses a constructor matching the arguments.
        If args.IsNullOrEmpty Then
            Return Activator.CreateInstance(DefinedType)
        End If
        Return Activator.CreateInstance(DefinedType, args)
    End Function

End Class
End Namespace
