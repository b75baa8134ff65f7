Namespace DalbeTra.Api
''' <summary>
''' Every DataTransfer class that a viewer offers is decorated by a DataTransferAttribute, which
''' gives its display name; DataTransfersProvider registers the classes that carry it.
''' </summary>
<AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
Public Class DataTransferAttribute
    Inherits TypeCreatorAttribute
    Sub New(ByVal DisplayName As String)
        MyBase.New(DisplayName)
    End Sub
End Class
End Namespace
