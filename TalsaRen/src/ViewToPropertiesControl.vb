' Edits the settings of a DataTransferViewToProperties object inside a Windows Forms user control.
' The constructor loads each control from the transfer's current values and then binds it to the
' matching transfer property, so edits are written back as they happen. The field list is kept in
' step in both directions. Checking a column in AvailableFieldsCbx adds it to FieldsToTransfer,
' and unchecking removes it. ItemsAddedOrRemoved re-checks or unchecks columns when that list
' changes by any other route. The delete, up and down buttons change FieldsToTransfer directly and
' rely on those handlers to update the check marks.
Imports System.ComponentModel
Imports Autodesk.Navisworks.Api
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class ViewToPropertiesControl

    Private _ParentViewer As NavisworksDalbeTraViewer
    Private _Transfer As DataTransferViewToProperties
    ''' <summary>
    ''' Fixed when the control is created, so the date-format preview keeps showing the same moment
    ''' while the user edits the format.
    ''' </summary>
    Private _TestDate As DateTime = Now
    Public Sub New(node As SensDataNode, Viewer As NavisworksDalbeTraViewer, Transfer As DataTransferViewToProperties, view As SensDataView)
        ' The InitializeComponent() call is required for Windows Forms designer support.
        InitializeComponent()
        DalbeTra.Api.Style.ApplyDalbeTraStyle(MainTCT, False)
        _ParentViewer = Viewer
        _Transfer = Transfer
        ' The items are plain column-name strings, sorted by name. Later steps match them against
        ' FieldsToTransfer by value with IndexOf and Contains.
        AvailableFieldsCbx.Items.AddRange((From dc As DataColumn In view.Columns()
                                           Order By dc.ColumnName Ascending
                                           Select dc.ColumnName).ToArray())
        CategoryNameTB.Text = _Transfer.CategoryName
        GuiUtils.Bind(CategoryNameTB, "Text", _Transfer, "CategoryName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        MergeModeCB.DataSource = [Enum].GetValues(GetType(PropertiesMergeMode))
        MergeModeCB.SelectedItem = _Transfer.MergeMode
        GuiUtils.Bind(MergeModeCB, "SelectedItem", _Transfer, "MergeMode", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        OnlyTopLevelCbx.Checked = _Transfer.TopLevelOnly
        GuiUtils.Bind(OnlyTopLevelCbx, "Checked", _Transfer, "TopLevelOnly", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        TextDateTransferCBx.Checked = _Transfer.DateAsText
        GuiUtils.Bind(TextDateTransferCBx, "Checked", _Transfer, "DateAsText", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        SampleLabel.Visible = True
        ' The label only follows DateAsText, because DataSourceUpdateMode.Never stops it from ever
        ' writing its visibility back to the transfer.
        GuiUtils.Bind(SampleLabel, "Visible", _Transfer, "DateAsText", DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged)
        DateFormatCB.Enabled = _Transfer.DateAsText
        GuiUtils.Bind(DateFormatCB, "Enabled", _Transfer, "DateAsText", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        LocationML.BindLocation(_Transfer.MenuLocation)
        DateFormatCB.Items.AddRange(DateUtils.DateTextFormats)
        ' A stored custom format that is not among the predefined ones is appended, so that
        ' setting SelectedItem below can find it in the list.
        If Not DateUtils.DateTextFormats.Contains(_Transfer.DateTextFormat) Then
            DateFormatCB.Items.Add(_Transfer.DateTextFormat)
        End If
        DateFormatCB.SelectedItem = _Transfer.DateTextFormat
        GuiUtils.Bind(DateFormatCB, "Text", _Transfer, "DateTextFormat", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ThrowExCBx.Checked = _Transfer.ThrowException
        GuiUtils.Bind(ThrowExCBx, "Checked", _Transfer, "ThrowException", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ' The selected list shows FieldsToTransfer itself, so an index in SelectedFieldsCbx.Items
        ' is the same index in FieldsToTransfer. The handlers below rely on this.
        SelectedFieldsCbx.DataSource = _Transfer.FieldsToTransfer
        ' Saved fields that are not columns of this view stay in the selected list without a
        ' checkbox. Checking the others raises ItemCheck, whose duplicate test stops them being
        ' added a second time.
        For Each fieldToTransfer In _Transfer.FieldsToTransfer
            Dim idx = AvailableFieldsCbx.Items.IndexOf(fieldToTransfer)
            If idx > -1 Then
                AvailableFieldsCbx.SetItemChecked(idx, True)
            End If
        Next
        ' Subscribed only after the initial check marks are set.
        AddHandler _Transfer.FieldsToTransfer.ListChanged, AddressOf ItemsAddedOrRemoved
    End Sub


    Private Sub AvailableFieldsCbx_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles AvailableFieldsCbx.ItemCheck
        Try
            Dim currentItem As String = AvailableFieldsCbx.Items(e.Index)
            If e.NewValue = CheckState.Checked Then
                ' The test stops a name from being added twice when a check comes from
                ' ItemsAddedOrRemoved after the name is already in the list.
                If SelectedFieldsCbx.Items.IndexOf(currentItem) = -1 Then
                    _Transfer.FieldsToTransfer.Add(currentItem)
                End If
            Else
                Dim sidx = _Transfer.FieldsToTransfer.IndexOf(currentItem)
                If sidx > -1 Then
                    _Transfer.FieldsToTransfer.Remove(currentItem)
                End If
            End If
            If AvailableFieldsCbx.CheckedItems.Count() = 0 Then
                SelectToggleBtn.Text = "Select All"
            Else
                SelectToggleBtn.Text = "Unselect All"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SelectUnselectAllLlbl_LinkClicked(sender As Object, e As EventArgs) Handles SelectToggleBtn.Click
        Try
            ' The button text decides the direction. Each item that changes goes through
            ' ItemCheck, which adds the name to FieldsToTransfer or removes it.
            Dim checkedState As Boolean = SelectToggleBtn.Text = "Select All"
            For i As Integer = 0 To AvailableFieldsCbx.Items.Count - 1
                If AvailableFieldsCbx.GetItemChecked(i) <> checkedState Then
                    AvailableFieldsCbx.SetItemChecked(i, checkedState)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' For ItemAdded, the column matching the new entry is checked, and the guard in ItemCheck
    ''' stops it being added again. For Reset or ItemDeleted, every checked column that is no longer
    ''' in the list is unchecked. Because the name has already been removed, ItemCheck finds index
    ''' -1 and removes nothing further.
    ''' </summary>
    Private Sub ItemsAddedOrRemoved(sender As Object, e As ListChangedEventArgs)
        Try
            Select Case e.ListChangedType
                Case ListChangedType.ItemAdded
                    Dim idx = AvailableFieldsCbx.Items.IndexOf(SelectedFieldsCbx.Items(e.NewIndex))
                    If idx > -1 Then
                        AvailableFieldsCbx.SetItemChecked(idx, True)
                    End If
                Case ListChangedType.Reset, ListChangedType.ItemDeleted
                    ' Order By sorts the indices into a separate buffer first, so unchecking items
                    ' inside the loop does not disturb the enumeration.
                    For Each uncheckidx In (From cidx As Integer In AvailableFieldsCbx.CheckedIndices
                                            Select cidx
                                            Order By cidx Descending)
                        If Not SelectedFieldsCbx.Items.Contains(AvailableFieldsCbx.Items(uncheckidx)) Then
                            AvailableFieldsCbx.SetItemChecked(uncheckidx, False)
                        End If
                    Next
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteBtn_Click(sender As Object, e As EventArgs) Handles DeleteBtn.Click
        Try
            ' Highest index first, so that RemoveAt on a later entry leaves the lower indices
            ' still valid. Known columns are removed by unchecking them, which goes through
            ' ItemCheck. Fields without a column are removed directly by index.
            For Each idx In (From sidx As Integer In SelectedFieldsCbx.SelectedIndices
                             Select sidx
                             Order By sidx Descending)
                Dim cidx = AvailableFieldsCbx.Items.IndexOf(SelectedFieldsCbx.Items(idx))
                If cidx > -1 Then
                    AvailableFieldsCbx.SetItemChecked(cidx, False)
                Else
                    _Transfer.FieldsToTransfer.RemoveAt(idx)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SelectedFieldsCbx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SelectedFieldsCbx.SelectedIndexChanged
        DeleteBtn.Enabled = SelectedFieldsCbx.SelectedItems.Count > 0
        ' Moving is allowed only when exactly one entry is selected and it is not already at the
        ' top (for up) or the bottom (for down).
        UpBtn.Enabled = SelectedFieldsCbx.SelectedItems.Count = 1 AndAlso SelectedFieldsCbx.SelectedIndex > 0
        DownBtn.Enabled = SelectedFieldsCbx.SelectedItems.Count = 1 AndAlso SelectedFieldsCbx.SelectedIndex < SelectedFieldsCbx.Items.Count - 1
    End Sub

    Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
        If SelectedFieldsCbx.SelectedItems.Count <> 1 OrElse SelectedFieldsCbx.SelectedIndex = 0 Then
            Return
        End If
        Dim idx = SelectedFieldsCbx.SelectedIndex
        ' Example: with [A,B,C,D] and C selected (index 2), C is removed and inserted at index 1,
        ' giving [A,C,B,D], and index 1 is then selected. The remove raises ItemDeleted, which
        ' unchecks C's column, and the insert raises ItemAdded, which checks it again.
        Dim value As Object = _Transfer.FieldsToTransfer(idx)
        With _Transfer.FieldsToTransfer
            .Remove(value)
            .Insert(idx - 1, value)
        End With
        ' The moved entry is reselected so that repeated clicks keep moving the same field.
        SelectedFieldsCbx.ClearSelected()
        SelectedFieldsCbx.SetSelected(idx - 1, True)
    End Sub
    Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
        If SelectedFieldsCbx.SelectedItems.Count <> 1 OrElse SelectedFieldsCbx.SelectedIndex = SelectedFieldsCbx.Items.Count - 1 Then
            Return
        End If
        Dim idx = SelectedFieldsCbx.SelectedIndex
        ' Same steps as UpBtn_Click but in the other direction. For example, index 1 in [A,B,C]
        ' becomes index 2, giving [A,C,B].
        Dim value As Object = _Transfer.FieldsToTransfer(idx)
        With _Transfer.FieldsToTransfer
            .Remove(value)
            .Insert(idx + 1, value)
        End With
        SelectedFieldsCbx.ClearSelected()
        SelectedFieldsCbx.SetSelected(idx + 1, True)
    End Sub

    ''' <summary>
    ''' Runs when the user types, picks an item, or the combo is enabled or disabled. A format
    ''' string that cannot be used is shown in the label instead of raising an error.
    ''' </summary>
    Private Sub DateFormatCB_TextChanged(sender As Object, e As EventArgs) Handles DateFormatCB.TextChanged, DateFormatCB.SelectedIndexChanged, DateFormatCB.EnabledChanged
        Try
            SampleLabel.Text = _TestDate.ToString(DateFormatCB.Text)
        Catch ex As Exception
            SampleLabel.Text = "<Invalid: " & ex.Message & ">"
        End Try
    End Sub

    Private Sub CleanBtn_Click(sender As Object, e As EventArgs) Handles CleanBtn.Click
        Try
            ' Cleans using the category name currently entered, passing Nothing as the second
            ' argument. Any failure is shown to the user rather than passed on.
            _Transfer.Clean(_Transfer.CategoryName, Nothing)
        Catch ex As Exception
            MessageBox.Show("The transfer data could not be cleaned: " & ex.Message, _
                            "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the host container a small right and bottom margin and the standard control background
    ''' whenever this control is placed in it.
    ''' </summary>
    Private Sub ViewToPropertiesControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Me.Parent IsNot Nothing Then
            Me.Parent.Padding = New Padding(0, 0, 5, 5)
            Me.Parent.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub PropertiesToViewControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Me.Parent IsNot Nothing Then
            Me.Parent.Padding = New Padding(0, 0, 5, 5)
            Me.Parent.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub SourceToPropertiesControl_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' The F1 help request opens the "ToProperties.html" page through HelpMap.
        HelpMap.HelpMe(Me, "ToProperties.html")
    End Sub
End Class
