Namespace DalbeTra.Api.Gui
''' <summary>
''' A grid where a value typed in a cell of a selected row is given to the same column of all the
''' rows selected when the edit began, once the user confirms the number of records.
''' </summary>
Public Class DataGridViewMultiEdit
    Inherits DataGridView

    Private _MultiRowsEditIndexes As Integer() = New Integer() {}

    ''' <summary>
    ''' Takes the selected rows as the rows a multiple edit goes to.
    ''' </summary>
    Protected Sub ReloadMultiRowsEditIndexes()
        _MultiRowsEditIndexes = SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).ToArray()
    End Sub

    Protected Overrides Sub OnSelectionChanged(e As EventArgs)
        ' The selection that an edit starts from is kept while the edit runs.
        If Not IsCurrentCellInEditMode Then ReloadMultiRowsEditIndexes()
        MyBase.OnSelectionChanged(e)
    End Sub

    Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
        MyBase.OnCellEndEdit(e)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim cell = Rows(e.RowIndex).Cells(e.ColumnIndex)
        If _MultiRowsEditIndexes.Length > 1 AndAlso _MultiRowsEditIndexes.Contains(e.RowIndex) Then PropagateValue(cell)
    End Sub

    ''' <summary>
    ''' Gives the cell's value to the same column of the other rows of the edit, unless the user
    ''' declines.
    ''' </summary>
    Protected Overridable Sub PropagateValue(ByVal FromCell As DataGridViewCell)
        Dim targets = _MultiRowsEditIndexes.Where(Function(i) i <> FromCell.RowIndex AndAlso i < RowCount) _
                      .Select(Function(i) Rows(i).Cells(FromCell.ColumnIndex)) _
                      .Where(Function(c) Not c.ReadOnly).ToList()
        If targets.Count = 0 OrElse Not GuiUtilities.UserConfirmMultiEdit(Me, targets.Count + 1) Then Return
        For Each target In targets
            target.Value = FromCell.Value
        Next
    End Sub

End Class
End Namespace
