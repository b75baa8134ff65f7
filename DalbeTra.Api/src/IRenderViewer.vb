' Viewer contract for rendering a sized Bitmap on a background color, with a capability query.
Namespace DalbeTra.Api
Public Interface IRenderViewer
    Function CanRenderImage() As Boolean
    Function RenderImage(ByVal Width As Integer, ByVal Height As Integer, ByVal Background As System.Drawing.Color) As System.Drawing.Bitmap
End Interface
End Namespace
