Namespace DalbeTra.Api.Gui
''' <summary>
''' A label that takes the width it is given and wraps its text, growing downwards as needed.
''' </summary>
Public Class VerticalFillingLabel
    Inherits Label

    Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
        Dim width As Integer = proposedSize.Width
        ' An unconstrained proposal takes the width left in the parent.
        If width <= 1 OrElse width = Integer.MaxValue Then width = If(Parent Is Nothing, Me.Width, Parent.ClientSize.Width - Parent.Padding.Horizontal - Margin.Horizontal)
        width = Math.Max(width, 1)
        Dim textSize = TextRenderer.MeasureText(Text, Font, New Size(Math.Max(width - Padding.Horizontal, 1), Integer.MaxValue), TextFormatFlags.WordBreak)
        Return New Size(width, textSize.Height + Padding.Vertical)
    End Function

End Class
End Namespace
