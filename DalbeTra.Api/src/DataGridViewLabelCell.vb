' Paints the owning column's LabelValue in place of the cell's own value, passing it as both the
' raw and the formatted value to the base text-box painting, and offers no editor.
Imports System.Windows.Forms
Imports System.Drawing

Namespace DalbeTra.Api


Public Class DataGridViewLabelCell
    Inherits DataGridViewTextBoxCell

    Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer, cellState As DataGridViewElementStates, value As Object, formattedValue As Object, errorText As String, cellStyle As DataGridViewCellStyle, advancedBorderStyle As DataGridViewAdvancedBorderStyle, paintParts As DataGridViewPaintParts)
        ' The cell must sit in a DataGridViewLabelColumn, or CType throws InvalidCastException.
        Dim txt As String = CType(Me.OwningColumn, DataGridViewLabelColumn).LabelValue
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, txt, txt, errorText, cellStyle, advancedBorderStyle, paintParts)
    End Sub

    Public Overrides ReadOnly Property EditType As System.Type
        Get
            ' Nothing means the grid has no editing control to host for this cell.
            Return Nothing
        End Get
    End Property

End Class

End Namespace
