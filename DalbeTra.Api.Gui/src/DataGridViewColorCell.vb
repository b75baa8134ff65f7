Imports System.Drawing
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
''' <summary>
''' Cell of a <see cref="DataGridViewColorColumn"/>: draws its Color value as a swatch sized by the
''' column, followed by the colour's name when the column asks for it. The cell has no editing
''' control; its form changes the value.
''' </summary>
Public Class DataGridViewColorCell
    Inherits DataGridViewTextBoxCell

    Public Overrides ReadOnly Property ValueType As Type
        Get
            ' The grid treats this cell's values as Color.
            Return GetType(Color)
        End Get
    End Property

    Public Overrides ReadOnly Property EditType As Type
        Get
            ' With no edit type the grid creates no editing control for the cell.
            Return Nothing
        End Get
    End Property

    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                                                   ByVal valueTypeConverter As System.ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter,
                                                   ByVal context As DataGridViewDataErrorContexts) As Object
        Dim column = TryCast(OwningColumn, DataGridViewColorColumn)
        ' The result is an empty string when the value is not a Color, the cell is outside a
        ' colour column or name display is off; Paint then draws the swatch alone.
        If Not TypeOf value Is Color OrElse column Is Nothing OrElse Not column.DisplayColorName Then Return ""
        Dim c = DirectCast(value, Color)
        Select Case column.ColorNameFormatting
            Case DataGridViewColorColumn.ColorStringFormatting.Argb
                ' Example: red at alpha 128 gives "128,255,0,0".
                Return String.Format("{0},{1},{2},{3}", c.A, c.R, c.G, c.B)
            Case DataGridViewColorColumn.ColorStringFormatting.Hexadecimal
                ' Each channel is two uppercase hex digits, alpha first: red at alpha 128 gives
                ' "#80FF0000".
                Return String.Format("#{0:X2}{1:X2}{2:X2}{3:X2}", c.A, c.R, c.G, c.B)
            Case DataGridViewColorColumn.ColorStringFormatting.NameAndTransparency
                ' Alpha 128 gives 128 * 100 / 255 = 50.2, which CInt rounds to 50, so the text
                ' ends in "(50%)"; alpha 255 gives 100%.
                Return String.Format("{0} ({1}%)", column.KnownBaseColorName(c), CInt(c.A * 100 / 255))
            Case Else
                ' Any other formatting shows the base colour name alone.
                Return column.KnownBaseColorName(c)
        End Select
    End Function

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer,
                                  ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String,
                                  ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        ' The base draws background, border, selection and error icon but not its own text, which
        ' would clash with the swatch and label drawn below.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle,
                     paintParts And Not DataGridViewPaintParts.ContentForeground)
        Dim column = TryCast(OwningColumn, DataGridViewColorColumn)
        ' Nothing more is drawn when the caller did not ask for the foreground.
        If column Is Nothing OrElse Not TypeOf value Is Color OrElse (paintParts And DataGridViewPaintParts.ContentForeground) = 0 Then Return

        ' The swatch keeps Height = Width x ForcedRatio within the margins and the column's maximum
        ' sizes.
        Dim inner = Rectangle.Inflate(cellBounds, -column.Margin, -column.Margin)
        ' Example: inner 100 x 20, MaxWidth 40 and MaxHeight 30 give w = 40, h = 20; with
        ' ForcedRatio 1, 40 > 20, so w becomes 20 and the swatch is 20 x 20.
        Dim w = Math.Min(column.MaxWidth, inner.Width)
        Dim h = Math.Min(column.MaxHeight, inner.Height)
        If column.ForcedRatio > 0 Then
            If w * column.ForcedRatio <= h Then h = CInt(w * column.ForcedRatio) Else w = CInt(h / column.ForcedRatio)
        End If
        ' Margins wider than the cell or zero maximum sizes leave no room, so nothing is drawn.
        If w <= 0 OrElse h <= 0 Then Return
        ' The swatch sits at the inner left edge, centred vertically.
        Dim swatch As New Rectangle(inner.X, inner.Y + (inner.Height - h) \ 2, w, h)
        Using b As New SolidBrush(DirectCast(value, Color))
            graphics.FillRectangle(b, swatch)
        End Using
        ' The outline is drawn after the fill so it stays visible around the swatch.
        graphics.DrawRectangle(Pens.Gray, swatch)

        Dim text = TryCast(formattedValue, String)
        If String.IsNullOrEmpty(text) Then Return
        ' The label starts one margin right of the swatch and spans the full cell height, so
        ' vertical centring lines it up with the swatch.
        Dim textBounds As New Rectangle(swatch.Right + column.Margin, cellBounds.Y, cellBounds.Right - swatch.Right - column.Margin, cellBounds.Height)
        Dim selected = (cellState And DataGridViewElementStates.Selected) <> 0
        ' Selected cells use the selection fore colour.
        TextRenderer.DrawText(graphics, text, cellStyle.Font, textBounds, If(selected, cellStyle.SelectionForeColor, cellStyle.ForeColor),
                              TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
    End Sub

End Class
End Namespace
