' Viewer contract: ExportModelFiles writes the model into a directory, limited by scope and
' property list; HasModel and GetModelSize describe it.
Imports System.Collections.Generic

Namespace DalbeTra.Api
Public Interface IModelExportViewer
    Function ExportModelFiles(ByVal Directory As String, ByVal ModelName As String, _
                              ByVal Scope As ModelExportScope, ByVal IncludeNormals As Boolean, _
                              ByVal Properties As List(Of PropertyWrapper)) As ModelExport

    ReadOnly Property HasModel As Boolean

    Function GetModelSize() As Long

End Interface
End Namespace
