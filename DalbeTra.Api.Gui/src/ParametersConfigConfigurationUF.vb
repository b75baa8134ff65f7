' Provides a dialog for editing a parameters store's configurations: a left grid lists the
' configurations and a right grid holds the parameter values of whichever one is selected.
' Selection changes in the configurations grid feed BindConfiguration, which rebinds the
' parameters grid, the name box and the load toolbar to that configuration. The grid's Move and
' Delete image columns act as buttons, showing icons only on selected cells. Drag-and-drop
' reorders the store's list while the mouse moves, and a flag set on drop restores the selection
' afterwards. Buttons and a context menu add parameter entries or duplicate a configuration.
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Public Class ParametersConfigConfigurationUF

#Region "Fields"

    ''' <summary>
    ''' Store being edited; every handler that reads it assumes BindStore has run with a non-null
    ''' store.
    ''' </summary>
    Private _Store As ParametersStore
    ''' <summary>
    ''' Configuration currently shown on the right; Nothing when zero or several rows are selected,
    ''' which makes the add-parameter and duplicate actions do nothing.
    ''' </summary>
    Private _SelectedConfiguration As ParametersStoreConfiguration

    ''' <summary>
    ''' Set on drop and consumed by the next SelectionChanged, so the selection is moved back to the
    ''' row under the mouse.
    ''' </summary>
    Private _pendingSelectionSync As Boolean = False
    ''' <summary>
    ''' Set in UserAddedRow and cleared by the next BindConfiguration, which selects all text in the
    ''' name box so the new configuration can be renamed straight away.
    ''' </summary>
    Private _newRowBinding As Boolean = False

#End Region

#Region "Constructor"

    Public Sub New(Store As ParametersStore)

        InitializeComponent()

        ' Columns are defined in the designer; auto-generation would add a column for every public
        ' property of the bound items.
        ConfigurationsDG.AutoGenerateColumns = False
        ParametersDG.AutoGenerateColumns = False

        DalbeTra.Api.Style.ApplyDalbeTraStyle(ParametersDG)

        ' Set Delete / Move placeholder for Component
        Dim EmptyIcon As New Bitmap(1, 1)
        ' Image columns draw their Image for cells whose value is Nothing, so a blank 1x1 bitmap
        ' keeps unselected Move/Delete cells empty.
        DeleteDGC.Image = EmptyIcon
        MoveDGC.Image = EmptyIcon

        LoadTS.ApplyDalbeTraStyle()

        ' Bind the Store to the form
        BindStore(Store)

        ' Set the Highlight, Move and Delete Icon of each Row
        SetRowsIcons()

    End Sub

    Private Sub BindStore(Store As ParametersStore)

        ' Kept even when Nothing, so later handlers see the same state as the grids.
        _Store = Store

        ' With no store, only the combo list is cleared; the configurations grid keeps whatever
        ' source it had.
        If Store Is Nothing Then
            ParamNameDGC.DataSource = Nothing
            Exit Sub
        End If

        ' Set the DataGrid data source as the list of Configurations
        ConfigurationsDG.DataSource = _Store.Configurations

        ' Set the ComboBox Datasource
        ParamNameDGC.DataSource = (From p As SensParameter In _Store.LocalParameters Where Not p.IsSystemParameter Select p.Name).ToArray

    End Sub

    ''' <summary>
    ''' Rebinds the right-hand side to one configuration, or clears it when given Nothing.
    ''' </summary>
    Private Sub BindConfiguration(Configuration As ParametersStoreConfiguration)

        _SelectedConfiguration = Configuration

        ' Set the ParametersDG to the Configuration Parameters
        ParametersDG.DataSource = Nothing
        ' Bindings are cleared first so the name box does not stay bound to the previously
        ' selected configuration.
        NameTb.DataBindings.Clear()
        NameTb.Text = ""

        If _SelectedConfiguration IsNot Nothing Then
            ParametersDG.DataSource = _SelectedConfiguration.ParametersValues
            ' OnPropertyChanged both ways means each keystroke updates Name immediately and
            ' outside changes to Name refresh the box.
            GuiUtils.Bind(NameTb, "Text", _SelectedConfiguration, "Name", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        End If

        ' The load toolbar only works on a selected configuration.
        LoadTS.Enabled = _SelectedConfiguration IsNot Nothing

        If _newRowBinding Then NameTb.SelectAll()
        _newRowBinding = False

    End Sub

#End Region

#Region "Configurations"

    ''' <summary>
    ''' Picks the configuration to show: the template row is committed into a real item first, a
    ''' single data row binds its item, and any other selection binds Nothing.
    ''' </summary>
    Private Sub ConfigurationsDG_SelectionChanged(sender As Object, e As EventArgs) Handles ConfigurationsDG.SelectionChanged

        If ConfigurationsDG.SelectedRows.Count = 1 Then
            If ConfigurationsDG.SelectedRows(0).IsNewRow Then

                ' Commit the changes
                ConfigurationsDG.NotifyCurrentCellDirty(True)
                ' Forcing the template row dirty and ending the edit makes the grid add a new item
                ' to the bound list; with three configurations, clicking "Add..." produces a
                ' fourth, which Last then returns.
                ConfigurationsDG.EndEdit()
                ConfigurationsDG.NotifyCurrentCellDirty(False)

                ' Bind the last configuration
                BindConfiguration(_Store.Configurations.Last)
            Else
                ' Bind the selected configuration to the parameters overrides
                BindConfiguration(DirectCast(ConfigurationsDG.SelectedRows(0).DataBoundItem, ParametersStoreConfiguration))
            End If
        Else
            BindConfiguration(Nothing)
        End If

        ' Icons follow the selection, so they are redrawn after every change.
        SetRowsIcons()
    End Sub

    ''' <summary>
    ''' Adds an empty-valued entry for every non-system local parameter the configuration lacks.
    ''' Example: local A (system), B (default "1"), C (no default) with C already present adds only
    ''' B; answering No in the prompt clears first and adds B and C.
    ''' </summary>
    Private Sub UserParametersBtn_Click(sender As Object, e As EventArgs) Handles UserParametersBtn.Click

        Try
            If Not __CheckAddParameters() Then Exit Sub

            ' Add User Parameters (Except system parameters and already existing parameters)
            For Each p In (From x As SensParameter In _Store.LocalParameters
                Where Not x.IsSystemParameter AndAlso
                Not _SelectedConfiguration.ParametersValues.Any(Function(v) v.ParameterName = x.Name))

                _SelectedConfiguration.ParametersValues.Add(New ParameterConfigurationValue(p.Name, Nothing))

            Next

        Catch ex As Exception
            MessageBox.Show("Parameters failed to load." & vbCrLf & ex.Message, "Parameters Loading Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Like the user-parameters button, but only for parameters with an empty DefaultExpression; in
    ''' the A/B/C example nothing is added while C exists, and only C after clearing.
    ''' </summary>
    Private Sub BlankParametersBtn_Click(sender As Object, e As EventArgs) Handles BlankParametersBtn.Click

        Try
            If Not __CheckAddParameters() Then Exit Sub

            ' Add Blank Parameters (Except system parameters and already existing parameters)
            For Each p In (From x As SensParameter In _Store.LocalParameters
                Where Not x.IsSystemParameter AndAlso
                String.IsNullOrEmpty(x.DefaultExpression) AndAlso
                Not _SelectedConfiguration.ParametersValues.Any(Function(v) v.ParameterName = x.Name))

                _SelectedConfiguration.ParametersValues.Add(New ParameterConfigurationValue(p.Name, Nothing))

            Next

        Catch ex As Exception
            MessageBox.Show("Parameters failed to load." & vbCrLf & ex.Message, "Parameters Loading Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when nothing is selected or the user cancels. Yes keeps the existing entries,
    ''' No clears them before the caller adds; an empty list skips the prompt.
    ''' </summary>
    Private Function __CheckAddParameters() As Boolean

        ' Check whether a Store and Configuration are selected
        If _Store Is Nothing OrElse _SelectedConfiguration Is Nothing Then Return False

        ' Prompt whether user wants to keep the existing parameters if any
        If _SelectedConfiguration.ParametersValues.Count > 0 Then
            Dim result As DialogResult = MessageBox.Show("Do you want to keep the existing Parameters of the current Configuration?" & Constants.mnl(2) & "Choosing 'Yes' will only add the new paramters.", "Keep Existing Parameters?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            If result = DialogResult.Cancel Then Return False
            If result = DialogResult.No Then _SelectedConfiguration.ParametersValues.Clear()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Import is delegated to the other form; any exception it raises is reported here instead of
    ''' escaping the click handler.
    ''' </summary>
    Private Sub ProjectConfigurationsBtn_Click(sender As Object, e As EventArgs) Handles ProjectConfigurationsBtn.Click
        Try
            ParametersStoreConfigurationUF.LoadConfigurationsWithPrompt(_Store)
        Catch ex As Exception
            MessageBox.Show("An error occured during import." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the light Move and Delete icons only on selected cells and clears them elsewhere.
    ''' </summary>
    Private Sub SetRowsIcons()

        ' Set Move and Delete Icon of each Row
        For Each row As DataGridViewRow In ConfigurationsDG.Rows

            Dim c As DataGridViewCell

            ' Set Move Icon if visible
            c = row.Cells(MoveDGC.Index)
            If c.Selected Then
                c.Value = My.Resources.Reorder_Light
            Else
                c.Value = Nothing
            End If

            ' Set Delete Icon if visible
            c = row.Cells(DeleteDGC.Index)
            If c.Selected Then
                c.Value = My.Resources.Delete_Light
            Else
                c.Value = Nothing
            End If

        Next

    End Sub
    ''' <summary>
    ''' Hovering a selected Move or Delete cell swaps in the hot icon and a hand cursor; anywhere
    ''' else the cursor returns to default.
    ''' </summary>
    Private Sub ConfigurationsDG_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ConfigurationsDG.CellMouseMove

        ' Set Move / Delete Icon Depending on visibility
        If e.ColumnIndex = DeleteDGC.Index Then

            Dim c As DataGridViewImageCell = ConfigurationsDG.Rows(e.RowIndex).Cells(e.ColumnIndex)

            If c.Selected Then
                c.Value = My.Resources.Delete_Hot
                ConfigurationsDG.Cursor = Cursors.Hand
                Exit Sub
            Else
                c.Value = Nothing
            End If

        ElseIf e.ColumnIndex = MoveDGC.Index Then

            Dim c As DataGridViewImageCell = ConfigurationsDG.Rows(e.RowIndex).Cells(e.ColumnIndex)

            If c.Selected Then
                c.Value = My.Resources.Reorder
                ConfigurationsDG.Cursor = Cursors.Hand
                Exit Sub
            Else
                c.Value = Nothing
            End If
        End If

        ConfigurationsDG.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Restores the light icon when the mouse leaves a selected Move or Delete cell.
    ''' </summary>
    Private Sub ConfigurationsDG_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles ConfigurationsDG.CellMouseLeave

        ' Set Move / Delete Icon to Light if visible
        If e.ColumnIndex = DeleteDGC.Index Then

            Dim c As DataGridViewImageCell = ConfigurationsDG.Rows(e.RowIndex).Cells(e.ColumnIndex)
            If c.Selected Then c.Value = My.Resources.Delete_Light

        ElseIf e.ColumnIndex = MoveDGC.Index Then

            Dim c As DataGridViewImageCell = ConfigurationsDG.Rows(e.RowIndex).Cells(e.ColumnIndex)
            If c.Selected Then c.Value = My.Resources.Reorder_Light

        End If

    End Sub

    Private Sub ConfigurationsDG_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles ConfigurationsDG.CellContentClick

        ' Delete Configuration when user click Delete Icon
        If e.ColumnIndex = DeleteDGC.Index Then
            ' The template row has no bound configuration to remove.
            If e.RowIndex <> ConfigurationsDG.NewRowIndex Then
                _Store.Configurations.Remove(DirectCast(ConfigurationsDG.Rows(e.RowIndex).DataBoundItem, ParametersStoreConfiguration))
            End If
        End If

    End Sub

    Private Sub ConfigurationsDG_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ConfigurationsDG.CellMouseDown

        ' Start Drag&Drop when intiated by user by clicking the Move Icon
        If e.ColumnIndex = MoveDGC.Index Then
            If e.RowIndex <> ConfigurationsDG.NewRowIndex Then
                ' DoDragDrop runs the whole drag here, with the configuration object itself as the
                ' data, which DragOver then reads back.
                DoDragDrop(ConfigurationsDG.Rows(e.RowIndex).DataBoundItem, DragDropEffects.Move)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reorders live: each time the mouse passes over a different data row, the dragged item is
    ''' moved to that row's index.
    ''' </summary>
    Private Sub ConfigurationsDG_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ConfigurationsDG.DragOver

        ' Do nothing if data dragged is not ParametersStoreConfiguration
        If Not e.Data.GetDataPresent(GetType(ParametersStoreConfiguration)) Then Exit Sub

        ' Get the dragged configuration
        Dim DraggedConfig As ParametersStoreConfiguration = DirectCast(e.Data.GetData(GetType(ParametersStoreConfiguration)), ParametersStoreConfiguration)

        Dim HoverRowIndex As Integer = GetHoverRowIndex()

        ' Don't move the row if hover indexes is a template row
        If HoverRowIndex < 0 OrElse HoverRowIndex = ConfigurationsDG.NewRowIndex Then Exit Sub

        ' Set the DragDropEffect to highlight the moving icon
        e.Effect = DragDropEffects.Move

        ' Looked up again on every call because earlier DragOver calls have already moved the
        ' item. Example: dragging item 0 over row 2 calls Move(0, 2); further events over row 2
        ' find both indexes equal and do nothing.
        Dim DraggedRowIndex As Integer = _Store.Configurations.IndexOf(DraggedConfig)

        ' Only move when already over another row
        If HoverRowIndex <> DraggedRowIndex Then
            _Store.Configurations.Move(DraggedRowIndex, HoverRowIndex)

            ' Keep the dragged row focus
            ConfigurationsDG.ClearSelection()
            ' Selection follows the moved item, which keeps it bound on the right.
            ConfigurationsDG.Rows(HoverRowIndex).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Only raises the flag; the selection is fixed by the next SelectionChanged.
    ''' </summary>
    Private Sub ConfigurationsDG_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ConfigurationsDG.DragDrop
        _pendingSelectionSync = True
    End Sub

    ''' <summary>
    ''' A second SelectionChanged handler that, right after a drop, clears the selection and
    ''' reselects the data row under the mouse.
    ''' </summary>
    Private Sub ConfigurationsDG_SyncSelection(sender As Object, e As EventArgs) Handles ConfigurationsDG.SelectionChanged

        If _pendingSelectionSync Then

            ' Keep the dragged row focus
            _pendingSelectionSync = False
            ConfigurationsDG.ClearSelection()
            Dim HoverRowIndex As Integer = GetHoverRowIndex()
            If HoverRowIndex >= 0 AndAlso HoverRowIndex <> ConfigurationsDG.NewRowIndex Then ConfigurationsDG.Rows(HoverRowIndex).Selected = True

        End If

    End Sub

    ''' <summary>
    ''' HitTest gives -1 when the point is over a header or empty area; callers treat negatives and
    ''' the template row as no target.
    ''' </summary>
    Private Function GetHoverRowIndex() As Integer

        ' Get Row Index in which mouse is hovering before drag and drop
        Dim pt As Point = ConfigurationsDG.PointToClient(Control.MousePosition)

        Return ConfigurationsDG.HitTest(pt.X, pt.Y).RowIndex

    End Function
    ''' <summary>
    ''' Greys the "Add..." caption on the template row, except while selected and being edited.
    ''' </summary>
    Private Sub ConfigurationsDG_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles ConfigurationsDG.CellPainting

        ' Colorize the Name of new row template
        If e.RowIndex = ConfigurationsDG.NewRowIndex AndAlso
            e.ColumnIndex = NameDGC.Index Then

            If Not ConfigurationsDG.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected Then
                e.CellStyle.ForeColor = SystemColors.ControlDark
            End If

        End If

    End Sub

    ''' <summary>
    ''' Replaces the template row's empty name with "Add..." for display only; once selected, the
    ''' real empty value is shown for typing.
    ''' </summary>
    Private Sub ConfigurationsDG_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles ConfigurationsDG.CellFormatting

        ' Set the Name of new row template to "Add..."
        If e.RowIndex = ConfigurationsDG.NewRowIndex AndAlso
        e.ColumnIndex = NameDGC.Index Then

            If Not ConfigurationsDG.Rows(e.RowIndex).Cells(e.ColumnIndex).Selected Then
                e.Value = "Add..."
            End If

        End If

    End Sub

    Private Sub ConfigurationsDG_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles ConfigurationsDG.UserAddedRow

        ' Make Sure hot cell is visible
        Me.ActiveControl = Nothing

        ' Set focus and select text in Name Textbox
        NameTb.Focus()

        'Set newRowBinding
        _newRowBinding = True

    End Sub

#End Region

#Region "Parameters"

    ''' <summary>
    ''' Reports a bad value as the cell's error text instead of an exception; header-level errors
    ''' with negative indexes are ignored.
    ''' </summary>
    Private Sub ParametersDG_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles ParametersDG.DataError

        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        ' Display Error in Cell
        Dim cell As DataGridViewCell = DirectCast(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex)
        cell.ErrorText = e.Exception.Message

        ' Don't throw exception
        e.ThrowException = False

    End Sub

    ''' <summary>
    ''' Any new value clears the error left by DataError on that cell.
    ''' </summary>
    Private Sub ParametersDG_ValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles ParametersDG.CellValueChanged

        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

        ' Reset ErrorText
        DirectCast(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""

    End Sub
#End Region

#Region "Context Menu"

    ''' <summary>
    ''' Right-click on a data row makes it the only selection if it was not already selected, so the
    ''' SelectionChanged handler binds it and the menu acts on it.
    ''' </summary>
    Private Sub ConfigurationsDG_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ConfigurationsDG.CellMouseClick

        If e.Button <> MouseButtons.Right Then Exit Sub

        Dim row As DataGridViewRow = ConfigurationsDG.Rows(e.RowIndex)

        If row.IsNewRow Then Exit Sub

        ' Select the row if right click is not on selected row
        If Not row.Selected Then
            ConfigurationsDG.ClearSelection()
            row.Selected = True
        End If

        ' Show Context Menu @Mouse position
        ConfigCM.Show(Control.MousePosition)

    End Sub

    ''' <summary>
    ''' Appends a copy of the selected configuration, named "Copy of" plus its name, and selects it.
    ''' </summary>
    Private Sub DuplicateMI_Click(sender As Object, e As EventArgs) Handles DuplicateMI.Click
        If _SelectedConfiguration Is Nothing Then Exit Sub

        ' Clone selected configuration
        Dim duplicate As ParametersStoreConfiguration = DirectCast(_SelectedConfiguration, XmlSerializable).Clone()

        ' Rename clone
        duplicate.Name = String.Format("Copy of {0}", duplicate.Name)

        ' Add clone to the store
        _Store.Configurations.Add(duplicate)

        ' Select cloned configuration
        ConfigurationsDG.ClearSelection()
        ' The last row is the "Add..." template, so Count - 2 is the new copy: with three
        ' configurations, the grid holds five rows after the add and row 3 is the clone.
        ConfigurationsDG.Rows(ConfigurationsDG.Rows.Count - 2).Selected = True
    End Sub

#End Region

#Region "Expression Validation"

    ''' <summary>
    ''' Attaching a handler, even an empty one, stops the grid from showing its default data-error
    ''' dialog.
    ''' </summary>
    Private Sub ConfigurationsDG_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles ConfigurationsDG.DataError

    End Sub
#End Region

End Class
End Namespace
