' Provides null-safe checks and casts from a viewer to IModelExportViewer, plus a read-only pair
' of export file paths.
Namespace DalbeTra.Api
Public Module ModelExportViewerExtensions

    <Runtime.CompilerServices.Extension>
    Public Function IsModelExportViewer(viewer As DalbeTraViewer) As Boolean
        Return viewer IsNot Nothing AndAlso TypeOf viewer Is IModelExportViewer
    End Function

    <Runtime.CompilerServices.Extension>
    Public Function AsModelExportViewer(viewer As DalbeTraViewer) As IModelExportViewer
        ' Unlike the other As helpers, a viewer of another type yields Nothing instead of a cast
        ' exception.
        If Not IsModelExportViewer(viewer) Then Return Nothing
        Return DirectCast(viewer, IModelExportViewer)
    End Function

End Module

Public Class ModelExport
    Public Sub New(textFilePath As String, binaryFilePath As String)
        Me.TextFilePath = textFilePath
        Me.BinaryFilePath = binaryFilePath
    End Sub

    Public ReadOnly Property TextFilePath As String

    Public ReadOnly Property BinaryFilePath As String

End Class
End Namespace
