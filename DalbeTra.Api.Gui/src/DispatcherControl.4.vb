' Lets the user shape how a data view is shown in MainDGV, and connects that grid to the
' controller's layouts, views and 3D viewer. Applying a layout styles and orders the grid columns
' by name, then sizes them. The indexes of hyperlink columns are recorded in
' _HyperlinkColumnsIndexes, which the mouse-move and content-click handlers read. Dialog edits,
' column drags and row-height changes write into the active layout, or into a new one, and hand it
' to ActiveView.ApplyLayout. Row filters live in one RowFilterBuilder per layout id or view id.
' The active builder's FilterChanged event drives ApplyActiveRowFilter, and the header context
' menu turns the checked values in its tree into column value filters.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Partial Public Class DispatcherControl
    Inherits System.Windows.Forms.UserControl

#Region " Constants "
#End Region

#Region " MainDGV Layout "

    ''' <summary>Configures the MainDGV columns, their width, visibility, etc...</summary>
    Private Sub ApplyLayoutToGrid(Layout As SensLayout)

        ' Cleared before the empty-grid return, so a grid with no columns keeps no stale indexes
        ' and IsHyperlinkColumn answers False for every column.
        _HyperlinkColumnsIndexes.Clear()

        If MainDGV.ColumnCount = 0 Then Return

        ' A layout freshly created from the active view with an empty name supplies the column
        ' settings when no layout is given.
        If Layout Is Nothing Then Layout = _Controller.ActiveView.NewLayout("")

        ' Both the grid layout and the multi-level header layout are suspended, so the many column
        ' changes below cause a single relayout; Finally resumes both even when a cast below
        ' throws.
        Try
            MainDGV.SuspendLayout()
            DGVMultiLevelHeaders.SuspendHeadersLayout()

            'Configure the column order, visibility, formats, alignments
            For Each layoutCol In Layout.Columns

                'Get the DGV column matching the name of the column in the layout 
                Dim dgvcol As DataGridViewColumn = MainDGV.Columns(layoutCol.Name)
                If dgvcol Is Nothing Then 'During Diconnected state, the MainDGV.Columns can be unititialized/empty but the Layout.Columns not (keeping the Disconnected layout)
                    Continue For
                End If

                'First configure specific columns, after configuring global columns attributes
                If layoutCol.Type = DalbeTraDataType.String Then
                    'Hyperlink columns
                    If layoutCol.IsHyperlink Then
                        'Keep a list of the columns configured as hyperlinks (this impacts the MainDGV_CellMouseEnter/Leave/Click events
                        _HyperlinkColumnsIndexes.Add(MainDGV.Columns.IndexOf(dgvcol))
                        ' Hyperlink look: teal text, white when selected, and an underlined copy
                        ' of the inherited font so the family and size stay the grid's own.
                        dgvcol.DefaultCellStyle.ForeColor = Color.Teal
                        dgvcol.DefaultCellStyle.SelectionForeColor = Color.White
                        dgvcol.DefaultCellStyle.Font = New Font(dgvcol.InheritedStyle.Font, FontStyle.Underline)
                    Else
                        ' Setting these back to Nothing makes the column inherit the grid defaults
                        ' again, so a column that is no longer a hyperlink loses the teal and
                        ' underline left by an earlier apply.
                        dgvcol.DefaultCellStyle.ForeColor = Nothing
                        dgvcol.DefaultCellStyle.SelectionForeColor = Nothing
                        dgvcol.DefaultCellStyle.Font = Nothing
                    End If
                    'WrapText columns
                    If layoutCol.WrapText Then
                        dgvcol.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Else 'Even if it is the default, this automatically resets the row height to its min
                        dgvcol.DefaultCellStyle.WrapMode = DataGridViewTriState.False
                    End If
                ElseIf layoutCol.Type = DalbeTraDataType.BinaryImage Then
                    ' BinaryImage layout columns are expected to be bound to a
                    ' DataGridViewImageColumn; any other column type makes DirectCast throw, and
                    ' the exception leaves this method after Finally resumes layout.
                    Dim imgCol As DataGridViewImageColumn = DirectCast(dgvcol, DataGridViewImageColumn)
                    imgCol.ImageLayout = DataGridViewImageCellLayout.Zoom
                    imgCol.DefaultCellStyle.Padding = New Padding(5)
                    ' A null image then shows an empty cell instead of the grid's default
                    ' missing-image placeholder.
                    imgCol.DefaultCellStyle.NullValue = Nothing
                End If

                'Generic attributes
                dgvcol.Visible = layoutCol.Show
                ' Assigning DisplayIndex shifts the display indexes of other columns, so the final
                ' order depends on the order of Layout.Columns.
                dgvcol.DisplayIndex = layoutCol.DisplayIndex
                ' Format and alignment are applied to every column type, after the type-specific
                ' styling above.
                dgvcol.DefaultCellStyle.Format = layoutCol.StringFormat
                dgvcol.DefaultCellStyle.Alignment = layoutCol.CellAlignment
            Next

            'Set row height to the most generic row height of the MainDGV
            If Layout.PreferredRowHeight > 0 Then
                'PreferredRowHeight attribute of the layout specifies a PreferredHeight for the MainDGV rows
                MainDGV.SetSharedRowHeight(Layout.PreferredRowHeight)
            Else
                ' A PreferredRowHeight of zero or less means the layout has no stored height, so
                ' the grid constant is used.
                MainDGV.SetSharedRowHeight(GRID_ROWS_DEFAULT_HEIGHT)
            End If
            ' Sizing runs after visibility is set, because ApplyLayoutColumnSizes chooses the last
            ' visible column as the fill column.
            ApplyLayoutColumnSizes(Layout) 'Configure columns width, autosize, etc...

        Finally
            'After the layout has been resumed (and columns order, size, etc... has been restore)
            MainDGV.ResumeLayout(True)
            DGVMultiLevelHeaders.ResumeHeadersLayout(True)
        End Try
    End Sub

    ''' <summary>
    ''' Sizes the grid in two passes: each layout column gets its autosize mode and, when not
    ''' autosized, a width; then the last visible column is set to Fill. Because the first pass
    ''' reassigns every layout column's mode, a column that held Fill from an earlier call gets its
    ''' layout mode back. It is also called after drags and filter changes.
    ''' </summary>
    Private Sub ApplyLayoutColumnSizes(Layout As SensLayout)

        If MainDGV.ColumnCount = 0 Then Return

        'First configure NONE autosized columns
        Const maxAutosizeWidth As Integer = 2048
        Dim fillcol As DataGridViewColumn
        For Each layoutCol In Layout.Columns
            Dim dgvcol As DataGridViewColumn = MainDGV.Columns(layoutCol.Name)
            If dgvcol Is Nothing Then
                Continue For
            End If

            dgvcol.MinimumWidth = 20
            dgvcol.AutoSizeMode = layoutCol.AutoSizeMode
            ' Only columns without an autosize mode get an explicit width; for the other modes the
            ' grid computes the width itself.
            If dgvcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None OrElse dgvcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet Then
                If layoutCol.PreferredWidth > 0 Then
                    dgvcol.Width = layoutCol.PreferredWidth
                Else
                    dgvcol.Width = dgvcol.MinimumWidth
                    ' Without a stored width, the width is measured from the cells currently
                    ' displayed and capped: a measured 3000 becomes 2048, and a measured 180 stays
                    ' 180.
                    dgvcol.Width = Math.Min(maxAutosizeWidth, dgvcol.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True))
                End If
            End If
        Next

        'Latter case also handles fillcol being None, because then lastvisiblecol is also fillcol
        fillcol = MainDGV.Columns.GetLastColumn(DataGridViewElementStates.Visible, DataGridViewElementStates.None)
        ' GetLastColumn returns Nothing when no column is visible; in that case no fill column is
        ' set.
        If fillcol IsNot Nothing Then
            ' The fill column cannot shrink below its measured content width (capped at 2048), and
            ' Fill gives it whatever space the other columns leave.
            fillcol.MinimumWidth = Math.Min(maxAutosizeWidth, fillcol.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)) 'Just not to throw an exception or do some weird thing
            fillcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If
    End Sub

    ''' <summary>
    ''' Opens the layout editor with no column preselected.
    ''' </summary>
    Private Sub EditLayoutBtn_Click(sender As Object, e As EventArgs) Handles NewCalculatedColumnMI.Click
        TryEditActiveLayout()
    End Sub
    ''' <summary>
    ''' Shared by two menu items; both open the editor on the column whose header was clicked,
    ''' identified by its data property name.
    ''' </summary>
    Private Sub ColumnFormulaMI_Click(sender As Object, e As EventArgs) Handles ColumnFormulaMI.Click, HideShowMI.Click
        TryEditActiveLayout(MainDGV.ClickedColumn.DataPropertyName)
    End Sub

    ''' <summary>
    ''' Edits the active layout in place, or a new layout when none is active. A new layout is
    ''' applied only if the dialog returns OK. An existing layout is applied whatever the dialog
    ''' result. Any failure is reported in an information box rather than thrown.
    ''' </summary>
    Public Overloads Sub TryEditActiveLayout(Optional ColumnName As String = Nothing)
        Try
            Dim layout As SensLayout = Nothing
            Dim lc_created As Boolean = False
            'Changing one Layout attribute => save the whole layout as is
            layout = _Controller.ActiveLayout
            If layout Is Nothing Then
                layout = _Controller.ActiveView.NewLayout("")
                lc_created = True
            End If

            ' The Return inside Using still disposes the dialog; ApplyLayout runs only after it
            ' has been disposed.
            Using lcui As New LayoutConfigurationUF(layout, ColumnName)
                Dim res As DialogResult = lcui.ShowDialog()
                If res <> DialogResult.OK AndAlso lc_created Then
                    'The Layout was created but not kept
                    Return
                End If
            End Using
            _Controller.ActiveView.ApplyLayout(layout)

        Catch ex As Exception
            MessageBox.Show("Layout cannot be applied: " & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>Handles users column display ers order.</summary>
    Private Sub MainDGV_ColumnDragDropped(sender As Object, e As GridViewColumnDragDroppedEventArgs) Handles MainDGV.ColumnDragDropped
        Try
            ' A user who fails the admin check can still drag columns on screen, but the new order
            ' is not written to any layout.
            If Not LicenceHolder.Singleton.IsValidAdmin(False) Then Return
            Dim Layout As SensLayout
            If _Controller.ActiveLayout Is Nothing Then
                Layout = _Controller.ActiveView.NewLayout("")
            Else
                Layout = _Controller.ActiveLayout
            End If

            'In case of selecting an existing layout, the column dragged may not be configured. No pb, takes the default parameters by the function GetLayoutColumn
            Dim col As SensLayoutColumn = Layout.GetLayoutColumn(e.Column.Name)
            If col IsNot Nothing Then 'Col will be  Nothing if ColumnName was a calculatedcolumn's name or a column not selectable for edition (only holdsThe DisplayIndex, the GroupHeader and the SortFormula attributes)
                ' The dragged column keeps its new position the next time the layout is applied.
                col.DisplayIndex = e.NewIndex
            End If

            ' A new or inactive layout must go through ApplyLayout to become the active one. For
            ' the active layout, the grid already shows the new order, so only the sizes are
            ' recomputed, since the fill column may have changed.
            If (Not _Controller.IsActiveLayout(Layout)) Then
                'Case the layout selected or the not activated defaut layout 
                _Controller.ActiveView.ApplyLayout(Layout)
            Else
                ApplyLayoutColumnSizes(Layout)
            End If
        Catch ex As Exception
            MessageBox.Show("The layout cannot be modified or modification could not be saved." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Handles users row height resize while keeping the view binded.</summary>
    Private Sub MainDGV_SharedRowHeightChanged(sender As Object, e As DataGridViewSharedRowHeightChangedEventArgs) Handles MainDGV.SharedRowHeightChanged
        Try
            ' Same admin gate as column drags: without it the row height changes on screen only.
            If Not LicenceHolder.Singleton.IsValidAdmin(False) Then Return
            Dim Layout As SensLayout
            If _Controller.ActiveLayout Is Nothing Then
                Layout = _Controller.ActiveView.NewLayout("")
            Else
                Layout = _Controller.ActiveLayout
            End If

            ' Stored height is read back by ApplyLayoutToGrid through SetSharedRowHeight.
            Layout.PreferredRowHeight = e.Height

            'In case of using the default/unsaved layout, we save it as the active layout 
            _Controller.ActiveView.ApplyLayout(Layout)

        Catch ex As Exception
            MessageBox.Show("The layout cannot be modified or modification could not be saved." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Change cursor to show hyperlinks.</summary>
    Private Sub MainDGV_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles MainDGV.CellMouseMove
        ' ModifierKeys must equal Control exactly, so Ctrl+Shift does not count. The hand cursor
        ' appears only over the cell's content bounds, not the whole cell, and only in columns
        ' recorded as hyperlinks.
        If (ModifierKeys = Keys.Control Or Not My.Settings.EDIT_HYPERLINKS_CTRL) AndAlso
            MainDGV.Cell(e.RowIndex, e.ColumnIndex).ContentBounds.Contains(e.Location) AndAlso IsHyperlinkColumn(e.ColumnIndex) Then
            MainDGV.Cursor = Cursors.Hand
        Else
            MainDGV.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>Open hyperlinks.</summary>
    Private Sub MainDGV_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles MainDGV.CellContentClick
        Try
            ' Same gate as the mouse-move handler, so a click opens links exactly where the hand
            ' cursor was shown.
            If (ModifierKeys = Keys.Control Or Not My.Settings.EDIT_HYPERLINKS_CTRL) AndAlso IsHyperlinkColumn(e.ColumnIndex) Then
                ' The grid is expected to be bound to DataRowView items; the underlying DataRow is
                ' passed so the view can resolve the link against the row.
                Dim row As DataRow = DirectCast(MainDGV.ClickedRow.DataBoundItem, DataRowView).Row
                OpenLinks(row, MainDGV.ClickedCell.Value.ToString())
            End If
        Catch ex As Exception
            MessageBox.Show("The link cannot be open." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Splits the link string in as many hyperlinks as necessary, then opens them (or provides a list of hyperlinks to be opened).</summary>
    ''' <remarks>The hyperlinks must be separated by a comma.</remarks>
    Private Sub OpenLinks(row As DataRow, linksString As String)
        ' VB Split on commas: "a, b" gives "a" and " b", each trimmed before use. An empty string
        ' gives one empty element, which goes straight to OpenLink as "".
        Dim hyperlinks() As String = Split(linksString, ",")
        If hyperlinks.Count = 1 Then
            _Controller.ActiveView.OpenLink(row, Trim(linksString))
        Else
            ' With several links a popup menu is built; each item carries its row and link, so the
            ' click handler needs no other state. "a,,b" yields three items, one of them empty.
            Dim hyperlinkMenu As New ContextMenu
            For Each link As String In hyperlinks
                link = Trim(link)
                Dim mi As New MenuItemHyperlink(row, link)
                AddHandler mi.Click, AddressOf HyperlinkMenuItemClicked
                hyperlinkMenu.MenuItems.Add(mi)
            Next
            ' MousePosition is in screen coordinates, while ContextMenu.Show expects a point
            ' relative to this control.
            hyperlinkMenu.Show(Me, PointToClient(MousePosition))
        End If
    End Sub

    Private Sub HyperlinkMenuItemClicked(sender As Object, e As EventArgs)
        Try
            ' Only MenuItemHyperlink items are wired to this handler, in OpenLinks.
            Dim menuItem As MenuItemHyperlink = CType(sender, MenuItemHyperlink)
            _Controller.ActiveView.OpenLink(menuItem.Row, menuItem.Link)
        Catch ex As Exception
            MessageBox.Show("The link cannot be open." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function IsHyperlinkColumn(columnindex As Integer) As Boolean
        ' Indexes are positions in MainDGV.Columns, not display indexes, matching the
        ' e.ColumnIndex values the cell events pass in.
        Return _HyperlinkColumnsIndexes.Contains(columnindex)
    End Function

#End Region

#Region " ID Match "
    ''' <summary>
    ''' The button and the rules link label run the same setup.
    ''' </summary>
    Private Sub IdMatchBtn_Click(sender As Object, e As EventArgs) Handles IdMatchBtn.Click, IdMatchRulesLbl.LinkClicked
        Try
            ' Without an active view the first view is used; with no view at all the exception is
            ' shown as the error message below.
            Dim view As SensDataView = _Controller.GetActiveOrFirstView
            If view Is Nothing Then Throw New ArgumentException("At least one View is needed to setup an IdMatch.")
            Dim prevCaseSensitive As Boolean = view.CaseSensitive 'When executing Utils.ConfigureIdMatch, an associated view's CaseSensitive could be modified, if not the same setting in the IdMatch
            Utils.ConfigureIdMatch(_Controller.Viewer, view)
            ' Only a change in case sensitivity causes a rebind; otherwise the current binding and
            ' row filter stay in place.
            If view.CaseSensitive <> prevCaseSensitive Then BindView(view) 'View.CaseSensitive alters the grid's binding and rowfilters => need to rebind
            ' Runs after every successful setup, whether or not anything changed.
            ShowEmptyMatchWarning()
        Catch ex As Exception
            MessageBox.Show("Id Match cannot be setup: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Color Filters "
    Private Sub ColorFilterBtn_Click(sender As Object, e As EventArgs) Handles ColorFilterBtn.Click
        ' The picker is modal and its result is ignored; any work happens inside the dialog.
        Using pickerUF As New ColorFilterPickerUF(_Controller)
            pickerUF.ShowDialog()
        End Using
    End Sub

    Private Sub Viewer_ColorFilterApplied(sender As Object, e As ColorFilterAppliedEventArgs)
        ' The key window opens only when the AUTO_SHOW_KEY setting is on.
        If My.Settings.AUTO_SHOW_KEY Then ColorFilterKeyUF.ShowSingletonKey(e.ColorFilter, _Controller.Viewer)
    End Sub

    Private Sub NewColorFilterHeaderMI_Click(sender As Object, e As EventArgs) Handles NewColorFilterHeaderMI.Click
        Try
            Dim columnName As String = MainDGV.ClickedColumn.DataPropertyName
            ' The new filter targets the active view and the clicked header's column; it is added
            ' to the view only on OK, so a cancelled dialog discards it.
            Dim newColorFilter As New ColorFilter(_Controller.ActiveView, columnName) With {.Name = "Color Filter of " & columnName}
            Using colorfilterUF As New ColorFilterUF(newColorFilter, _Controller.Viewer)
                If colorfilteruf.ShowDialog = DialogResult.OK Then
                    _Controller.ActiveView.ColorFilters.Add(newColorFilter)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Color filtering error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Transfer And Appearance Buttons "
    Private Sub IsolateBtn_Click(sender As Object, e As EventArgs) Handles IsolateBtn.Click
        Try
            ' Appearance commands need the viewer to be a DalbeTraAppearancesViewer; any other
            ' viewer makes the cast throw, and the user sees the message.
            DirectCast(_Controller.Viewer, DalbeTraAppearancesViewer).HideUnselected(My.Settings.RESET_APPEARANCE_ON_ISOLATE)
        Catch ex As Exception
            MessageBox.Show("Cannot isolate: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FadeUnselectedBtn_Click(sender As Object, e As EventArgs) Handles FadeUnselectedBtn.Click
        Try
            ' Uses the same cast as the isolate command, so a viewer of another type ends in the
            ' error message.
            DirectCast(_Controller.Viewer, DalbeTraAppearancesViewer).ColorizeUnselected(My.Settings.FADE_OUT_COLOR)
        Catch ex As Exception
            MessageBox.Show("Can not fade out: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowAllBtn_Click(sender As Object, e As EventArgs) Handles UnhideAllBtn.Click
        Try
            DirectCast(_Controller.Viewer, DalbeTraAppearancesViewer).UnhideAll()
        Catch ex As Exception
            MessageBox.Show("Can not restore visibility: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ResetAppearancesBtn_Click(sender As Object, e As EventArgs) Handles ResetAppearancesBtn.Click
        Try
            DirectCast(_Controller.Viewer, DalbeTraAppearancesViewer).UncolorizeAll()
        Catch ex As Exception
            MessageBox.Show("Can not restore appearances: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ResetAllBtn_Click(sender As Object, e As EventArgs) Handles ResetAllBtn.Click
        Try
            ' Colors are reset before visibility, using a single cast for both calls.
            Dim dalbeTraViewer As DalbeTraAppearancesViewer = DirectCast(_Controller.Viewer, DalbeTraAppearancesViewer)
            dalbeTraViewer.UncolorizeAll()
            dalbeTraViewer.UnhideAll()
        Catch ex As Exception
            MessageBox.Show("Can not reset all: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TransferBtn_Click(sender As Object, e As EventArgs) Handles TransferBtn.Click
        Using pickerUF As New TransferPickerUF(_Controller)
            pickerUF.ShowDialog()
        End Using
    End Sub

    Private Sub ExportMI_Click(sender As Object, e As EventArgs) Handles ExportMI.Click
        Using pickerUF As New TransferPickerUF(_Controller)
            ' Same picker as the transfer button, opened directly in export direction.
            pickerUF.ShowDialog(TransferDirection.Exporting)
        End Using
    End Sub
#End Region

#Region " Filters "

    ''' <summary>
    ''' Lazily activates a builder on first use. It still returns Nothing when there is neither an
    ''' active layout nor an active view; ApplyActiveRowFilter returns before reaching it when
    ''' ActiveView is Nothing.
    ''' </summary>
    Private ReadOnly Property ActiveRowFilterBuilder As RowFilterBuilder
        Get
            If _ActiveRowFilterBuilder Is Nothing Then ActivateRowFilterBuilder()
            Return _ActiveRowFilterBuilder
        End Get
    End Property

    Private Sub SetActiveRowFilerBuilder(builder As RowFilterBuilder)
        ' _ActiveRowFilterBuilder is a WithEvents field, so assigning it moves the FilterChanged
        ' subscription to the new builder.
        _ActiveRowFilterBuilder = builder

        ' When the banner setting is off, the banner is hidden and unbound, so it holds no
        ' reference to the builder.
        If My.Settings.FILTERS_SHOW_BANNER Then
            MainFB.Visible = True
            MainFB.Bind(builder)
        Else
            MainFB.Visible = False
            MainFB.Bind(Nothing)
        End If
    End Sub

    Private Sub ActivateRowFilterBuilder()
        ' The key is the layout id when a layout is active, otherwise the view id, so each layout
        ' or view keeps its own filter across switches.
        Dim builderId As Guid
        Dim normalize As Boolean = False
        If _Controller.ActiveLayout IsNot Nothing Then
            builderId = _Controller.ActiveLayout.LayoutId
            normalize = True
        ElseIf _Controller.ActiveView IsNot Nothing Then
            builderId = _Controller.ActiveView.ViewId
        Else
            SetActiveRowFilerBuilder(Nothing)
            Return
        End If

        If Not RowFilterBuilders.ContainsKey(builderId) Then
            Dim RowFilterBuilder As RowFilterBuilder

            If normalize AndAlso RowFilterBuilders.ContainsKey(_Controller.ActiveView.ViewId) Then 'Script case, when _ActiveRowFilterBuilder was not initialized, we may have a Filter in RowFilterBuilders(ActiveView.ViewId)
                ' A clone of the view-level builder is used, so that builder stays unchanged.
                ' Normalize receives the layout's column names to fit the clone to that layout.
                RowFilterBuilder = RowFilterBuilders(_Controller.ActiveView.ViewId).Clone()
                RowFilterBuilder.Normalize(_Controller.ActiveLayout.GetColumnsNames(True))
            Else
                RowFilterBuilder = New RowFilterBuilder()
            End If
            ' Stored, so later activations with the same id reuse this builder and its filters.
            RowFilterBuilders.Add(builderId, RowFilterBuilder)
        End If
        SetActiveRowFilerBuilder(RowFilterBuilders(builderId))
        ' The field is already set here, so ActiveRowFilterBuilder inside ApplyActiveRowFilter
        ' does not activate again.
        ApplyActiveRowFilter()
    End Sub

    Private Sub FilterChanged(sender As Object, e As RowFilterChangedEventArgs) Handles _ActiveRowFilterBuilder.FilterChanged
        Try
            ' Failures inside ApplyActiveRowFilter are handled there; this Catch covers only what
            ' escapes it.
            ApplyActiveRowFilter()
        Catch ex As Exception
            MessageBox.Show("The filter cannot be applied." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the active builder into the view's RowFilter, then syncs the grid's filtered-column
    ''' marks, the quick search box, the status and the column sizes. On failure, all filters are
    ''' reset and a warning is shown instead of an error box.
    ''' </summary>
    Private Sub ApplyActiveRowFilter()
        Try
            Dim filter As String

            If _Controller.ActiveView Is Nothing Then Return
            filter = ActiveRowFilterBuilder.CompleteRowFilter

            'BindingSource.Filter is limited to 65535 characters. As it surrounds the DataView.Rowfilter string by ([DataView.Filter]), the maximum length of a DalbeTra DataView.Rowfilter is 65525
            'DataView.Rowfilter is limited to 32768 chars... But this is also the case for RowFilters as set in a DataGridView and they dont seem to bind the DataView if they exceed the limit.. 
            'Furthermore, SQL (the underlying RDBMS used to modelize the .ACC in IxleRel) cannot have a RowFilter exceeded 30000 characters.
            'And so, the current implementation of DalbeTra, converting the DataView. RowFilters into SQL string, is limited to rowFilters of lower than 30000 
            If filter.Length > 30000 Then
                ' A 30001-character filter lands in the Catch below, which resets every filter
                ' rather than keeping a partial one.
                Throw New ArgumentException("The filter is too long (" & filter.Length & " characters), it cannot be applied. Consider selecting less objects in 3D or creating a simpler ID Match.")
            End If
            ' The flag is True only while the RowFilter is assigned and the grid refreshed;
            ' Finally clears it on every exit, including the early Return above.
            _IsViewFiltering = True
            _Controller.ActiveView.View.RowFilter = filter

            MainDGV.SetFilteredColumns(ActiveRowFilterBuilder.GetFilteredColumnNames)
            'Reset the vaguely typed searchvalue (asynchronous >> QuickFilter TB may be modified during typing
            If QuickSearchTB.Text <> _ActiveRowFilterBuilder.SearchValue Then QuickSearchTB.Text = _ActiveRowFilterBuilder.SearchValue
            UpdateStatusFilter()

            ' Filtering changes which cells are displayed, and the widths measured from displayed
            ' cells depend on them.
            If _Controller.ActiveLayout IsNot Nothing Then ApplyLayoutColumnSizes(_Controller.ActiveLayout)

        Catch ex As Exception
            ' After any failure the filters are reset, so the grid never keeps a filter that could
            ' not be fully applied.
            ResetFilters()
            UpdateStatusFilter()
            ShowTriggerErrorWarning("Row filter error: " & ex.Message & vbCrLf & String.Format("If this notification was triggered by a Viewer selection, you may stop it by deactivating the triggers at the bottom right of the {0} grid", "DalbeTra"))
        Finally
            _IsViewFiltering = False
        End Try
    End Sub

    Private Sub HeaderCM_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles HeaderCM.ItemClicked, FilterListMI.OKClicked
        ' Records the clicked item for HeaderCM_Closing. The OK button of the filter list raises
        ' its own event, so it is wired here too.
        _HeaderMenuClickedItem = e.ClickedItem
    End Sub

    Private Sub StatusesGrid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles MainDGV.ColumnHeaderMouseClick
        ' Only a right click opens the header menu.
        If e.Button <> MouseButtons.Right Then Return

        Try
            Cursor = Cursors.WaitCursor
            ' Sets _HeaderFilteringColumn, which the next line and the later menu handlers read,
            ' so it must run first.
            LoadHeaderValuesTree(MainDGV.ClickedColumn.DataPropertyName)
            CustomFilterMI.Checked = ActiveRowFilterBuilder.GetColumnCustomFilter(_HeaderFilteringColumn, False) IsNot Nothing
            ' MousePosition is in screen coordinates, which this Show overload takes directly.
            HeaderCM.Show(MousePosition.X, MousePosition.Y)
        Catch ex As Exception
            MessageBox.Show("Header menu error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub HeaderCM_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles HeaderCM.Closing
        'For some reason, the FiterListMI is not considered as an item clicked, but only closing the dropdown with its button
        If e.CloseReason <> ToolStripDropDownCloseReason.ItemClicked Then Return

        ' Clearing removes both filter kinds from the column and unchecks the tree with the second
        ' argument set to True. HeaderCM_Closed then runs and rebuilds the values filter from the
        ' tree.
        If Equals(_HeaderMenuClickedItem, ClearColumnFiltersMI) Then
            Try
                ActiveRowFilterBuilder.RemoveColumnCustomFilter(_HeaderFilteringColumn)
                ActiveRowFilterBuilder.RemoveColumnValuesFilter(_HeaderFilteringColumn)
                FilterListMI.TreeView.SetAllCheckState(False, True)
            Catch ex As Exception
                MessageBox.Show("Filter error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Runs on every close, including a click elsewhere, and rebuilds the column's values filter
    ''' from the tree. If the False-state nodes number at most half of all nodes, they are stored
    ''' with Include False; otherwise the second call supplies the list stored with Include True.
    ''' For example, with 10 nodes and 3 unchecked, 3 ≤ 5 and the first branch stores 3 exclusions.
    ''' </summary>
    Private Sub HeaderCM_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles HeaderCM.Closed
        Try
            Dim include As Boolean = False
            Dim values As String() = FilterListMI.TreeView.GetStateNodesText(include, False)
            If values.Count > 0 Then
                If values.Count <= FilterListMI.TreeView.NodesCount(False) / 2 Then
                    ActiveRowFilterBuilder.SetColumnValuesFilter(_HeaderFilteringColumn, values, False)
                Else
                    ActiveRowFilterBuilder.SetColumnValuesFilter(_HeaderFilteringColumn, FilterListMI.TreeView.GetStateNodesText(include, True), True)
                End If
            Else
                ' An empty list means nothing is excluded, so an existing values filter is dropped
                ' rather than left stale.
                If ActiveRowFilterBuilder.HasColumnValuesFilter(_HeaderFilteringColumn) Then
                    ActiveRowFilterBuilder.RemoveColumnValuesFilter(_HeaderFilteringColumn)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Filter cannot be applied." & vbCrLf & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleared in Finally, so the next Closing does not see an item from an earlier menu.
            _HeaderMenuClickedItem = Nothing
        End Try
    End Sub

    Private Sub QuickFilterSameMI_Click(sender As Object, e As EventArgs) Handles SelectSameMI.Click, FindSameMI.Click
        Try
            ' A header has no cell value to match against.
            If MainDGV.IsClickedCellHeader Then
                Return
            End If

            Dim v As String = ConvertUtils.ToStringNullBlank(MainDGV.ClickedCell.Value)
            ' Include True keeps only the rows whose value equals the clicked cell's value.
            ActiveRowFilterBuilder.SetColumnValuesFilter(MainDGV.ClickedColumn.DataPropertyName, {v}, True)

            ' The select variant also passes the rows the grid holds after filtering to the 3D
            ' selection.
            If sender Is SelectSameMI Then
                Select3DMatches(MainDGV.Rows.Cast(Of Object).Select(Of DataGridViewRow)(Function(r) r).Select(Of DataRow)(Function(r) DirectCast(r.DataBoundItem, DataRowView).Row))
            End If

        Catch ex As Exception
            MessageBox.Show("Filtering / Selecting Error: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadHeaderValuesTree(columnName As String)
        Dim include As Boolean
        _HeaderFilteringColumn = columnName
        ' Only an existing values filter is read; the False argument is passed to
        ' GetColumnValuesFilter here as in the other getter calls.
        Dim ColumnValuesFilter As ColumnValuesFilter = ActiveRowFilterBuilder.GetColumnValuesFilter(_HeaderFilteringColumn, False)
        Dim hasValuesFilter As Boolean = ColumnValuesFilter IsNot Nothing AndAlso ColumnValuesFilter.HasValues

        FilterListMI.TreeView.ClearNodes()
        FilterListMI.SearchValue = ""
        ' The distinct values are cached, so CustomFilterMI_Click can offer the same list without
        ' querying the view again.
        _ColumnValues = _Controller.ActiveView.ColumnDistinctStringValues(_HeaderFilteringColumn).ToArray

        For Each val As String In _ColumnValues
            If hasValuesFilter Then
                ' A node is checked when its membership in the list matches Include. With Values
                ' {"A"} and Include False, "A" gives True = False, so it is unchecked, while "B"
                ' gives False = False, so it is checked.
                include = ColumnValuesFilter.Values.Contains(val) = ColumnValuesFilter.Include
            Else
                ' Without a values filter every value starts checked, which HeaderCM_Closed reads
                ' as no filter.
                include = True
            End If
            Me.FilterListMI.TreeView.AddNode(val, True, include)
        Next
    End Sub

    Private Sub CustomFilterMI_Click(sender As Object, e As EventArgs) Handles CustomFilterMI.Click
        Dim currentCustomFilter As ColumnCustomFilter = ActiveRowFilterBuilder.GetColumnCustomFilter(_HeaderFilteringColumn, False)

        If currentCustomFilter Is Nothing Then
            currentCustomFilter = New ColumnCustomFilter(_HeaderFilteringColumn)
        Else
            ' The dialog edits a clone, so cancelling leaves the live custom filter unchanged.
            currentCustomFilter = currentCustomFilter.Clone
        End If

        Dim col As DataColumn = _Controller.ActiveView.Columns(_HeaderFilteringColumn)

        ' The cached distinct values and a date flag, taken from the column's DataType, are passed
        ' to the dialog.
        Using customUF As New CustomFilterUF(currentCustomFilter, _ColumnValues, col.DataType Is GetType(Date))
            If customUF.ShowDialog() = DialogResult.OK Then
                ' The edited filter replaces the column's filter only on OK.
                ActiveRowFilterBuilder.SetColumnCustomFilter(currentCustomFilter)
            End If
        End Using
    End Sub

#End Region

End Class
End Namespace
