Namespace DalbeTra.Api

    Public Module ColorUtils

        ''' <summary>
        ''' The colour with its contrast changed by contrast (-100 to 100; 0 leaves it as is).
        ''' The alpha value is kept.
        ''' </summary>
        Public Function Contrasted(c As Color, contrast As Integer) As Color
            Dim factor As Double = ((100.0 + contrast) / 100.0) ^ 2
            Return Color.FromArgb(c.A, ContrastedChannel(c.R, factor), ContrastedChannel(c.G, factor), ContrastedChannel(c.B, factor))
        End Function

        Private Function ContrastedChannel(value As Byte, factor As Double) As Integer
            Dim v As Double = ((value / 255.0 - 0.5) * factor + 0.5) * 255.0
            Return CInt(Math.Max(0, Math.Min(255, Math.Round(v))))
        End Function

    End Module

End Namespace
