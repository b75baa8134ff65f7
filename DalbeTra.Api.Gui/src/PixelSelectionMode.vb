' Pixel is 0, Area 1 and Image 2, so Pixel is the unset default.
Namespace DalbeTra.Api.Gui
Public Enum PixelSelectionMode
    Pixel = 0
    Area = 1
    Image = 2
End Enum
End Namespace
