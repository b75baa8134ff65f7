' Edits the column settings of a layout and manages the form around it. Each editor control writes
' its value into every column in _selectedColumns, unless IgnoreLayoutChange reports that changes
' should be skipped. SetColorFilterAppearance reads the same selection to decide whether the plain
' back-colour picker or the conditional-formatting rules link is shown. Row reordering, header
' grouping, saving and loading go straight to ColumnsDG or _Layout. On closing, the form either
' commits _Layout's pending object edit or discards it after asking, and it detaches its _Layout
' event handlers once closed.
Imports System.ComponentModel
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui
Imports IxleRel.Api.Gui
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Partial Public Class LayoutConfigurationUF
    Inherits DalbeTraLicensedForm

#Region "Configuration editing"

    ''' <summary>
    ''' Every checkbox handler follows the same pattern: return while IgnoreLayoutChange is true,
    ''' skip the Indeterminate state, and otherwise copy the checked state to every selected column.
    ''' </summary>
    Private Sub IsImageCBx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IsImageCBx.CheckStateChanged
        If IgnoreLayoutChange() Then Return
        ' Indeterminate has no single true or false value to apply, so the columns keep their
        ' current values instead of being overwritten.
        If IsImageCBx.CheckState = CheckState.Indeterminate Then Return
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.IsImage = (IsImageCBx.CheckState = CheckState.Checked))
    End Sub

    Private Sub IsHyperlinkCbx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IsHyperlinkCbx.CheckStateChanged
        ' Visibility is set before the ignore check, so the display-text panel follows the
        ' checkbox even when changes are not being applied to the columns.
        LinkDisplayTextPnl.Visible = (IsHyperlinkCbx.CheckState = CheckState.Checked)
        If IgnoreLayoutChange() Then Return
        If IsHyperlinkCbx.CheckState = CheckState.Indeterminate Then Return
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.IsHyperlink = (IsHyperlinkCbx.CheckState = CheckState.Checked))
    End Sub

    Private Sub LinkDisplayTextTb_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LinkDisplayTextTb.TextChanged
        If IgnoreLayoutChange() Then Return
        ' This runs on every keystroke, so the columns always hold the current text; clearing the
        ' box writes an empty display text to each column.
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.LinkDisplayText = LinkDisplayTextTb.Text)
    End Sub

    Private Sub UseToggleEditorCBx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UseToggleEditorCBx.CheckStateChanged
        If IgnoreLayoutChange() Then Return
        If UseToggleEditorCBx.CheckState = CheckState.Indeterminate Then Return
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.UseToggleEditor = (UseToggleEditorCBx.CheckState = CheckState.Checked))
    End Sub

    Private Sub UseSwitchEditorCBx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UseSwitchEditorCbx.CheckStateChanged
        If IgnoreLayoutChange() Then Return
        If UseSwitchEditorCbx.CheckState = CheckState.Indeterminate Then Return
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.UseSwitchEditor = (UseSwitchEditorCbx.CheckState = CheckState.Checked))
    End Sub

    Private Sub WrapTextCBx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WrapTextCBx.CheckStateChanged
        If IgnoreLayoutChange() Then Return
        If WrapTextCBx.CheckState = CheckState.Indeterminate Then Return
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.WrapText = (WrapTextCBx.CheckState = CheckState.Checked))
    End Sub

    Private Sub BoldFontCBx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BoldFontCBx.CheckStateChanged
        If IgnoreLayoutChange() Then Return
        If BoldFontCBx.CheckState = CheckState.Indeterminate Then Return
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.BoldFont = (BoldFontCBx.CheckState = CheckState.Checked))
    End Sub

    Private Sub AlignmentCb_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AlignmentCb.SelectedIndexChanged
        If IgnoreLayoutChange() Then Return
        ' SelectedItem is cast straight to the enum, so the combo's items must be
        ' DataGridViewContentAlignment values.
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.CellAlignment = CType(AlignmentCb.SelectedItem, Global.System.Windows.Forms.DataGridViewContentAlignment))
    End Sub

    Private Sub DisplayFormatTb_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DisplayFormatTb.TextChanged
        If IgnoreLayoutChange() Then Return
        ' An empty box writes an empty format string to every selected column.
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.StringFormat = DisplayFormatTb.Text)
    End Sub

    Private Sub AutoSizeCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AutoSizeCB.SelectedIndexChanged
        If IgnoreLayoutChange() Then Return
        ' The same cast pattern as the alignment combo: the items must be
        ' DataGridViewAutoSizeColumnMode values.
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.AutoSizeMode = CType(AutoSizeCB.SelectedItem, Global.System.Windows.Forms.DataGridViewAutoSizeColumnMode))
    End Sub

    Private Sub PreferredWidthNud_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PreferredWidthNud.ValueChanged
        If IgnoreLayoutChange() Then Return
        ' A blank editor text is treated as no value, and nothing is written to the columns.
        If String.IsNullOrEmpty(PreferredWidthNud.Text) Then Return
        ' Convert.ToInt32 on a Decimal rounds to the nearest even integer, so 12.5 becomes 12 and
        ' 13.5 becomes 14.
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.PreferredWidth = Convert.ToInt32(PreferredWidthNud.Value))
    End Sub

    ''' <summary>
    ''' This handles CheckedChanged and has no Indeterminate branch, so only Checked counts as true
    ''' and any other state writes false.
    ''' </summary>
    Private Sub HideTextCbx_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HideTextCbx.CheckedChanged
        If IgnoreLayoutChange() Then Return
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.HideTextWhenColored = (HideTextCbx.CheckState = CheckState.Checked))
    End Sub

    Private Sub ColorLayoutCB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ColorLayoutCB.SelectedIndexChanged
        If IgnoreLayoutChange() Then Return
        ' The items must be CellColorLayout values for this cast to succeed.
        _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.ColorLayout = CType(ColorLayoutCB.SelectedItem, CellColorLayout))
    End Sub

    Private Sub BackColorBtn_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles BackColorBtn.PropertyChanged
        If IgnoreLayoutChange() Then Return
        ' Only changes to ARGBColor reach the columns; other property notifications from the
        ' button are ignored.
        If e.PropertyName = "ARGBColor" Then
            ' Transparency is set to 0 before RGBColor is copied into each selected column's
            ' BackColor.
            BackColorBtn.ColorTransparency = 0
            _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.BackColor = BackColorBtn.RGBColor)
        End If
    End Sub

#End Region

    Private Sub EnableEditBindings()
        ' The editing panel is enabled only while at least one grid row is selected, because every
        ' editor writes to the selection.
        SplitContainer1.Panel2.Enabled = ColumnsDG.SelectedRows.Count > 0
    End Sub

    Private Sub EnableSorting()
        ' A non-zero result from CanMoveSelectedRows means the selection can move in that
        ' direction; Top and Bottom follow the enabled state of Up and Down.
        UpMI.Enabled = (ColumnsDG.CanMoveSelectedRows(-1) <> 0)
        TopBtn.Enabled = UpMI.Enabled
        DownMI.Enabled = (ColumnsDG.CanMoveSelectedRows(1) <> 0)
        BottomBtn.Enabled = DownMI.Enabled
    End Sub

    Private Sub TypeTB_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TypeTB.TextChanged
        ' The data type is compared by its enum name: the hyperlink option appears only for Text
        ' columns and the image option only for RawData columns.
        IsHyperlinkCbx.Visible = (TypeTB.Text = DalbeTraDataType.Text.ToString)
        IsImageCBx.Visible = (TypeTB.Text = DalbeTraDataType.RawData.ToString)
    End Sub

    Private Sub DefineFilterBtn_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles DefineFilterBtn.LinkClicked
        Try
            ' The picker receives the layout's parent and an array of the selected columns; Using
            ' disposes it once it closes.
            Using f As New LayoutColorFilterPickerUF(_Layout.Parent, _selectedColumns.ToArray)
                f.ShowDialog()
                ' The appearance is refreshed whatever the dialog result, so the link text matches
                ' whatever filter names the picker left on the columns.
                SetColorFilterAppearance()
            End Using
        Catch ex As Exception
            MessageBox.Show("Error editing conditional formatting." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetColorFilterAppearance()
        ' With no selection the plain back-colour panel is shown and every filter-related control
        ' is hidden.
        If _selectedColumns.IsNullOrEmpty Then
            BackColorPnl.Visible = True
            FilterIconPB.Visible = False
            DefineFilterBtn.Visible = False
            ColorSep.Visible = False
            ResetColorBtn.Visible = False
            ColorOptionsTylt.Visible = False
        Else
            DefineFilterBtn.Visible = True
            ColorSep.Visible = True
            ResetColorBtn.Visible = True
            ' An empty filter name counts as no filter, so names {"", Nothing} give hasFilters
            ' False and the label reads "Define Rules".
            Dim hasFilters = _selectedColumns.Any(Function(c As SensLayoutColumn) Not String.IsNullOrEmpty(c.ColorFilterName))
            ' Distinct treats Nothing and a name as different values, so names {"A", Nothing}
            ' count as different and the label becomes MULTI_COLUMN.
            Dim diffFilters = _selectedColumns.Select(Function(c As SensLayoutColumn) c.ColorFilterName).Distinct().Count() > 1
            ' The first column's name is used only when every selected column shares it, as in
            ' {"A", "A"}.
            Dim filterName = _selectedColumns(0).ColorFilterName
            If Not hasFilters Then
                DefineFilterBtn.Text = "Define Rules"
            ElseIf diffFilters Then
                DefineFilterBtn.Text = MULTI_COLUMN
            Else
                DefineFilterBtn.Text = filterName
            End If
            ColorOptionsTylt.Visible = hasFilters
            FilterIconPB.Visible = hasFilters
            ' The plain back-colour picker and the filter rules exclude each other: any filtered
            ' column in the selection hides the picker.
            BackColorPnl.Visible = Not hasFilters
        End If
    End Sub

    Private Sub ResetColorBtn_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles ResetColorBtn.LinkClicked
        Try
            ' The flag stays raised while the columns and the button are cleared, and Finally
            ' lowers it even if a step throws.
            _isResetingColors = True
            _selectedColumns.ForEach(Sub(c As SensLayoutColumn)
                                         c.BackColor = Color.Empty
                                         c.ColorFilterName = Nothing
                                     End Sub)
            ' Clearing the button's ARGBColor keeps the picker in line with the columns' now-empty
            ' BackColor.
            BackColorBtn.ARGBColor = Color.Empty
            SetColorFilterAppearance()
        Finally
            _isResetingColors = False
        End Try

    End Sub

    Private Sub DownMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DownMI.Click
        Try
            ' A move of 1 goes down one row and -1 goes up one row; failures are reported and the
            ' form stays open.
            ColumnsDG.MoveSelectedRows(1)
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BottomBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BottomBtn.Click
        Try
            ColumnsDG.MoveSelectedRowsToBottom()
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub UpMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpMI.Click
        Try
            ColumnsDG.MoveSelectedRows(-1)
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TopBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TopBtn.Click
        Try
            ColumnsDG.MoveSelectedRowsToTop()
        Catch ex As Exception
            MessageBox.Show("Error moving rows." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' OK commits the pending edit on _Layout; any other result counts as abandoning
            ' changes.
            If DialogResult = Windows.Forms.DialogResult.OK Then
                _Layout.EndEditObject()
            Else
                ' With nothing pending, the form closes without a prompt.
                If _Layout.HasPendingObjectEdit Then
                    ' Only Yes discards the edits; No and Cancel both set e.Cancel, which keeps
                    ' the form open with the edits intact.
                    If MessageBox.Show("Discard changes to the configuration?", "DalbeTra", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        _Layout.CancelEditObject()
                    Else
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' An exception here is reported, but closing is not cancelled unless e.Cancel was
            ' already set.
            MessageBox.Show("An error occured while attempting to recover the configuration, edits may be lost." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LayoutConfigurationUF_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The handlers are removed after closing so that _Layout no longer holds references to
        ' this form's methods.
        RemoveHandler _Layout.PropertyChanged, AddressOf Layout_PropertyChanged
        RemoveHandler _Layout.Columns.ListChanged, AddressOf Layout_ColumnsListChanged
    End Sub

    Private Sub SaveViewMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveBtn.Click
        ' AddExtension with DefaultExt appends .bsxc when the user types no extension; the
        ' suggested name is built from the layout's name.
        Using d As New SaveFileDialog With {.AddExtension = True, .Filter = "Component Files|*.bsxc|All Files|*.*", .DefaultExt = ".bsxc", .FileName = "Layout - " & _Layout.Name}
            If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    _Layout.SaveAs(d.FileName)
                Catch ex As Exception
                    MessageBox.Show("GridView cannot be saved." & Constants.mnl(2) & "Details:" & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        End Using
    End Sub

    Private Sub LoadViewMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadBtn.Click
        Dim file = GuiUtils.GetUserFile("Select a Layout Component file", "Component Files|*.bsxc|All Files|*.*", True)
        ' An empty result means no file was chosen, so nothing is loaded.
        If String.IsNullOrEmpty(file) Then Return
        Try
            ' The file is read into the existing _Layout object instead of a new one, so the
            ' form's bindings to _Layout stay in place.
            _Layout.DeserializeFile(file)
        Catch ex As Exception
            MessageBox.Show("Layout " & file & " is invalid. It cannot be entirely laoded." & Constants.mnl(2) & "Details:" & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub ImportExportBtn_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles ImportExportBtn.DropDownOpened
        ' ValidateChildren runs validation on the child controls, so a value still being edited is
        ' committed before save or load runs from the menu.
        Me.ValidateChildren
    End Sub
    
    Private Sub Form_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me,"Layouts.html")
    End Sub
    
    Private Sub FormulaExamplesLlbl_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        HelpMap.HelpMe(Me,"Views.html#ConfiguringCalculatedColumns")
    End Sub
    
    
    Private Sub AutosizeRowsCBx_CheckedChanged(sender As Object, e As EventArgs) Handles AutosizeRowsCBx.CheckedChanged
        ' A fixed preferred height applies only when rows are not auto-sized, so its panel is
        ' hidden while auto-sizing is on.
        PreferredHeightPnl.Visible = Not AutosizeRowsCBx.Checked
    End Sub
    
    Private Sub AutoSizeHeadersCBx_CheckedChanged(sender As Object, e As EventArgs) Handles AutoSizeHeadersCBx.CheckedChanged
        ' The same rule for header height: its panel is shown only when header auto-sizing is off.
        HeadersRowHeightPnl.Visible = Not AutoSizeHeadersCBx.Checked
    End Sub
    
    Private Sub AliasTB_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles AliasTB.PreviewKeyDown
        ' Enter in a single-line box appends a line break and puts the caret at the end; the
        ' TextChanged handler then sees the break and switches the box to multiline.
        If e.KeyCode = Keys.Enter Then
            If Not AliasTB.Multiline Then 
                AliasTB.Text += vbCrLf
                AliasTB.SelectionStart = AliasTB.TextLength()
                AliasTB.SelectionLength = 0
            End If
        End If
    End Sub
    
    Private Sub AliasTB_TextChanged(sender As Object, e As EventArgs) Handles AliasTB.TextChanged
        ' -1 marks the height as not yet captured; it is recorded on the first text change, while
        ' the box is still single-line.
        If _SingleLineTextBoxHeight = -1 Then _SingleLineTextBoxHeight = AliasTB.Height
        If AliasTB.Text.Contains(vbCrLf) Then
            AliasTB.Multiline = True
            ' Each vbCrLf is two characters, so the length difference halved counts breaks: "a" &
            ' vbCrLf & "b" & vbCrLf & "c" has 7 characters, 3 once breaks are removed, giving
            ' (7-3)/2 = 2.
            Dim lineBreakCount As Integer = CInt((AliasTB.Text.Length - AliasTB.Text.Replace(vbCrLf, "").Length) / 2)
            ' The height grows by one font line per break up to two extra lines, so 5 breaks still
            ' add only 2 lines.
            AliasTB.Height = _SingleLineTextBoxHeight + (AliasTB.Font.Height * Math.Min(lineBreakCount, 2))
            ' Beyond two breaks, the text that no longer fits is reached through a vertical
            ' scrollbar, and the caret is scrolled into view.
            If lineBreakCount > 2 Then
                AliasTB.ScrollBars = ScrollBars.Vertical
                AliasTB.ScrollToCaret
            Else
                AliasTB.ScrollBars = ScrollBars.None
            End If
        Else
            ' Removing every break returns the box to single-line with no scrollbar; the height
            ' set earlier is not changed here.
            AliasTB.Multiline = False
            AliasTB.ScrollBars = ScrollBars.None
        End If
    End Sub
    
    Private Sub ColumnsDG_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles ColumnsDG.CellMouseClick
        If e.Button <> MouseButtons.Right Then Return
        If ColumnsDG.SelectedRows.Count <=0 Then Return
        ' The menu opens only when the right-clicked row is part of the selection, so its commands
        ' act on rows the user can see are selected.
        If Not ColumnsDG.ClickedRow.Selected Then Return
        GridCM.Show(MousePosition)
    End Sub
    
    Private Sub GroupHeadersMI_Click(sender As Object, e As EventArgs) Handles GroupHeadersMI.Click,GroupHeaderBtn.LinkClicked
        Try
            Using f As New LayoutColumnGroupUF
                ' With two or more columns selected, the suggested group name is built from words
                ' that the first two column names share.
                If _selectedColumns.Count > 1 Then
                    f.GroupName = String.Join(" ", _selectedColumns(0).Name.CommonWords(_selectedColumns(1).Name, 3))
                End If
                ' Cancelling returns out of the Using block, which still disposes the dialog and
                ' skips both grouping and BindRows.
                If f.ShowDialog() <> DialogResult.OK Then Return
                _Layout.GroupColumnsHeaders(_selectedColumns, f.GroupName)
            End Using
            ' BindRows refreshes the grid after _Layout changes the grouping, so the rows show the
            ' new headers.
            BindRows
        Catch ex As Exception
            MessageBox.Show("Header grouping cannot be completed." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub UngroupHeadersMI_Click(sender As Object, e As EventArgs) Handles UngroupHeadersMI.Click
        Try
            _Layout.UngroupColumnsHeaders(_selectedColumns)
            BindRows
        Catch ex As Exception
            MessageBox.Show("Header grouping cannot be completed." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    
    Private Sub ClearGroupingsMI_Click(sender As Object, e As EventArgs) Handles ClearGroupingsMI.Click,ClearHeadersGroupingBtn.LinkClicked
        Try
            _Layout.ClearColumnsHeadersGrouping(_selectedColumns)
            BindRows
        Catch ex As Exception
            MessageBox.Show("Header grouping cannot be completed." & vbCrLf & ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    
    Private Sub ColumnsDG_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles ColumnsDG.CellFormatting
        ' Header cells have row index -1 and get no tooltip.
        If e.RowIndex < 0 Then Return
        If e.ColumnIndex = ShowDGC.DisplayIndex Then
            ' Each tooltip names the action a click would take, so a True value shows "Hide" and a
            ' False value shows "Show".
            ColumnsDG.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = If(CBool(e.Value),"Hide","Show")
        ElseIf e.ColumnIndex = FreezDGC.DisplayIndex Then
            ColumnsDG.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = If(CBool(e.Value),"Unfreeze","Freeze")
        ElseIf e.ColumnIndex = GroupValuesDGC.DisplayIndex Then
            ColumnsDG.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = If(CBool(e.Value),"Ungroup","Group")
        End If
    End Sub
    
    
End Class
End Namespace
