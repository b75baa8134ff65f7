Imports System.Drawing
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
''' <summary>
''' Check box cell that draws its column's CheckedIcon or UncheckedIcon in place of the box; a state
''' without an icon is drawn as a plain check box.
''' </summary>
Public Class DataGridViewIconCheckboxCell
    Inherits DataGridViewCheckBoxCell

    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer,
                                  ByVal elementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String,
                                  ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
        Dim column = TryCast(OwningColumn, DataGridViewIconCheckboxColumn)
        Dim isChecked = (TypeOf formattedValue Is Boolean AndAlso CBool(formattedValue)) OrElse
                        (TypeOf formattedValue Is CheckState AndAlso CType(formattedValue, CheckState) = CheckState.Checked)
        Dim icon As Bitmap = If(column Is Nothing, Nothing, If(isChecked, column.CheckedIcon, column.UncheckedIcon))
        If icon Is Nothing Then
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
            Return
        End If
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle,
                     paintParts And Not DataGridViewPaintParts.ContentForeground)
        If (paintParts And DataGridViewPaintParts.ContentForeground) = 0 Then Return
        ' The icon is centred and shrunk to fit the cell when it is larger.
        Dim side = Math.Min(Math.Min(icon.Width, icon.Height), Math.Min(cellBounds.Width, cellBounds.Height) - 4)
        If side <= 0 Then Return
        graphics.DrawImage(icon, New Rectangle(cellBounds.X + (cellBounds.Width - side) \ 2, cellBounds.Y + (cellBounds.Height - side) \ 2, side, side))
    End Sub

End Class
End Namespace
