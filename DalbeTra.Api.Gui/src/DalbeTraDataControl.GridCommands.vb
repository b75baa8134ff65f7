' Turns the grid's menu and toolbar commands into changes to the bound data view: layout edits
' (freezing, grouping, merged headers, formats, fillers), color filters, search and filters,
' transfers, edits and sequences, bookmarks, copying and hyperlinks. Most layout commands share
' one path: check the licence, take the applied layout or a new one from GetActiveOrNewLayout,
' find the layout column of the clicked or last header-menu column, change it, add the layout to
' DataView.Layouts only when it is new, then call ApplyLayout. Filter commands change
' DataView.FilterBuilder, and ApplyRowFilterAppearances mirrors the builder's state back onto the
' grid. BindViewer always clears the previous binding before it shows the commands the new viewer
' supports. Sequence editing subscribes to the grid's selection and to the sequence's commit while
' its modeless form is open, and SequenceEditingForm_Closed removes both subscriptions.
Imports DalbeTra.Api.Serialisation
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Partial Public Class DalbeTraDataControl
    Inherits System.Windows.Forms.UserControl
    Implements ICrossFilteringControl
    Implements IDelayControlLayout

#Region "Layouts"

    ''' <summary>
    ''' Writes a change to a grid column's Frozen state into the layout column of the same
    ''' DataPropertyName. Nothing is recorded while LayoutSuspensionLevel is above zero or when the
    ''' user is not a valid admin.
    ''' </summary>
    Private Sub MainDGV_ColumnsFreezeChange(ByVal sender As Object, ByVal e As DataGridViewColumnStateChangedEventArgs) Handles MainDGV.ColumnStateChanged
        Try
            ' StateChanged is a flag set, so masking it with Frozen keeps only changes that
            ' include freezing; a Selected-only change masks to zero and returns here.
            If (e.StateChanged And DataGridViewElementStates.Frozen) <> DataGridViewElementStates.Frozen Then Return
            If LayoutSuspensionLevel > 0 Then Return

            'Check User
            If Not LicenceHolder.Holder.IsValidAdmin(False, True) Then Return

            'Get layout
            Dim IsNewLayout As Boolean
            ' IsNewLayout is set by reference; a new layout is named "Frozen Columns".
            Dim AppliedLayout As SensLayout = GetActiveOrNewLayout(IsNewLayout, "Frozen Columns")

            'Get Layout Column
            Dim LayoutColumn As SensLayoutColumn = AppliedLayout.GetLayoutColumn(e.Column.DataPropertyName)
            ' A grid column with no matching layout column leaves the layout unchanged.
            If LayoutColumn Is Nothing Then Return

            ' In an existing layout the Frozen value is written without calling ApplyLayout,
            ' because the grid already shows the change.
            LayoutColumn.Frozen = e.Column.Frozen
            ' A new layout is kept and applied only when the AUTO_CREATE_LAYOUT setting is on;
            ' otherwise the value is written into a layout that is never added to the view.
            If IsNewLayout AndAlso My.Settings.AUTO_CREATE_LAYOUT Then
                DataView.Layouts.Add(AppliedLayout)
                ApplyLayout(AppliedLayout)
            End If
        Catch ex As Exception
            MessageBox.Show("Layout freezing sync failed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Connexions"

    ''' <summary>
    ''' WithEvents so that handlers on this control can receive the viewer's events; it is replaced
    ''' only through BindViewer and ClearViewerBinding.
    ''' </summary>
    Private WithEvents _Viewer As DalbeTraViewer

    ReadOnly Property Viewer As DalbeTraViewer
        Get
            Return _Viewer
        End Get
    End Property

    ''' <summary>
    ''' Hides every viewer-specific item first, then shows the match commands for a match viewer and
    ''' the color filter commands for an appearances viewer. A viewer can be both, and then both
    ''' groups show.
    ''' </summary>
    Private Sub BindViewer(ByVal viewer As DalbeTraViewer)
        ClearViewerBinding()
        _Viewer = viewer
        ' With no viewer there is nothing to show; ClearViewerBinding has already hidden the
        ' items.
        If _Viewer Is Nothing Then

        Else
            If _Viewer.IsMatchViewer Then
                SelectSameMI.Visible = True
                Select3DBtn.Visible = True
                FilterOrphansBtn.Visible = True
                Separator3D.Visible = True
            End If
            If _Viewer.IsAppearancesViewer Then
                ShowColorFilterButton()
                NewColorFilterHeaderMI.Visible = True
                ColorFilterHeaderSeparatorMI.Visible = True
            End If
            ' The transfer button is shown for every non-null viewer, whatever its kind.
            ShowTransferButton()
        End If
    End Sub

    ''' <summary>
    ''' Drops the viewer reference and hides the match and color filter items, so BindViewer starts
    ''' from a known state.
    ''' </summary>
    Private Sub ClearViewerBinding()
        _Viewer = Nothing
        SelectSameMI.Visible = False
        FilterOrphansBtn.Visible = False
        Select3DBtn.Visible = False
        Separator3D.Visible = False

        ' ColorFilterBtn is hidden directly here, while BindViewer shows it through
        ' ShowColorFilterButton.
        ColorFilterBtn.Visible = False
        NewColorFilterHeaderMI.Visible = False
        ColorFilterHeaderSeparatorMI.Visible = False
    End Sub


#End Region

#Region "ID Match Generation"

    ''' <summary>
    ''' Selects the 3D selection matches (based on the ID Match) for the selected rows.
    ''' </summary>
    Private Sub Select3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Select3DBtn.Click
        ' Errors go to SetErrorMessage instead of a dialog box.
        Try
            Select3DMatches(GetSelectedDataRows())
        Catch ex As Exception
            SetErrorMessage("Grid match selection failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Throws when the viewer is not a match viewer or the view has no ID Match, so callers need a
    ''' Catch. An inactive ID Match makes the call do nothing.
    ''' </summary>
    Private Sub Select3DMatches(ByVal rows As IEnumerable(Of DataRow))
        ' The cast on the next line relies on this check.
        If Not Viewer.IsMatchViewer() Then Throw New Exception(Viewer.Name & " is not an ID Match viewer")
        Dim matchViewer = CType(Viewer, DalbeTraMatchViewer)
        'Transform data rows into identifiers
        Dim IDMatch = matchViewer.GetIdMatch(DataView)
        If IDMatch Is Nothing Then Throw New Exception("The view has no ID Match")

        'Do nothing as long as the id match is made inactive
        If IDMatch.IsInactive Then Return

        ' _IsApplyingSelectionOrFilter is true only while SelectMatches runs; Finally resets it
        ' even when SelectMatches throws.
        Try
            _IsApplyingSelectionOrFilter = True
            'Select match in the other Document's VA (or clear selection)
            matchViewer.SelectMatches(rows, IDMatch)
        Finally
            _IsApplyingSelectionOrFilter = False
        End Try
    End Sub

#End Region

#Region "Color Filter"

    ''' <summary>
    ''' The viewer is cast to an appearances viewer; BindViewer shows this button only for such
    ''' viewers. Using disposes the picker when it closes.
    ''' </summary>
    Private Sub ColorFilterBtn_Click(sender As System.Object, e As System.EventArgs) Handles ColorFilterBtn.Click
        Try
            Using ufColorFilters As New ColorFilterPickerUF(CType(Me.Viewer, DalbeTraAppearancesViewer), Me.DataView)
                ufColorFilters.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("Color Filter edit failed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the view's color filter on the clicked column's property, or creates one with all
    ''' values and registers it, then applies it to the viewer and offers to color the grid column
    ''' as well.
    ''' </summary>
    Private Sub NewColorFilterHeaderMI_Click(sender As Object, e As EventArgs) Handles NewColorFilterHeaderMI.Click

        Try
            ' Finally restores the cursor, including after the early Return on the next line,
            ' because a Return inside Try still runs Finally.
            Cursor = Cursors.WaitCursor
            If Not Viewer.IsAppearancesViewer Then Return
            Dim propertyName = MainDGV.ClickedColumn.DataPropertyName

            'Verify if color filter already existing with this property, otherwise create one
            Dim filter = DataView.ColorFilters.FirstOrDefault(Function(c) c.FilteredProperty = propertyName)
            If filter Is Nothing Then
                'Create the color filter
                filter = New ColorFilter(Me.DataView, propertyName) With {.Name = "Color by '" & propertyName & "'"}
                filter.UseAllValues(True)
                Me.DataView.ColorFilters.Add(filter)
            End If

            'Apply to selected objects the color filter
            Me.Viewer.AsAppearancesViewer.ApplyColorFilter(filter, False)

            Dim IsNewLayout As Boolean
            ' The layout is fetched before the question is asked; a new layout is added to the
            ' view only on Yes and is dropped on No.
            Dim AppliedLayout As SensLayout = GetActiveOrNewLayout(IsNewLayout, filter.Name)
            Dim LayoutColumn As SensLayoutColumn = AppliedLayout.GetLayoutColumn(propertyName)
            ' The grid is offered colors only when the column has no color filter yet, so a column
            ' already colored by another filter keeps it.
            If LayoutColumn IsNot Nothing AndAlso String.IsNullOrEmpty(LayoutColumn.ColorFilterName) Then
                If MessageBox.Show(Me, "Apply colors to the Grid too?", "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    'Connect the column to the ColorFilter
                    LayoutColumn.ColorFilterName = filter.Name
                    ' The column's colors come from the filter through its name, so renaming the
                    ' filter would break this link.
                    LayoutColumn.ColorLayout = CellColorLayout.Text
                    If IsNewLayout Then DataView.Layouts.Add(AppliedLayout)
                    ApplyLayout(AppliedLayout)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Color filtering error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Always builds a new filter named "Conditional formatting of '&lt;property&gt;'" and links
    ''' the clicked layout column to it with Text coloring. It does not look for an existing filter
    ''' on the property, unlike NewColorFilterHeaderMI_Click.
    ''' </summary>
    Private Sub ColorByValueMI_Click(sender As Object, e As EventArgs) Handles ColorByValueMI.Click
        Try
            'Check pustomer and Demo period
            If Not LicenceHolder.Holder.IsValidAdmin(True, True) Then Return

            'Get Active Property name
            Dim PropertyName As String = MainDGV.ClickedColumn.DataPropertyName
            Dim FilterName = "Conditional formatting of '" & PropertyName & "'"

            'Create color filter for this property
            Dim newFilter = New ColorFilter(DataView, PropertyName) With {.Name = FilterName}
            newFilter.UseAllValues(True)

            Dim IsNewLayout As Boolean
            ' A new layout is named after "Color by", while the filter has the "Conditional
            ' formatting" name; the column refers to the filter by FilterName.
            Dim AppliedLayout As SensLayout = GetActiveOrNewLayout(IsNewLayout, "Color by '" & PropertyName & "'")

            'Get LayoutColumnThen Add filter to the column
            Dim LayoutColumn As SensLayoutColumn = AppliedLayout.GetLayoutColumn(PropertyName)
            ' When the column is missing from the layout, this returns before the filter is added
            ' to the view, so nothing is registered.
            If LayoutColumn Is Nothing Then Return
            LayoutColumn.ColorFilterName = FilterName
            LayoutColumn.ColorLayout = CellColorLayout.Text

            'Add filter to the view
            DataView.ColorFilters.Add(newFilter)

            'Save
            If IsNewLayout Then DataView.Layouts.Add(AppliedLayout)
            ApplyLayout(AppliedLayout)
        Catch ex As Exception
            MessageBox.Show("Formatting failed." & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Transfer"

    ''' <summary>
    ''' Opens the transfer picker in its default direction; ExportMI_Click opens the same picker for
    ''' a view export.
    ''' </summary>
    Private Sub TransferBtn_Click(
            sender As System.Object,
            e As System.EventArgs) Handles TransferBtn.Click
        Try
            Using ufTransfer As New TransferPickerUF(Me._Viewer, Me.DataView)
                ufTransfer.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ExportMI_Click(sender As Object, e As EventArgs) Handles ExportMI.Click
        Try
            Using ufTransfer As New TransferPickerUF(Me._Viewer, Me.DataView)
                ' This overload of ShowDialog takes the direction, TransferDirection.ViewExport.
                ufTransfer.ShowDialog(TransferDirection.ViewExport)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Search and Filters"

    ''' <summary>
    ''' Called when:
    ''' 1. View changed (filter might or might not be still applied)
    ''' 2. Filter Builder changed (filter might or might not be still applied)
    ''' 3. User added or removed a column from the grid 
    ''' This does not create nor apply the filter. It only updates the aprearance to reflect the state of the filter.
    ''' </summary>
    Sub ApplyRowFilterAppearances() Implements ICrossFilteringControl.ApplyRowFilterAppearances
        ' Without a view there is no filter builder to read, so the grid is left as it is.
        If DataView Is Nothing Then Return

        Try
            ' The flag is true only while the grid is updated from the builder; Finally resets it
            ' on success and on failure.
            _IsApplyRowFilterAppearances = True
            'Highlights columns
            Me.MainDGV.SetFilteredColumns(DataView.FilterBuilder.GetFilteredColumnNames)
            'Set quicksearch band
            Me.MainDGV.SearchValue = DataView.FilterBuilder.SearchValue
            ' Runs after the column highlights and the search band are set, so the status reflects
            ' the same builder state.
            UpdateStatusFilter()
        Catch ex As Exception
            ' A failure here resets every filter in the builder and shows no message.
            DataView.FilterBuilder.ResetAll()
        Finally
            _IsApplyRowFilterAppearances = False
        End Try
    End Sub


    ''' <summary>
    ''' Assigning a different cleaned string back to Text raises TextChanged again, so this handler
    ''' can run twice for one edit.
    ''' </summary>
    Private Sub QuickSearchTB_TextChanged(sender As System.Object, e As System.EventArgs) Handles QuickSearchTB.TextChanged
        Try
            Me.QuickSearchTB.Text = RowFilterBuilder.CleanSearchText(QuickSearchTB.Text, True)
            ' With SEARCH_DYNAMIC on, every edit schedules a search through the debouncer; with it
            ' off, only QuickSearchBtn starts a search.
            If My.Settings.SEARCH_DYNAMIC Then _SearchDebouncer.DebounceAction()
            ' A box left empty while it does not have focus hides itself.
            If String.IsNullOrEmpty(Me.QuickSearchTB.Text) AndAlso Not Me.QuickSearchTB.Focused Then Me.QuickSearchTB.Visible = False
        Catch ex As Exception
            MessageBox.Show("Search failed: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The first click shows and focuses the hidden box; later clicks search, or hide the box when
    ''' it is empty.
    ''' </summary>
    Private Sub QuickSearchBtn_ButtonClick(sender As Object, e As System.EventArgs) Handles QuickSearchBtn.Click
        Try
            If Me.QuickSearchTB.Visible Then
                If String.IsNullOrEmpty(Me.QuickSearchTB.Text) Then
                    Me.QuickSearchTB.Visible = False
                Else
                    _SearchDebouncer.DebounceAction()
                End If
            Else
                Me.QuickSearchTB.Visible = True
                Me.QuickSearchTB.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Search failed: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the rows holding the clicked value in its column (then selects their matches in the
    ''' viewer for Select Same), or adds the value to those the column leaves out (Exclude).
    ''' </summary>
    Private Sub FindSameMI_Click(sender As Object, e As EventArgs) Handles FindSameMI.Click, SelectSameMI.Click, FilterExcludeMI.Click
        Try
            Dim value As String = ConvertUtils.ToStringNullBlank(MainDGV.ClickedCell.Value, True)
            ' Only the Exclude item sets exclude; Find Same and Select Same share the include
            ' path.
            Dim exclude = sender Is FilterExcludeMI
            ' The last two arguments are opposites: Find Same or Select Same passes (True, False),
            ' and Exclude passes (False, True).
            DataView.FilterBuilder.SetColumnValuesFilter(MainDGV.ClickedColumn.DataPropertyName, {value}, Not exclude, exclude)
            ' Select Same selects matches for every row left after the filter, not only the
            ' clicked row; a throw from Select3DMatches ends in the Catch below.
            If sender Is SelectSameMI Then Select3DMatches(DataView.GetFilteredRows())
        Catch ex As Exception
            MessageBox.Show("Filtering / Selecting Error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the rows that match nothing in the viewer.
    ''' </summary>
    Private Sub FilterOrphansBtn_Click(sender As Object, e As EventArgs) Handles FilterOrphansBtn.Click
        Try
            ' The cast assumes a match viewer; BindViewer shows this button only for one.
            Dim matchViewer = CType(Viewer, DalbeTraMatchViewer)
            Dim match = matchViewer.GetIdMatch(DataView)
            ' The lambda is passed instead of its result, so the orphan rows are computed whenever
            ' the builder evaluates it, using the match captured here.
            DataView.FilterBuilder.SetViewerRows("Orphans", Function() matchViewer.GetOrphanRows(match))
        Catch ex As Exception
            MessageBox.Show("Select Unmatched Error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ClearColumnFiltersMI_Click(sender As Object, e As EventArgs) Handles ClearColumnFiltersMI.Click
        Try
            ' Clears both kinds of filter on the column whose header menu was last opened: the
            ' custom comparison and the value list.
            DataView.FilterBuilder.RemoveColumnCustomFilter(_HeaderMenuLastOpenedColumn)
            DataView.FilterBuilder.RemoveColumnValuesFilter(_HeaderMenuLastOpenedColumn)
        Catch ex As Exception
            MessageBox.Show("Filter error: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the column's custom filter to the comparison, with the value the user gives, starting
    ''' from the column's values in the selected rows: their maximum for Greater Than, else their
    ''' minimum. Between asks for both bounds.
    ''' </summary>
    Private Sub CustomFilterComparisonMI_Click(sender As Object, e As EventArgs) Handles EqualsMI.Click, NotEqualsMI.Click, ContainsMI.Click, GreaterThanMI.Click, GreaterThanOrEqualToMI.Click, LessThanMI.Click, LessThanOrEqualToMI.Click, BetweenMI.Click
        Try
            ' The column comes from the last opened header menu, not from the clicked cell.
            Dim column = DataView.Columns(_HeaderMenuLastOpenedColumn)
            ' The selected rows' values, without DBNull and sorted ascending, so First is the
            ' minimum and Last the maximum: 7, 3, 5 gives 3, 5, 7.
            Dim values = GetSelectedDataRows().Select(Function(r) r(column)).Where(Function(v) Not IsDBNull(v)).OrderBy(Function(v) v).ToList()
            Dim comparator As CustomRowFilterComparator
            ' Select Case True takes the first Case whose condition holds. GreaterThanOrEqualToMI
            ' and BetweenMI both fall to Case Else, so the lower bound of Between is
            ' GreaterThanOrEqual.
            Select Case True
                Case sender Is EqualsMI : comparator = CustomRowFilterComparator.Equal
                Case sender Is NotEqualsMI : comparator = CustomRowFilterComparator.NotEqual
                Case sender Is ContainsMI : comparator = CustomRowFilterComparator.Contain
                Case sender Is GreaterThanMI : comparator = CustomRowFilterComparator.GreaterThan
                Case sender Is LessThanMI : comparator = CustomRowFilterComparator.LessThan
                Case sender Is LessThanOrEqualToMI : comparator = CustomRowFilterComparator.LessThanOrEqual
                Case Else : comparator = CustomRowFilterComparator.GreaterThanOrEqual
            End Select
            ' Greater Than Or Equal also starts from the maximum; Between does not, so its lower
            ' bound starts from the minimum.
            Dim isGreater = sender Is GreaterThanMI OrElse sender Is GreaterThanOrEqualToMI
            ' The prompt label is the item text without "&" accelerators or trailing dots, and
            ' Between uses the Greater Than Or Equal text. With no non-null selected values, the
            ' starting value is Nothing.
            Dim value = AskValue(column.ColumnName, If(sender Is BetweenMI, GreaterThanOrEqualToMI, CType(sender, ToolStripItem)).Text.Replace("&", "").TrimEnd("."c), column.DataType, If(isGreater, values.LastOrDefault(), values.FirstOrDefault()))
            ' Cancel or a cleared value leaves the filters unchanged.
            If String.IsNullOrEmpty(value) Then Return
            Dim filter As New ColumnCustomFilter(column.ColumnName, comparator, value)
            ' Between adds an upper bound, LessThanOrEqual, that starts from the maximum;
            ' cancelling at this second prompt drops the whole filter, lower bound included.
            If sender Is BetweenMI Then
                filter.FilterType2 = CustomRowFilterComparator.LessThanOrEqual
                filter.FilterValue2 = AskValue(column.ColumnName, LessThanOrEqualToMI.Text.Replace("&", "").TrimEnd("."c), column.DataType, values.LastOrDefault())
                If String.IsNullOrEmpty(filter.FilterValue2) Then Return
            End If
            ' Sets the builder's custom filter for this column to the new comparison.
            DataView.FilterBuilder.SetColumnCustomFilter(column.ColumnName, filter)
        Catch ex As Exception
            MessageBox.Show("Filter cannot be applied." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The value the user gives for the property of the target, as text; Nothing when cancelled or
    ''' cleared.
    ''' </summary>
    Private Function AskValue(target As String, propertyName As String, type As Type, value As Object) As String
        ' With the null-conditional operators, a missing parent or grandparent passes Nothing as
        ' the calendar instead of throwing.
        Using uf As New ModifyValueUF(target, propertyName, type, value, DataView.Parent?.Parent?.WorkCalendar)
            ' A DBNull choice counts as a cancel; a Return inside Using still disposes the form.
            If uf.ShowDialog(Me) <> DialogResult.OK OrElse IsDBNull(uf.SelectedValue) Then Return Nothing
            ' Convert.ToString formats numbers and dates with the current culture.
            Return Convert.ToString(uf.SelectedValue)
        End Using
    End Function

#End Region

#Region "Grouping and Merging"

    ''' <summary>
    ''' Marks the header-menu column as grouping and moves it just after the columns already
    ''' grouped, or to the first position when none are.
    ''' </summary>
    Private Sub GroupByMI_Click(sender As System.Object, e As System.EventArgs) Handles GroupByMI.Click

        Try
            'Check pustomer and Demo period
            If Not LicenceHolder.Holder.IsValidAdmin(True, True) Then Return

            ' Get layout
            Dim IsNewLayout As Boolean = False
            Dim Layout As SensLayout = GetActiveOrNewLayout(IsNewLayout, "Group by '" & _HeaderMenuLastOpenedColumn & "'")

            'Verify that column exists or exit
            Dim ClickedColumn As SensLayoutColumn = Layout.GetLayoutColumn(_HeaderMenuLastOpenedColumn)
            If ClickedColumn Is Nothing Then Return

            ' Worked example: grouped columns at display indices 0 and 3 give nextIndex 4. A
            ' clicked column at 6 moves to 4; a clicked column at 2 moves to 3, because taking it
            ' out of position 2 shifts the later columns left by one.
            If IsNewLayout OrElse Layout.GroupingColumns.IsNullOrEmpty Then
                ClickedColumn.DisplayIndex = 0
            Else
                Dim nextIndex = (From c In Layout.Columns Where c.GroupValues Select c.DisplayIndex).Max() + 1
                If (nextIndex > ClickedColumn.DisplayIndex) Then nextIndex -= 1
                ClickedColumn.DisplayIndex = nextIndex
            End If
            ClickedColumn.GroupValues = True

            'Update the layout
            If IsNewLayout Then DataView.Layouts.Add(Layout)
            ApplyLayout(Layout)
        Catch ex As Exception
            MessageBox.Show("Formatting failed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Column Headers and styles"

    ''' <summary>
    ''' Hidden columns go through the shared style helper, and a new layout is named "Hidden
    ''' Columns".
    ''' </summary>
    Private Sub HideColumnMI_Click(sender As System.Object, e As System.EventArgs) Handles HideColumnMI.Click
        TrySetLayoutColumnStyle(Sub(l) l.Show = False, "Hidden Columns")
    End Sub

    ''' <summary>
    ''' Puts the header-menu column under a shared group header with its nearest neighbour, using a
    ''' name the user confirms in a dialog.
    ''' </summary>
    Private Sub MergeHeadersMI_Click(sender As System.Object, e As System.EventArgs) Handles MergeHeadersMI.Click
        Try

            'Check pustomer and Demo period
            If Not LicenceHolder.Holder.IsValidAdmin(True, True) Then Return

            ' Get layout
            Dim isNewLayout As Boolean = False
            Dim AppliedLayout As SensLayout = GetActiveOrNewLayout(isNewLayout, "Merge Headers")

            'Verify that column exists or exit
            Dim ClickedColumn As SensLayoutColumn = AppliedLayout.GetLayoutColumn(_HeaderMenuLastOpenedColumn)
            If ClickedColumn Is Nothing Then Return

            'Pickup another column in the grid, either at its left, otherwise at its right
            Dim clickedIndex = ClickedColumn.DisplayIndex
            ' Ordered by DisplayIndex and filtered to lower indices, so the last one is the
            ' immediate left neighbour; the next line takes the first column to the right when
            ' there is none on the left.
            Dim OtherColumn = (From col In AppliedLayout.Columns Order By col.DisplayIndex Where col.DisplayIndex < clickedIndex).LastOrDefault
            If OtherColumn Is Nothing Then OtherColumn = (From col In AppliedLayout.Columns Order By col.DisplayIndex Where col.DisplayIndex > clickedIndex).FirstOrDefault

            ' A layout with only this column has no neighbour, so nothing changes and a new layout
            ' is dropped.
            If OtherColumn Is Nothing Then Return

            Using ufGroup As New LayoutColumnGroupUF()
                Dim names = OtherColumn.DisplayName.Split(vbCrLf)
                Dim hasOneSiblingLine = names.Count() > 1

                ' A neighbour whose display name already has several lines counts as grouped: its
                ' first line is offered as the name, and only the clicked column joins that group.
                If hasOneSiblingLine Then
                    ufGroup.GroupName = names.First
                Else
                    ' For an ungrouped neighbour, the offered name joins with spaces the words the
                    ' two column names have in common.
                    ufGroup.GroupName = String.Join(" ", ClickedColumn.Name.CommonWords(OtherColumn.Name, 3))
                End If

                ' Cancel leaves the layout unchanged and not added to the view.
                If ufGroup.ShowDialog <> DialogResult.OK Then Return

                If hasOneSiblingLine Then
                    AppliedLayout.GroupColumnsHeaders({ClickedColumn}, ufGroup.GroupName)
                Else
                    AppliedLayout.GroupColumnsHeaders({ClickedColumn, OtherColumn}, ufGroup.GroupName)
                End If

            End Using

            'Update the layout
            If isNewLayout Then DataView.Layouts.Add(AppliedLayout)
            ApplyLayout(AppliedLayout)
        Catch ex As Exception
            MessageBox.Show("Formatting failed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the view has one filler calculated column, named " " with the expression "''",
    ''' then shows it in the layout. The filler is found by its expression, so repeated clicks reuse
    ''' it.
    ''' </summary>
    Private Sub AddFillerBtn_Click(sender As System.Object, e As System.EventArgs) Handles AddFillerBtn.Click
        Try
            'Check pustomer and Demo period
            If Not LicenceHolder.Holder.IsValidAdmin(True, True) Then Return

            'Check if filler already created
            Dim calcColumn = DataView.CalculatedColumns.FirstOrDefault(Function(c) c.Expression = "''")
            Dim isNewCalcColumn = False

            'Create calc column
            If calcColumn Is Nothing Then
                calcColumn = New CalculatedColumn(" ", "''", DalbeTraDataType.Text)
                DataView.CalculatedColumns.Add(calcColumn)
                ' The column is added to the underlying table and the control is bound again, so
                ' the grid has the new column before any layout looks for it.
                calcColumn.AddToTable(DataView.BaseView.Table, Nothing, False)
                Me.BindView(DataView, AppliedLayout)
                isNewCalcColumn = True
            End If


            ' Get layout
            Dim isNewLayout As Boolean = False
            Dim fillerLayout As SensLayout = GetActiveOrNewLayout(isNewLayout, "Added Filler")

            'If the layout was existing already, and if the filler is new, then the layout needs to chronize columns in order to show the new filler col
            If Not isNewLayout AndAlso isNewCalcColumn Then fillerLayout.SynchronizeColumns()

            Dim layoutColumn As SensLayoutColumn = fillerLayout.GetLayoutColumn(calcColumn.Name)

            'Verify that column exists or exit
            If layoutColumn Is Nothing Then Return

            'Unhide name
            layoutColumn.Show = True

            'Put it on the far right
            If Not isNewCalcColumn Then layoutColumn.DisplayIndex = DataView.Columns.Count - 1

            'Update the layout
            If isNewLayout Then DataView.Layouts.Add(fillerLayout)
            ApplyLayout(fillerLayout)
        Catch ex As Exception
            MessageBox.Show("Formatting failed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FormatAsNumberMI_Click(sender As System.Object, e As System.EventArgs) Handles FormatAsNumberMI.Click
        ' A .NET custom numeric format with grouping and two decimals: 1234.5 shows as 1,234.50,
        ' with the current culture's separators.
        TrySetLayoutColumnStyle(Sub(l) l.StringFormat = "#,##0.00")
    End Sub


    Private Sub FormatAsDateMI_Click(sender As System.Object, e As System.EventArgs) Handles FormatAsDateMI.Click
        ' Day, abbreviated month name and two-digit year.
        TrySetLayoutColumnStyle(Sub(l) l.StringFormat = "dd-MMM-yy")
    End Sub

    Private Sub FormatAsTimeMI_Click(sender As System.Object, e As System.EventArgs) Handles FormatAsTimeMI.Click
        ' A sortable form with a 24-hour time and no seconds.
        TrySetLayoutColumnStyle(Sub(l) l.StringFormat = "yyyy-MM-dd HH:mm")
    End Sub

    Private Sub FormatAsPercentageMI_Click(sender As System.Object, e As System.EventArgs) Handles FormatAsPercentageMI.Click
        ' "P0" multiplies by 100 and rounds to whole percents: 0.256 shows as about 26 %, with the
        ' culture's percent pattern.
        TrySetLayoutColumnStyle(Sub(l) l.StringFormat = "P0")
    End Sub


    ''' <summary>
    ''' Toggles wrapping on the column; turning it on also turns on row autosizing for the whole
    ''' layout, while turning it off leaves AutosizeRows unchanged.
    ''' </summary>
    Private Sub FormatWrapTextMI_Click(sender As System.Object, e As System.EventArgs) Handles FormatWrapTextMI.Click
        TrySetLayoutColumnStyle(
            Sub(lyt, l)
                l.WrapText = Not l.WrapText
                If l.WrapText Then lyt.AutosizeRows = True
            End Sub
        )
    End Sub

    Private Sub FormatAsUrlMI_Click(sender As System.Object, e As System.EventArgs) Handles FormatAsUrlMI.Click
        ' Toggles hyperlink display, which IsLinkHover and the content click handler read through
        ' IsHyperlinkColumn.
        TrySetLayoutColumnStyle(Sub(l) l.IsHyperlink = Not l.IsHyperlink)
    End Sub

    ''' <summary>
    ''' Edits the formula of the clicked calculated column, or adds a calculated column, named by
    ''' the user, whose formula starts from the clicked column; the view is then loaded again.
    ''' </summary>
    Private Sub ColumnFormulaMI_Click(sender As System.Object, e As System.EventArgs) Handles ColumnFormulaMI.Click, NewCalculatedColumnMI.Click
        Try
            'Check pustomer and Demo period
            If Not LicenceHolder.Holder.IsValidAdmin(True, True) Then Return

            ' For Formula, the calculated column is looked up by the header-menu column's name.
            Dim calcColumn = DataView.CalculatedColumns.FirstOrDefault(Function(c) c.Name = _HeaderMenuLastOpenedColumn)
            If sender Is NewCalculatedColumnMI Then
                Dim name = AskValue(NewCalculatedColumnMI.Text, "Name", GetType(String), "")
                If String.IsNullOrEmpty(name) Then Return
                ' A new column's formula starts as a reference to the clicked column in brackets:
                ' a column "Cost" gives "[Cost]", with the Text data type.
                calcColumn = New CalculatedColumn(name, "[" & _HeaderMenuLastOpenedColumn & "]", DalbeTraDataType.Text)
            End If
            Dim expression = AskValue(calcColumn.Name, "Formula", GetType(String), calcColumn.Expression)
            If String.IsNullOrEmpty(expression) Then Return
            calcColumn.Expression = expression
            ' The Contains check keeps an edited column from being added a second time.
            If Not DataView.CalculatedColumns.Contains(calcColumn) Then DataView.CalculatedColumns.Add(calcColumn)
            ' A definition refresh reloads the view with the formula; any error is then read from
            ' the column and thrown again, so the Catch shows it.
            DataView.Refresh(RefreshReason.Definition)
            If calcColumn.HasException Then Throw New ArgumentException(calcColumn.ExceptionMessage)
        Catch ex As Exception
            MessageBox.Show("The formula cannot be applied." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the layout editor on the applied layout, or on a new one that is kept only on OK.
    ''' </summary>
    Private Sub MoreFormattingOptionsMI_Click(sender As System.Object, e As System.EventArgs) Handles MoreFormattingOptionsMI.Click
        ' A new layout for the editor gets an empty change name.
        Try
            Dim isNewLayout As Boolean
            Dim layout As SensLayout = GetActiveOrNewLayout(isNewLayout, "")
            Using uf As New LayoutConfigurationUF(layout)
                ' Only a new layout is dropped on Cancel; for an existing layout even a Cancel
                ' goes on to ApplyLayout.
                If uf.ShowDialog() <> DialogResult.OK AndAlso isNewLayout Then Return
            End Using
            If isNewLayout Then DataView.Layouts.Add(layout)
            ApplyLayout(layout)
        Catch ex As Exception
            MessageBox.Show("Layout cannot be applied: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Helper Methods"

    ''' <summary>
    ''' Adapts a setter that needs only the column to the two-argument form, which ignores the
    ''' layout.
    ''' </summary>
    Private Sub TrySetLayoutColumnStyle(ByVal setter As Action(Of SensLayoutColumn), Optional ByVal changeName As String = "Formatted")
        TrySetLayoutColumnStyle(Sub(l, col) setter.Invoke(col), changeName)
    End Sub

    ''' <summary>
    ''' Shared body of the formatting commands: the licence check, the layout lookup, the setter run
    ''' on the header-menu column, and the save. changeName is used only when a new layout is made.
    ''' </summary>
    Private Sub TrySetLayoutColumnStyle(ByVal setter As Action(Of SensLayout, SensLayoutColumn), Optional ByVal changeName As String = "Formatted")
        Try
            'Check pustomer and Demo period
            If Not LicenceHolder.Holder.IsValidAdmin(True, True) Then Return

            'Get Layout
            Dim IsNewLayout As Boolean = False
            Dim ActiveLayout = GetActiveOrNewLayout(IsNewLayout, changeName)

            'Verify that column exists or exit
            Dim ActiveColumn As SensLayoutColumn = ActiveLayout.GetLayoutColumn(_HeaderMenuLastOpenedColumn)
            If ActiveColumn Is Nothing Then Return

            'Style Style Style
            setter.Invoke(ActiveLayout, ActiveColumn)

            'Save
            If IsNewLayout Then DataView.Layouts.Add(ActiveLayout)
            ApplyLayout(ActiveLayout)
        Catch ex As Exception
            MessageBox.Show("Formatting failed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region

#Region "Grid Menu"

    ''' <summary>
    ''' Edits the clicked column of the selected rows in the view's form for it.
    ''' </summary>
    Private Sub EditMI_Click(sender As Object, e As EventArgs) Handles EditMI.Click
        Try
            ' Edits go through the view's edit interface, and CanEditClickedColumn decides whether
            ' this view and the selected rows allow them.
            Dim view = DataView.AsEditView
            If Not CanEditClickedColumn(view) Then Return
            Dim columnName = MainDGV.ClickedColumn.DataPropertyName
            ' The selected grid rows are mapped to the base rows behind the column, so a pivoted
            ' cell can stand for several base rows; their count is shown in the confirmation.
            Dim baseRows = view.GetBaseRows(GetSelectedDataRows(), columnName)
            Dim form = view.GetCachedEditingForm(view.GetBaseColumnName(columnName))
            Using uf As New EditFormUF(baseRows, form, _AppliedLayout)
                ' Both OK in the form and the multi-edit confirmation are needed; a Return inside
                ' Using still disposes the form.
                If uf.ShowDialog() <> DialogResult.OK OrElse Not GuiUtilities.UserConfirmMultiEdit(Me, baseRows.Length) Then Return
            End Using
            ' The wait cursor covers only the edit and the refresh, and Finally resets it.
            Cursor = Cursors.WaitCursor
            view.EditRows(baseRows, form)
            view.Refresh(RefreshReason.ValuesModified)
        Catch ex As Exception
            MessageBox.Show("Properties changes could not be completed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the sequence of the clicked column on the selected rows; rows selected while it is
    ''' open join it, and the view is refreshed once it is committed.
    ''' </summary>
    Private Sub EditSequenceMI_Click(sender As Object, e As EventArgs) Handles EditSequenceMI.Click
        Try
            Dim view = DataView.AsEditView
            If Not CanEditClickedColumn(view) Then Return
            ' The view's editing pattern for the base column is reused and emptied, so the
            ' sequence starts with the current selection only.
            _EditingSequence = view.GetEditingPattern(view.GetBaseColumnName(MainDGV.ClickedColumn.DataPropertyName))
            _EditingSequence.Items.Clear()
            ' Rows are added in the reverse of GetSelectedDataRows order, as in
            ' AppendGridSelectionToSequence.
            For Each r In GetSelectedDataRows().Reverse()
                _EditingSequence.AddItem(r)
            Next
            ' The form is modeless (Show), so the grid stays usable and its selection changes feed
            ' the sequence until the form closes.
            _SequenceEditingForm = New EditSequenceUF(_EditingSequence)
            AddHandler _SequenceEditingForm.FormClosed, AddressOf SequenceEditingForm_Closed
            AddHandler _EditingSequence.SequenceCommitted, AddressOf Sequence_Committed
            AddHandler MainDGV.SelectionChanged, AddressOf AppendGridSelectionToSequence
            _SequenceEditingForm.Show()
        Catch ex As Exception
            MessageBox.Show("The Sequence cannot be created." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selection and commit handlers added in EditSequenceMI_Click, then disposes the
    ''' form and drops both references.
    ''' </summary>
    Private Sub SequenceEditingForm_Closed(sender As Object, e As FormClosedEventArgs)
        RemoveHandler MainDGV.SelectionChanged, AddressOf AppendGridSelectionToSequence
        RemoveHandler _EditingSequence.SequenceCommitted, AddressOf Sequence_Committed
        _EditingSequence = Nothing
        _SequenceEditingForm.Dispose()
        _SequenceEditingForm = Nothing
    End Sub

    Private Sub AppendGridSelectionToSequence(sender As Object, e As EventArgs)
        ' Selection changes while the sequence is committing are not appended.
        If _EditingSequence.IsCommitting Then Return
        ' Each selected row is passed to AddItem, and the items it returns are then selected in
        ' the form; ToList runs every AddItem before SelectItems.
        _SequenceEditingForm.SelectItems(GetSelectedDataRows().Reverse().Select(Function(r) _EditingSequence.AddItem(r)).ToList())
    End Sub

    Private Sub Sequence_Committed(sender As Object, e As EventArgs)
        Try
            ' Each commit reloads the view's values while the form stays open.
            DataView.Refresh(RefreshReason.ValuesModified)
        Catch ex As Exception
            MessageBox.Show("The View cannot be refreshed after Sequence edits." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Editing needs a licence (refused with an exception); otherwise tells why the clicked column
    ''' of the selected rows cannot be edited.
    ''' </summary>
    Private Function CanEditClickedColumn(view As SensEditDataView) As Boolean
        LicenceHolder.Holder.IsValidAuthor(True, True)
        ' This text is shown when view is Nothing; otherwise it is handed to CanEditColumnOfRows
        ' with the selection.
        Dim message As String = "This View is not editable."
        If view IsNot Nothing AndAlso view.CanEditColumnOfRows(MainDGV.ClickedColumn.DataPropertyName, GetSelectedDataRows(), False, message) Then Return True
        MessageBox.Show(message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return False
    End Function

    ''' <summary>
    ''' Shows the source records behind the selected pivoted cells of the clicked column.
    ''' </summary>
    Private Sub InspectItemsMI_Click(sender As Object, e As EventArgs) Handles InspectItemsMI.Click
        Try
            Dim columnName = MainDGV.ClickedColumn.DataPropertyName
            ' Base rows for the selected cells, in reverse selection order, are copied into a new
            ' table; CopyToDataTable throws when there are no rows, and the Catch shows that.
            Using uf As New SampleDataUF(DataView.GetBaseRows(GetSelectedDataRows().Reverse(), columnName).CopyToDataTable())
                ' Line breaks in a pivoted column name become ">", so a two-line name "Region" /
                ' "Cost" gives "Region>Cost".
                uf.Text = columnName.Replace(vbCrLf, ">") & " - Pivoted Records"
                uf.SetFeatureColumns({DataView.GetBaseColumnName(columnName)})
                uf.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("The source items cannot be loaded." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SelectAllBtn_Click(sender As Object, e As EventArgs) Handles SelectAllBtn.Click
        MainDGV.SelectAll()
    End Sub

    ''' <summary>
    ''' Copies the clicked value, the clicked row, the selected rows or all the rows shown: cells
    ''' by tabs in display order, rows by lines, headers first when With Headers is checked (Copy
    ''' Value copies the bare value).
    ''' </summary>
    Private Sub CopyValueMI_Click(sender As Object, e As EventArgs) Handles CopyValueQuickMI.Click, CopyValueMI.Click, CopyRowValueMI.Click, CopySelectedRowsValuesMI.Click, CopyAllValuesMI.Click
        Try
            Dim text As String
            If sender Is CopyValueQuickMI OrElse sender Is CopyValueMI Then
                ' The quick item and Copy Value both copy the bare clicked value.
                text = ConvertUtils.ValueOrDefault(Of String)(MainDGV.ClickedCell.Value, "")
                ' Only Copy Value adds the header line; the quick item never does.
                If sender Is CopyValueMI AndAlso WithHeadersMI.Checked Then text = MainDGV.ClickedColumn.HeaderText & vbCrLf & text
            Else
                ' The selection lists the last selected row first.
                Dim rows As IEnumerable(Of DataGridViewRow) = If(sender Is CopyRowValueMI, {MainDGV.ClickedRow}, If(sender Is CopySelectedRowsValuesMI, MainDGV.SelectedRows.Cast(Of DataGridViewRow).Reverse(), MainDGV.Rows.Cast(Of DataGridViewRow)))
                ' Visible columns in DisplayIndex order, so the text follows the column order on
                ' screen instead of the column collection's order.
                Dim columns = MainDGV.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
                ' Hidden rows are skipped; two rows over columns A and B give "a1<tab>b1<line
                ' break>a2<tab>b2".
                text = String.Join(vbCrLf, rows.Where(Function(r) r.Visible).Select(Function(r) String.Join(vbTab, columns.Select(Function(c) EscapeGridCellValue(r.Cells(c.Index).Value)))))
                ' The header line is escaped in the same way as the cells.
                If WithHeadersMI.Checked Then text = String.Join(vbTab, columns.Select(Function(c) EscapeGridCellValue(c.HeaderText))) & vbCrLf & text
            End If
            ' Clipboard.SetText refuses an empty string, so when there is nothing to copy the
            ' clipboard is cleared instead.
            If String.IsNullOrEmpty(text) Then Clipboard.Clear() Else Clipboard.SetText(text)
        Catch ex As Exception
            MessageBox.Show("Values cannot be copied: " & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty cell gives an empty field; a value holding a tab or a line break is put in double
    ''' quotes, so that it pastes as one cell.
    ''' </summary>
    Private Shared Function EscapeGridCellValue(value As Object) As String
        ' Quotes inside the value are doubled before it is wrapped: a"b<tab>c becomes
        ' "a""b<tab>c".
        Dim text As String = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
        Return If(text.IndexOfAny({ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & text.Replace("""", """""") & """", text)
    End Function

    ''' <summary>
    ''' Checking With Headers keeps the copy menu open.
    ''' </summary>
    Private Sub CopyOptionsMI_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles CopyOptionsMI.DropDownItemClicked
        ' The flag is set on each item click and is read by the closing handler that follows.
        _CancelCopyMenuClosing = e.ClickedItem Is WithHeadersMI
    End Sub

    Private Sub CopyOptionsMI_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs)
        ' Only an item click flagged by the handler above cancels the close; the flag is cleared
        ' on every close, so the next close goes ahead.
        e.Cancel = e.CloseReason = ToolStripDropDownCloseReason.ItemClicked AndAlso _CancelCopyMenuClosing
        _CancelCopyMenuClosing = False
    End Sub

    ''' <summary>
    ''' The bookmarks of the view shown, listed again when they change.
    ''' </summary>
    Private WithEvents _Bookmarks As BindingList(Of RowFilterBookmark)

    ''' <summary>
    ''' Lists one item per bookmark of the view above Manage Bookmarks in the Bookmarks drop-down,
    ''' which shows for a loaded view.
    ''' </summary>
    Private Sub LoadBookmarks()
        ' Items from the previous list are removed before the rebuild so they do not pile up; on
        ' the first call there are none.
        If _BookmarkItems IsNot Nothing Then
            For Each item In _BookmarkItems : BookmarksCM.Items.Remove(item) : Next
        End If
        ' Assigning the WithEvents field moves the ListChanged subscription to the new list, or
        ' ends it when there is no view.
        _Bookmarks = DataView?.Bookmarks
        ' Each item's text is the bookmark name, which BookmarkItem_Click hands to SetBookmark;
        ' without a list, an empty one gives no items.
        _BookmarkItems = If(_Bookmarks, New BindingList(Of RowFilterBookmark)).Select(Function(b) CType(New ToolStripMenuItem(b.Name, Nothing, AddressOf BookmarkItem_Click), ToolStripItem)).ToList()
        ' Inserting at indexes 0 to n-1 keeps the bookmarks in list order, ahead of the items
        ' already in the menu such as Manage Bookmarks.
        For i = 0 To _BookmarkItems.Count - 1 : BookmarksCM.Items.Insert(i, _BookmarkItems(i)) : Next
        BookmarksBtn.Visible = DataView IsNot Nothing AndAlso DataView.DataLoaded
        SyncToolbar()
    End Sub

    Private Sub Bookmarks_ListChanged(sender As Object, e As ListChangedEventArgs) Handles _Bookmarks.ListChanged
        ' Any change to the list rebuilds every bookmark item.
        LoadBookmarks()
    End Sub

    ''' <summary>
    ''' Applies the clicked bookmark's filter, as the automation program's -b does.
    ''' </summary>
    Private Sub BookmarkItem_Click(sender As Object, e As EventArgs)
        Try
            ' The bookmark is chosen by the item text, so two bookmarks with the same name both
            ' lead to the name passed here.
            DataView.SetBookmark(DirectCast(sender, ToolStripItem).Text, False, False)
        Catch ex As Exception
            MessageBox.Show("The bookmark cannot be applied." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ManageBookmarksMI_Click(sender As Object, e As EventArgs) Handles ManageBookmarksMI.Click
        Try
            Using uf As New BookmarkConfigurationUF(DataView)
                uf.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show("Cannot edit bookmarks." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the pivot of the view; the view is refreshed on OK only.
    ''' </summary>
    Private Sub PivotMI_Click(sender As Object, e As EventArgs) Handles PivotMI.Click
        Try
            Using uf As New PivotConfigurationUF(DataView)
                ' Cancel leaves the view as it is, without a refresh.
                If uf.ShowDialog() = DialogResult.OK Then DataView.Refresh(RefreshReason.Definition)
            End Using
        Catch ex As Exception
            MessageBox.Show("The pivot cannot be configured." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub MainDGV_CellMouseMove(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles MainDGV.CellMouseMove
        Try
            ' The actions column manages its own cursor, so it is left alone here.
            If TypeOf Me.MainDGV.Columns(e.ColumnIndex) Is DataGridViewActionsColumn Then Return
            ' The hand cursor shows over link content or an active switch, and the default cursor
            ' shows elsewhere.
            If Me.IsLinkHover(e) OrElse Me.IsActiveSwitchHover(e) Then
                Me.MainDGV.Cursor = Cursors.Hand
            Else
                Me.MainDGV.Cursor = Cursors.Default
            End If
        Catch
        End Try
    End Sub

    Private Function IsLinkHover(ByVal e As DataGridViewCellMouseEventArgs) As Boolean
        ' Links are live when Ctrl is held or when the EDIT_HYPERLINKS_CTRL setting is off; with
        ' the setting on, a plain hover is not a link. The content click handler uses the same
        ' rule.
        If ((ModifierKeys And Keys.Control) = Keys.Control OrElse Not My.Settings.EDIT_HYPERLINKS_CTRL) Then
            ' Both the content bounds and e.Location are relative to the cell, so only the drawn
            ' text counts, not the padding around it.
            If Me.MainDGV.Cell(e.RowIndex, e.ColumnIndex).ContentBounds.Contains(e.Location) Then
                Return Me.MainDGV.IsHyperlinkColumn(Me.MainDGV.Columns(e.ColumnIndex).Name)
            End If
        End If
        Return False
    End Function

    Private Sub MainDGV_OpenLinkOnContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles MainDGV.CellContentClick
        Try
            ' Clicks on the column header row carry RowIndex -1 and are ignored.
            If e.RowIndex = -1 Then Return
            If TypeOf Me.MainDGV.ClickedColumn Is DataGridViewActionsColumn Then Return

            If ((ModifierKeys And Keys.Control) = Keys.Control OrElse Not My.Settings.EDIT_HYPERLINKS_CTRL) Then
                If Me.MainDGV.IsHyperlinkColumn(Me.MainDGV.Columns(e.ColumnIndex).Name) Then
                    Dim clickedCell = Me.MainDGV.ClickedCell
                    ' The raw value holds the links and the formatted value their names;
                    ' ParseNamedUrls pairs the two.
                    OpenLinks(clickedCell.Value.ToString, clickedCell.FormattedValue.ToString)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("The link cannot be open." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The last links menu built, kept so that it is disposed when the next one is built.
    ''' </summary>
    Private _LinksMenu As ContextMenu

    Private Sub OpenLinks(ByVal linksString As String, ByVal namesString As String)
        Dim urls = GuiUtilities.ParseNamedUrls(linksString, namesString)

        ' Alt is read when the link is clicked and passed to OpenLink.
        Dim isAlt = (ModifierKeys And Keys.Alt) = Keys.Alt

        ' A single URL opens at once; any other count shows a menu with one item per URL.
        If urls.Count = 1 Then
            Me.DataView.OpenLink(urls(0).Url, isAlt)
        Else
            If _LinksMenu IsNot Nothing Then _LinksMenu.Dispose()
            Dim menu As New ContextMenu
            _LinksMenu = menu
            For Each namedUrl In urls
                Dim mi As New MenuItemHyperlink(namedUrl.Url, namedUrl.Name)
                AddHandler mi.Click, AddressOf HyperlinkMenuItemClicked
                menu.MenuItems.Add(mi)
            Next
            ' The menu opens at the mouse position, converted to this control's coordinates.
            menu.Show(Me, PointToClient(MousePosition))
        End If
    End Sub

    Private Sub HyperlinkMenuItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim mi = DirectCast(sender, MenuItemHyperlink)
            ' Alt is read again when the menu item is clicked, not at the earlier cell click.
            Dim isAlt = (ModifierKeys And Keys.Alt) = Keys.Alt
            Me.DataView.OpenLink(mi.Link, isAlt)
        Catch ex As Exception
            MessageBox.Show("The link cannot be open." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
