Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LayoutConfigurationUF
    Inherits DalbeTraLicensedForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents fields let the Handles clauses in the handler code attach to these controls.
    ''' GroupHeadersMI shares one handler with GroupHeaderBtn, and ClearGroupingsMI shares one with
    ''' ClearHeadersGroupingBtn, so the menu item and the link run the same code.
    ''' </summary>
    Friend WithEvents GroupHeadersMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UngroupHeadersMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearGroupingsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuzeGb As System.Windows.Forms.GroupBox
    Friend WithEvents FormatSepPnl As System.Windows.Forms.Panel
    Friend WithEvents FormatGb As System.Windows.Forms.GroupBox
    Friend WithEvents TypeSepPnl As System.Windows.Forms.Panel
    Friend WithEvents TypeGb As System.Windows.Forms.GroupBox
    Friend WithEvents NameSepPnl As System.Windows.Forms.Panel
    Friend WithEvents NameGb As System.Windows.Forms.GroupBox
    Friend WithEvents ColorOptionsTylt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ColorLayoutCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HideTextCbx As System.Windows.Forms.CheckBox
    Friend WithEvents CellFormatPnl As System.Windows.Forms.Panel
    ''' <summary>
    ''' Setting ARGBColor raises PropertyChanged, and the handler copies the colour to the selected
    ''' columns. BindRows sets ARGBColor while _isBindingRows is True, so that handler ignores the
    ''' update.
    ''' </summary>
    Friend WithEvents BackColorBtn As DalbeTra.Api.Gui.ColorButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ColorSep As System.Windows.Forms.Label
    Friend WithEvents ResetColorBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents BackColorPnl As System.Windows.Forms.Panel
    Friend WithEvents UseToggleEditorCBx As System.Windows.Forms.CheckBox
    Friend WithEvents MainTC As DalbeTra.Api.Gui.TablessControl
    Friend WithEvents ColumnsTP As System.Windows.Forms.TabPage
    Friend WithEvents RowsTP As System.Windows.Forms.TabPage
    Friend WithEvents NameLE As DalbeTra.Api.Gui.LabelEditable
    Friend WithEvents LinePnl As System.Windows.Forms.Panel
    Friend WithEvents LineColor As System.Windows.Forms.Panel
    Friend WithEvents GroupsTP As System.Windows.Forms.TabPage
    Friend WithEvents TCController As DalbeTra.Api.Gui.TablessControlTree
    Friend WithEvents NoGroupingTylt As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents InheritanceWarningPnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents WarningLbl As System.Windows.Forms.Label
    Friend WithEvents OverrideStyleLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents ResetStyleLbl As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents StyleSepPnl As System.Windows.Forms.Panel
    Friend WithEvents UseSwitchEditorCbx As System.Windows.Forms.CheckBox
    Friend WithEvents HeadersGroupingPnl As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GroupHeaderBtn As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ClearHeadersGroupingBtn As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' CellFormatting compares the cell's column index with the DisplayIndex of these three
    ''' columns. That gives their cells the tooltips Hide/Show, Unfreeze/Freeze and Ungroup/Group.
    ''' </summary>
    Friend WithEvents ShowDGC As DataGridViewIconCheckboxColumn
    Friend WithEvents FreezDGC As DataGridViewIconCheckboxColumn
    Friend WithEvents GroupValuesDGC As DataGridViewIconCheckboxColumn
    Friend WithEvents NameDGC As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "CONSTANTS"
    ''' <summary>
    ''' Any comparison against this text depends on its exact characters, so editing the value
    ''' changes what every such comparison matches.
    ''' </summary>
    Private Const MULTI_COLUMN As String = "<Mutiple>"
#End Region


#Region "PROPERTIES"
    ''' <summary>
    ''' Holds Nothing until assigned, so any member reading it earlier gets Nothing.
    ''' </summary>
    Private _Layout As SensLayout

    ''' <summary>
    ''' Starts as Nothing. An unassigned selection (Nothing) and an empty one (a list with Count 0)
    ''' are separate states, and a read must handle both.
    ''' </summary>
    Private _selectedColumns As List(Of SensLayoutColumn)

#End Region

#Region "Selection"

    ''' <summary>
    ''' These are the three refreshes that end BindRows. They run here once so the edit panel, the
    ''' move buttons and the colour controls match the grid's first state.
    ''' </summary>
    Private Sub LayoutConfigurationUF_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        EnableEditBindings()
        EnableSorting()
        SetColorFilterAppearance()
    End Sub

    ''' <summary>
    ''' The editors apply to the columns selected in the grid.
    ''' </summary>
    Private Sub ColumnsDG_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnsDG.SelectionChanged
        ' SelectedRows comes in selection order, so the rows are sorted by grid index first. If
        ' the user selects row 5 and then row 2, the list is [row 2, row 5], and
        ' _selectedColumns(0) is the topmost row. TryCast with Where drops rows that are not bound
        ' to a column. The result is a list, possibly empty, and never Nothing.
        _selectedColumns = ColumnsDG.SelectedRows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Index).
            Select(Function(r) TryCast(r.DataBoundItem, SensLayoutColumn)).Where(Function(c) c IsNot Nothing).ToList()
        BindRows()
    End Sub

    ''' <summary>
    ''' True while the editors are being filled or reset, or with no selection: their change
    ''' handlers then write nothing to the columns.
    ''' </summary>
    Private Function IgnoreLayoutChange() As Boolean
        ' Nothing only covers the time before the first SelectionChanged. An empty list passes
        ' this test, but then each handler's ForEach has nothing to change.
        Return _isBindingRows OrElse _isResetingColors OrElse _selectedColumns Is Nothing
    End Function

    ''' <summary>
    ''' Fills the editors from the selected columns; a setting on which they differ shows as
    ''' indeterminate or empty.
    ''' </summary>
    Private Sub BindRows()
        ' While the flag is set, the CheckState, Text and SelectedItem assignments below still
        ' raise their change handlers, but those handlers write nothing back. Finally clears the
        ' flag even if a getter throws. There is no Catch, so the exception still reaches the
        ' caller.
        Try
            _isBindingRows = True
            ' If with two arguments turns Nothing into an empty list, so the Count, indexing and
            ' Any calls below work.
            Dim cols = If(_selectedColumns, New List(Of SensLayoutColumn))
            Dim isSingle = cols.Count = 1
            NameTB.Text = If(isSingle, cols(0).Name, If(cols.Count = 0, "", MULTI_COLUMN))
            ' TypeTB_TextChanged shows the hyperlink and image boxes only for an exact type name.
            ' With MULTI_COLUMN neither name matches, so both boxes are hidden.
            TypeTB.Text = If(cols.Count = 0, "", SharedValue(cols, Function(c) c.Type.ToString, MULTI_COLUMN))
            ' The old binding is cleared before Text is set. Left in place, it could push the new
            ' text into the previously bound column. A new binding is created only for a single
            ' column.
            AliasTB.DataBindings.Clear()
            AliasTB.Enabled = isSingle
            AliasTB.Text = If(isSingle, cols(0).ColumnAlias, "")
            If isSingle Then GuiUtils.Bind(AliasTB, "Text", cols(0), "ColumnAlias", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            ' IsHyperlinkCbx's handler sets the link panel's visibility before its ignore check,
            ' so this assignment also shows or hides LinkDisplayTextPnl.
            IsHyperlinkCbx.CheckState = SharedState(cols, Function(c) c.IsHyperlink)
            IsImageCBx.CheckState = SharedState(cols, Function(c) c.IsImage)
            UseToggleEditorCBx.CheckState = SharedState(cols, Function(c) c.UseToggleEditor)
            UseSwitchEditorCbx.CheckState = SharedState(cols, Function(c) c.UseSwitchEditor)
            WrapTextCBx.CheckState = SharedState(cols, Function(c) c.WrapText)
            BoldFontCBx.CheckState = SharedState(cols, Function(c) c.BoldFont)
            HideTextCbx.CheckState = SharedState(cols, Function(c) c.HideTextWhenColored)
            ' Texts that differ show as empty. If the user then types, every selected column
            ' receives the typed text.
            LinkDisplayTextTb.Text = SharedValue(cols, Function(c) c.LinkDisplayText, "")
            DisplayFormatTb.Text = SharedValue(cols, Function(c) c.StringFormat, "")
            ' Of Object boxes the enum, so differing values give Nothing and the combo shows no
            ' selection.
            AlignmentCb.SelectedItem = SharedValue(Of Object)(cols, Function(c) c.CellAlignment, Nothing)
            AutoSizeCB.SelectedItem = SharedValue(Of Object)(cols, Function(c) c.AutoSizeMode, Nothing)
            ColorLayoutCB.SelectedItem = SharedValue(Of Object)(cols, Function(c) c.ColorLayout, Nothing)
            ' The width is boxed so that Nothing can mean "columns differ". A plain Integer could
            ' only fall back to 0.
            Dim width = SharedValue(Of Object)(cols, Function(c) c.PreferredWidth, Nothing)
            If width Is Nothing Then
                ' PreferredWidthNud_ValueChanged returns when its text is empty, so an empty box
                ' writes no width to the columns.
                PreferredWidthNud.Text = ""
            Else
                ' Setting Value outside Minimum..Maximum throws, so the width is clamped first.
                ' With Minimum 10, Maximum 500 and a width of 800, the box shows 500, but the
                ' column keeps 800 because the ValueChanged handler is ignored during binding.
                PreferredWidthNud.Value = Math.Max(PreferredWidthNud.Minimum, Math.Min(PreferredWidthNud.Maximum, CInt(width)))
            End If
            BackColorBtn.ARGBColor = SharedValue(cols, Function(c) c.BackColor, Color.Empty)
            ' Columns of a pivoted view may take their style from the data field's style.
            InheritanceWarningPnl.Visible = cols.Any(Function(c) c.ParentStyle IsNot Nothing)
            OverrideStyleLbl.Visible = cols.Any(Function(c) c.IsInheriting())
            ResetStyleLbl.Visible = cols.Any(Function(c) c.ParentStyle IsNot Nothing AndAlso c.OverrideParentStyle)
        Finally
            _isBindingRows = False
        End Try
        ' These refreshes run after the flag is cleared. They are skipped if filling threw.
        ' Invalidate repaints the grid, and the repaint raises CellFormatting, which updates the
        ' tooltips.
        EnableEditBindings()
        EnableSorting()
        SetColorFilterAppearance()
        ColumnsDG.Invalidate()
    End Sub

    ''' <summary>
    ''' The count of distinct values picks the state. An empty list gives 0 values, shown as
    ''' Unchecked. [True, True] gives 1 value, shown as Checked. [True, False, True] gives 2 values,
    ''' shown as Indeterminate.
    ''' </summary>
    Private Shared Function SharedState(cols As List(Of SensLayoutColumn), getter As Func(Of SensLayoutColumn, Boolean)) As CheckState
        Dim values = cols.Select(getter).Distinct().ToList()
        If values.Count <> 1 Then Return If(values.Count = 0, CheckState.Unchecked, CheckState.Indeterminate)
        Return If(values(0), CheckState.Checked, CheckState.Unchecked)
    End Function

    ''' <summary>
    ''' Distinct uses default equality, so Nothing and "" count as different strings. For example,
    ''' [Nothing, ""] returns otherwise. An empty list also returns otherwise.
    ''' </summary>
    Private Shared Function SharedValue(Of T)(cols As List(Of SensLayoutColumn), getter As Func(Of SensLayoutColumn, T), otherwise As T) As T
        Dim values = cols.Select(getter).Distinct().ToList()
        Return If(values.Count = 1, values(0), otherwise)
    End Function

    ''' <summary>
    ''' Grouping options show once a column groups its values.
    ''' </summary>
    Private Sub SyncGroupingVisibility()
        ' Exactly one of the two panels is visible at any time.
        Dim isGrouping = Not _Layout.GroupingColumns.IsNullOrEmpty
        GroupingOptionsTlyt.Visible = isGrouping
        NoGroupingTylt.Visible = Not isGrouping
    End Sub

    ''' <summary>
    ''' Moving columns changes which way the selection can still move.
    ''' </summary>
    Private Sub Layout_ColumnsListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        ' Any change to the column list, such as a row move, can change which moves are possible,
        ' so the move buttons are re-evaluated.
        EnableSorting()
    End Sub

#End Region

#Region "Style inheritance"

    Private Sub OverrideStyleLbl_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles OverrideStyleLbl.LinkClicked
        SetOverrideParentStyle(True)
    End Sub

    Private Sub ResetStyleLbl_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles ResetStyleLbl.LinkClicked
        SetOverrideParentStyle(False)
    End Sub

    ''' <summary>
    ''' The selected columns keep their own style (True) or take the parent style again (False).
    ''' </summary>
    Private Sub SetOverrideParentStyle(ByVal value As Boolean)
        ' With no selection there is nothing to change and no rebind.
        If _selectedColumns.IsNullOrEmpty Then Return
        Try
            ' If a setter throws partway through, the earlier columns keep the new value, BindRows
            ' is skipped and the message is shown. After a successful pass, BindRows decides again
            ' which links show. OverrideStyleLbl shows if any column is inheriting. ResetStyleLbl
            ' shows if any column has a parent style and overrides it.
            _selectedColumns.ForEach(Sub(c As SensLayoutColumn) c.OverrideParentStyle = value)
            BindRows()
        Catch ex As Exception
            MessageBox.Show("The style cannot be changed." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


End Class
End Namespace
