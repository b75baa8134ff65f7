Imports System.Reflection

Namespace DalbeTra.Api
''' <summary>
''' Registry of the transfer classes a viewer can create: a viewer plug-in loads its own library
''' here, and its TransferTypes lists what was registered.
''' </summary>
Public Class DataTransfersProvider

    Private Shared _Provider As DataTransfersProvider
    Private ReadOnly _TransferTypes As New List(Of TypeDefinition)

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Provider() As DataTransfersProvider
        Get
            If _Provider Is Nothing Then _Provider = New DataTransfersProvider()
            Return _Provider
        End Get
    End Property

    Public ReadOnly Property TransferTypes As TypeDefinition()
        Get
            Return _TransferTypes.ToArray()
        End Get
    End Property

    ''' <summary>
    ''' Registers each concrete DataTransfer class of the library that has a DataTransferAttribute,
    ''' under the attribute's display name. A type already registered is skipped.
    ''' </summary>
    Public Sub LoadTransfersLibrary(LibraryFilePath As String)
        For Each t In Assembly.LoadFrom(LibraryFilePath).GetTypes()
            Dim attr = DirectCast(Attribute.GetCustomAttribute(t, GetType(DataTransferAttribute)), DataTransferAttribute)
            If attr Is Nothing OrElse t.IsAbstract OrElse Not GetType(DataTransfer).IsAssignableFrom(t) Then Continue For
            If _TransferTypes.Any(Function(d) d.DefinedType Is t) Then Continue For
            _TransferTypes.Add(New TypeDefinition(t, attr.DisplayName))
        Next
    End Sub

End Class
End Namespace
