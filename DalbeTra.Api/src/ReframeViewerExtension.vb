' Helpers that test whether a viewer implements IReframeViewer and cast it; TypeOf is False for
' Nothing, and the cast throws for other types.
Namespace DalbeTra.Api
Public Module ReframeViewerExtension

    <System.Runtime.CompilerServices.Extension> _
    Public Function IsReframeViewer(viewer As DalbeTraViewer) As Boolean
        Return TypeOf viewer Is IReframeViewer
    End Function

    <System.Runtime.CompilerServices.Extension> _
    Public Function AsReframeViewer(viewer As DalbeTraViewer) As IReframeViewer
        Return DirectCast(viewer, IReframeViewer)
    End Function

End Module
End Namespace
