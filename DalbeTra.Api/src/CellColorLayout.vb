' Five cell coloring layouts numbered implicitly from 0, so Background is the default.
Namespace DalbeTra.Api

    Public Enum CellColorLayout
        Background
        VerticalBand
        HorizontalBand
        Padded
        Text
    End Enum

End Namespace
