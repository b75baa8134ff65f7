' Four corner positions, numbered 0 to 3 from TopLeft to BottomRight.
Namespace DalbeTra.Api.Gui
Public Enum ImageOverlayPosition
    TopLeft
    TopRight
    BottomLeft
    BottomRight
End Enum
End Namespace
