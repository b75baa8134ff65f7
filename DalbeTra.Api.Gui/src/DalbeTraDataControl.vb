Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text.RegularExpressions

Imports DalbeTra.Api.TimeManagement
Imports DalbeTra.Api.Plan
Imports DalbeTra.Api.DrawingSheets
Imports DalbeTra.Api.Gui.GridFilters

Namespace DalbeTra.Api.Gui
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class DalbeTraDataControl
    Inherits System.Windows.Forms.UserControl
    Implements ICrossFilteringControl
    Implements IDelayControlLayout

#Region "Declarations"
#Region "Windows Form Designer generated code"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields in this region are maintained by the Windows Forms designer. Because WithEvents
    ''' wiring goes by field name, renaming one of them also means updating every Handles clause
    ''' that names it.
    ''' </summary>
    Friend WithEvents HeaderCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ColumnFormulaMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewCalculatedColumnMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransformMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorFilterHeaderSeparatorMI As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NewColorFilterHeaderMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiltersSeparatorMI As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearColumnFiltersMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomFilterMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EqualsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotEqualsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContainsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GreaterThanMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GreaterThanOrEqualToMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LessThanMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LessThanOrEqualToMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetweenMI As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Typed as ViewColumnValuesFilterControlHost rather than ToolStripMenuItem, so it may only be
    ''' placed where a ToolStripItem of that type is accepted.
    ''' </summary>
    Friend WithEvents FilterListMI As ViewColumnValuesFilterControlHost

    ''' <summary>
    ''' MainDGV is the grid itself. Its events are wired through Handles clauses because the field
    ''' is WithEvents.
    ''' </summary>
    Friend WithEvents MainDGV As DalbeTraSearchGridView
    Friend WithEvents DGVMultiLevelHeaders As DataGridViewMultiHeader
    Friend WithEvents MainTS As ToolStripQuickAccess
    Friend WithEvents ColorFilterBtn As ToolStripButtonBindable
    Friend WithEvents TransferBtn As ToolStripButtonBindable
    ''' <summary>
    ''' GridCM and HeaderCM are separate context menus, so items added to one do not appear in the
    ''' other.
    ''' </summary>
    Friend WithEvents GridCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSequenceMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InspectItemsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyValueQuickMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyOptionsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WithHeadersMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyValueMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyRowValueMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopySelectedRowsValuesMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyAllValuesMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FindSameMI As ToolStripMenuItemBindable
    Friend WithEvents SelectSameMI As ToolStripMenuItemBindable
    Friend WithEvents ErrorMessageLbl As System.Windows.Forms.Label
    Friend WithEvents ErrorMessagePnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ErrorMessageCloseBtn As HoverButton
    Friend WithEvents FilterOrphansBtn As ToolStripMenuItemBindable
    Friend WithEvents Select3DBtn As ToolStripMenuItemBindable
    Friend WithEvents InfoMessagePnl As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents InfoMessageCloseBtn As HoverButton
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents RefreshLlbl As System.Windows.Forms.LinkLabel
    Friend WithEvents MainSS As System.Windows.Forms.StatusStrip
    Friend WithEvents DataStatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GridStatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FilterStatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator3D As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DownloadSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DownloadBtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshDataBtn As ToolStripButtonBindable
    Friend WithEvents QuickSearchTB As ToolStripTextBoxCue
    Friend WithEvents QuickSearchBtn As ToolStripButtonBindable
    Friend WithEvents RefreshSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FreezeMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BookmarksBtn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BookmarksCM As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ManageBookmarksMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterExcludeMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupByMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MergeHeadersMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideColumnMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickFormattingMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MoreFormattingOptionsMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PivotMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorByValueMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FormatAsDateMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatAsTimeMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatAsNumberMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatAsPercentageMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FormatAsUrlMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatWrapTextMI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddFillerBtn As System.Windows.Forms.ToolStripMenuItem


#End Region
#Region "Automatic Properties"

    ''' <summary>
    ''' Holds the data view to bind to, if this control is not yet created at the time the view is set.
    ''' </summary>
    Private _PendingViewBinding As SensDataView

    ''' <summary>
    ''' Holds the viewer control that will provide the selection to use for the selected rows color filter.
    ''' </summary>
    ''' <remarks>If the selection changes and the color filter is applied, it will be refreshed.</remarks>
    Private _PendingViewerBinding As DalbeTraViewer

    ''' <summary>
    '''  Holds the visibility of the toolbar and menu options.
    ''' </summary>
    ''' <value><c>DataControlToolbarVisibility</c> flags to set which input controls should be visible.</value>
    Private _Toolbarvisibility As DataControlToolbarVisibility

    ''' <summary>
    ''' Gets or sets whether a refresh button is visible at the top of the control and in the Table menu.
    ''' </summary>
    ''' <value><c>True</c> if the refresh button is visible; otherwise, <c>False</c>.</value>
    ''' <remarks>Only applies if the control's visibility is set to <c>ManuallyManaged</c>.</remarks>
    Private _ShowRefresh As Boolean

    ''' <summary>
    ''' Gets or sets whether a search box is visible at the top of the control.
    ''' </summary>
    ''' <value><c>True</c> if the search box is visible; otherwise, <c>False</c>.</value>
    ''' <remarks>Only applies if the control's visibility is set to <c>ManuallyManaged</c>.</remarks>
    Private _ShowSearch As Boolean

    ''' <summary>
    ''' Gets or sets whether an action dropdown is visible above the control and in rows where enabled.
    ''' </summary>
    ''' <value><c>True</c> if the actions are enabled; otherwise, <c>False</c>.</value>
    ''' <remarks>Only applies if the control's visibility is set to <c>ManuallyManaged</c>.</remarks>
    Private _ShowActions As Boolean

    ''' <summary>
    ''' Gets or sets whether the datacontrol's toolbar with transfer options and filters is visible.
    ''' </summary>
    ''' <value><c>True</c> if the filters are visible; otherwise, <c>False</c>.</value>
    ''' <remarks>Only applies if the control's visibility is set to <c>ManuallyManaged</c>.</remarks>
    Private _ShowTransfers As Boolean

    ''' <summary>
    ''' Gets or sets whether the toolbar with color filters options is visible. The color filters toolbar should not be visible in the model card.
    ''' </summary>
    ''' <value><c>True</c> if the color filters is visible; otherwise, <c>False</c>.</value>
    ''' <remarks>Only applies if the control's visibility is set to <c>ManuallyManaged</c>.</remarks>
    Private _ShowColorFilters As Boolean

    ''' <summary>
    ''' Gets or sets whether the toolbar, filters and actions are in compact mode.
    ''' </summary>
    ''' <value><c>True</c> if the compact mode is set; otherwise, <c>False</c>.</value>
    Private _CompactLayout As Boolean

    ''' <summary>
    '''  Occurs when <c>CompactLayout</c> has changed.
    ''' </summary>
    Public Event CompactLayoutChanged As CompactLayoutChangedEventHandler

#End Region
#Region "Member Fields"

    ''' <summary>
    ''' The dataview to be bound to the grid.
    ''' </summary>
    Private WithEvents _DataView As SensDataView

    ''' <summary>
    ''' Holds the last data view bound to the grid.
    ''' </summary>
    ''' <remarks>It is used to compare to the current view and decide if the view changed, and only reapply the layout to the grid columns when it changed.
    ''' This prevents having grid scroll bars reset.</remarks>
    Private _LastBoundView As SensDataView
    ''' <summary>
    ''' Holds the last layout bound to the grid, kept beside _LastBoundView. It is Nothing until a
    ''' layout has been bound.
    ''' </summary>
    Private _LastBoundLayout As SensLayout

    ''' <summary>
    '''  Holds the layout when the grid was loaded. When a view is displayed with ApplyCachedLayout, view updates will not refresh the layout.
    '''  They will only refresh the view. This allows filtering while the next layout is being modified in the layout editor and no layout is being selected.
    '''  This member field holds the cached layout so that the grid is not updated when then view is updated. The view is updated, however, so the background
    '''  processes are reflected in the view filtered by the displayed layout. 
    ''' </summary>
    Private _ViewRefreshCachedLayout As SensLayout

    ''' <summary>
    '''  Holds the cached view when <see cref="_ViewRefreshCachedLayout"/> is applied, it holds the original view with filters from the next view.
    ''' </summary>
    Private _ViewRefreshCachedView As SensDataView

    ''' <summary>
    ''' Holds the number of clients that have called for the layout to be suspended.
    ''' </summary>
    ''' <remarks>This is to prevent partial layouts; also a level count will help nested levels.</remarks>
    Private _LayoutSuspensionLevel As Integer

    ''' <summary>
    ''' A <see cref="SequenceEditor"/> that contains the sequence that is being modified.
    ''' Closing <see cref="_SequenceEditingForm"/> will discard the changes completely.
    ''' </summary>
    Private _EditingSequence As SequenceEditor

    ''' <summary>
    ''' The form in which a <see cref="ViewColumn.ColumnSequence"/> is currently being edited.
    ''' </summary>
    Private _SequenceEditingForm As EditSequenceUF

    ''' <summary>
    ''' Holds references to all <c>Actions</c> added to the table menu and toolbar.
    ''' </summary>
    ''' <remarks>It holds the list of actions so they can be bound to the datacontrol that will provide the data to the action.</remarks>
    Private _ActionItems As List(Of ToolStripMenuItem)

    ''' <summary>
    ''' Holds the toolbar's loaded actions grouped by (the parent of group paths) .
    ''' </summary>
    Private _LoadedToolbarActionsGroups As Dictionary(Of String, ToolStripItem)

    ''' <summary>
    ''' Holds the toolbar's loaded root actions that are not grouped or to be placed at top level when one action only is present.
    ''' </summary>
    Private _LoadedToolbarActionsRootItems As List(Of ToolStripItem)

    ''' <summary>
    ''' Holds the menu's loaded actions grouped by (the parent of group paths).
    ''' </summary>
    Private _LoadedMenuActionsGroups As Dictionary(Of String, ToolStripMenuItem)


    ''' <summary>
    ''' Holds the menu's loaded root actions that are not grouped or to be placed at top level when one action only is present.
    ''' </summary>
    Private _LoadedMenuActionsRootItems As List(Of ToolStripMenuItem)

    ''' <summary>
    ''' An Action from the grid that has been selected for execution. It is an action in at least a grid row where the row has been selected.
    ''' </summary>
    Private _PendingAction As Actionable

    ''' <summary>
    '''  Sets the height of each line in the grid.
    ''' </summary>
    ''' <remarks>Every line has the same height here.</remarks>
    Private Const GRID_ROWS_DEFAULT_HEIGHT = 30

    ''' <summary>
    ''' Kept apart from _LastBoundLayout and _ViewRefreshCachedLayout, which are separate fields, so
    ''' the three can hold different layouts at the same time. It is Nothing until assigned.
    ''' </summary>
    Private _AppliedLayout As SensLayout

    ''' <summary>
    ''' Contains all columns in the grid that are action columns.
    ''' </summary>
    ''' <remarks>Allows for easier retrieval, rather than parsing through all the grid columns.</remarks>
    Private _ActionColumns As List(Of DataGridViewActionsColumn)

    ''' <summary>
    ''' RaiseEvent on this event does nothing when no handler is attached, so raising it needs no
    ''' subscriber check.
    ''' </summary>
    Public Event LayoutApplied As LayoutAppliedEventHandler

    ''' <summary>
    ''' These Boolean fields all start as False when the control is constructed.
    ''' </summary>
    Private _IsApplyRowFilterAppearances As Boolean

    ''' <summary>
    ''' Nothing until a Debouncer is assigned, so any use before that point must check for Nothing.
    ''' </summary>
    Private _SearchDebouncer As Debouncer

    ''' <summary>
    ''' Holds a column as a String rather than a column object. It is Nothing until assigned.
    ''' </summary>
    Private _HeaderMenuLastOpenedColumn As String

    ''' <summary>
    ''' Reference fields start as Nothing, so this list is Nothing, not empty, until it is created.
    ''' Code reading it must tell the two states apart.
    ''' </summary>
    Private _ColumnValues As List(Of String)

    Private _IsClearFilterClicked As Boolean

    ''' <summary>
    ''' Nothing, not an empty list, until it is created. Code reading it must check for Nothing
    ''' first.
    ''' </summary>
    Private _BookmarkItems As List(Of ToolStripItem)

    Private _IsApplyingSelectionOrFilter As Boolean

    Private _IsSyncingViewGridSelection As Boolean

    Private _CancelCopyMenuClosing As Boolean

    ''' <summary>
    ''' An enum field starts at the value zero. Until it is assigned, it holds whichever
    ''' StatusBarStyle member has value 0, or an unnamed value if none does.
    ''' </summary>
    Private _StatusBarStyle As StatusBarStyle

    ''' <summary>
    ''' RaiseEvent on this event does nothing when no handler is attached, so raising it needs no
    ''' subscriber check.
    ''' </summary>
    Public Event StatusBarStyleChanged As StatusBarStyleChangedEventHandler

#End Region
#End Region

#Region "Construction"

    ''' <summary>
    ''' The toolbar starts with the colour filters, transfers and actions, without refresh and
    ''' search, which the main panel has in its own toolbar.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        _ShowColorFilters = True
        _ShowTransfers = True
        _ShowActions = True
        _SearchDebouncer = New Debouncer(AddressOf ApplySearch)
        _LoadedToolbarActionsRootItems = New List(Of ToolStripItem)
        _LoadedMenuActionsRootItems = New List(Of ToolStripMenuItem)
        AddHandler FilterListMI.FilterControl.SelectionValidated, AddressOf FilterListMI_SelectionValidated
        AddHandler CopyOptionsMI.DropDown.Closing, AddressOf CopyOptionsMI_DropDownClosing
        ClearViewerBinding()
        SyncToolbarVisibility()
    End Sub

    ''' <summary>
    ''' A control on the view, bound once it is created, with the viewer's tools.
    ''' </summary>
    Public Sub New(view As SensDataView, viewer As DalbeTraViewer)
        Me.New()
        BindViewer(viewer)
        DataView = view
    End Sub

    Private Sub DalbeTraDataControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        If _PendingViewBinding IsNot Nothing Then BindView(_PendingViewBinding, If(_AppliedLayout, _PendingViewBinding.ActiveLayout))
    End Sub

    ''' <summary>
    ''' The view and the viewer are let go, so that their events no longer reach the control.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            _DataView = Nothing
            _PendingViewBinding = Nothing
            _Viewer = Nothing
            _Bookmarks = Nothing
            _SearchDebouncer?.Dispose()
            components?.Dispose()
            ' Under Mono a ContextMenuStrip does not join the container it is given, so the menus are disposed here;
            ' left to the finalizer, the header menu disposes its filter control off the window thread.
            HeaderCM.Dispose()
            GridCM.Dispose()
            BookmarksCM.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "View and layout"

    ''' <summary>
    ''' The view shown in the grid; set before the control is created, it is bound when it is.
    ''' </summary>
    Public Property DataView As SensDataView
        Get
            Return If(_DataView, _PendingViewBinding)
        End Get
        Set(value As SensDataView)
            If Created Then
                BindView(value, value?.ActiveLayout)
            Else
                _PendingViewBinding = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The layout applied to the grid; Nothing shows the view's columns as they come.
    ''' </summary>
    Public ReadOnly Property AppliedLayout As SensLayout
        Get
            Return _AppliedLayout
        End Get
    End Property

    ''' <summary>
    ''' Shows the view in the grid with the layout.
    ''' </summary>
    Public Sub BindView(view As SensDataView, layout As SensLayout)
        SuspendControlLayout()
        Try
            _PendingViewBinding = Nothing
            _DataView = view
            _AppliedLayout = layout
            MainDGV.DataSource = Nothing
            MainDGV.Pivot = view?.Pivot
            If view IsNot Nothing Then MainDGV.DataSource = view.View
            ApplyLayoutToGrid(layout)
            ApplyRowFilterAppearances()
            LoadBookmarks()
            LoadActions()
            UpdateStatusData()
            ShowViewSelection()
        Finally
            ResumeControlLayout(True)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the layout to the grid and tells it with LayoutApplied.
    ''' </summary>
    Public Sub ApplyLayout(layout As SensLayout)
        _AppliedLayout = layout
        If _DataView Is Nothing Then Return
        ApplyLayoutToGrid(layout)
        RaiseEvent LayoutApplied(Me, New SensLayoutAppliedEventArgs(layout))
    End Sub

    ''' <summary>
    ''' The applied layout; without one, a new layout of the view named name, with the columns as
    ''' the grid shows them, which is not yet in the view's layouts (isNew tells).
    ''' </summary>
    Private Function GetActiveOrNewLayout(ByRef isNew As Boolean, name As String) As SensLayout
        isNew = _AppliedLayout Is Nothing
        If Not isNew Then Return _AppliedLayout
        Dim layout = DataView.NewLayout(name)
        layout.SynchronizeColumns()
        For Each col As DataGridViewColumn In MainDGV.Columns
            Dim layoutCol = layout.GetLayoutColumn(col.DataPropertyName)
            If layoutCol Is Nothing Then Continue For
            layoutCol.Show = col.Visible
            layoutCol.DisplayIndex = col.DisplayIndex
        Next
        Return layout
    End Function

    ''' <summary>
    ''' Sets the grid's columns from the layout: order, visibility, freezing, header, format,
    ''' alignment, links, grouping, then the row height and the widths.
    ''' </summary>
    Private Sub ApplyLayoutToGrid(layout As SensLayout)
        MainDGV.HyperlinkColumns.Clear()
        MainDGV.GroupingColumns = Nothing
        If MainDGV.ColumnCount = 0 Then Return
        SuspendControlLayout()
        Try
            If layout IsNot Nothing Then
                For Each layoutCol In layout.Columns.OrderBy(Function(c) c.DisplayIndex).ToList()
                    Dim dgvcol As DataGridViewColumn = MainDGV.Columns(layoutCol.Name)
                    If dgvcol Is Nothing Then Continue For
                    If layoutCol.IsHyperlink Then MainDGV.HyperlinkColumns.Add(dgvcol.Name)
                    dgvcol.HeaderText = layoutCol.DisplayName
                    dgvcol.Visible = layoutCol.Show
                    dgvcol.DisplayIndex = Math.Min(layoutCol.DisplayIndex, MainDGV.ColumnCount - 1)
                    dgvcol.Frozen = layoutCol.Frozen
                    dgvcol.DefaultCellStyle.WrapMode = If(layoutCol.WrapText, DataGridViewTriState.True, DataGridViewTriState.False)
                    dgvcol.DefaultCellStyle.Font = If(layoutCol.BoldFont, New Font(MainDGV.Font, FontStyle.Bold), Nothing)
                    dgvcol.DefaultCellStyle.Format = layoutCol.StringFormat
                    dgvcol.DefaultCellStyle.Alignment = layoutCol.CellAlignment
                    dgvcol.DefaultCellStyle.BackColor = layoutCol.BackColor
                Next
                MainDGV.GroupingColumns = layout.GroupingColumns
            End If
            MainDGV.SetSharedRowHeight(If(layout IsNot Nothing AndAlso layout.PreferredRowHeight > 0, layout.PreferredRowHeight, GRID_ROWS_DEFAULT_HEIGHT))
            ApplyLayoutColumnSizes(layout)
        Finally
            ResumeControlLayout(True)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the columns that are not autosized their preferred or measured width, then makes the
    ''' last visible column fill the rest. Widths are measured by AutoResizeColumn, which Mono also
    ''' implements (its GetPreferredWidth and GetLastColumn give no result).
    ''' </summary>
    Private Sub ApplyLayoutColumnSizes(layout As SensLayout)
        Const maxAutosizeWidth As Integer = 2048
        For Each dgvcol As DataGridViewColumn In MainDGV.Columns
            Dim layoutCol = layout?.GetLayoutColumn(dgvcol.Name)
            dgvcol.MinimumWidth = 20
            dgvcol.AutoSizeMode = If(layoutCol Is Nothing, DataGridViewAutoSizeColumnMode.None, layoutCol.AutoSizeMode)
            If dgvcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.None OrElse dgvcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet Then
                If layoutCol IsNot Nothing AndAlso layoutCol.PreferredWidth > 0 Then
                    dgvcol.Width = layoutCol.PreferredWidth
                Else
                    MainDGV.AutoResizeColumn(dgvcol.Index, DataGridViewAutoSizeColumnMode.DisplayedCells)
                    dgvcol.Width = Math.Max(20, Math.Min(maxAutosizeWidth, dgvcol.Width))
                End If
            End If
        Next
        Dim fillcol = MainDGV.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).LastOrDefault()
        If fillcol IsNot Nothing AndAlso Not fillcol.Frozen Then
            MainDGV.AutoResizeColumn(fillcol.Index, DataGridViewAutoSizeColumnMode.DisplayedCells)
            fillcol.MinimumWidth = Math.Max(20, Math.Min(maxAutosizeWidth, fillcol.Width))
            fillcol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If
    End Sub

    ''' <summary>
    ''' A refresh gives the view a new table, which the grid shows with the same layout.
    ''' </summary>
    Private Sub DataView_ViewRefreshed(sender As Object, e As SensDataViewRefreshEventArgs) Handles _DataView.ViewRefreshed
        If InvokeRequired Then
            Invoke(Sub() DataView_ViewRefreshed(sender, e))
        Else
            BindView(_DataView, _AppliedLayout)
        End If
    End Sub

    Private Sub DataView_RowFilterChanged(sender As Object, e As RowFilterChangeEventArgs) Handles _DataView.RowFilterChanged
        If InvokeRequired Then
            Invoke(Sub() DataView_RowFilterChanged(sender, e))
        ElseIf Not CrossfilterEventsSuspended Then
            ApplyRowFilterAppearances()
        End If
    End Sub

    ''' <summary>
    ''' The status strip's data label: when the view was loaded and its record count, or that its
    ''' source has changed since.
    ''' </summary>
    Private Sub UpdateStatusData()
        If DataView Is Nothing Then
            DataStatusLbl.Text = "No Data"
        ElseIf DataView.HasDataChanges() Then
            DataStatusLbl.Text = "Changes detected on the data source"
            DataStatusLbl.ForeColor = Color.OrangeRed
        Else
            DataStatusLbl.ForeColor = SystemColors.ControlDarkDark
            DataStatusLbl.Text = String.Format("Refreshed {0:d/MM HH:mm:ss}, {1} items", DataView.RefreshDate, DataView.RecordsCount)
        End If
    End Sub

    ''' <summary>
    ''' The status strip's filter label: the count of rows that the view's filter shows.
    ''' </summary>
    Private Sub UpdateStatusFilter()
        FilterStatusLbl.Text = If(DataView IsNot Nothing AndAlso DataView.HasFilter(), String.Format("{0} Filtered", MainDGV.Rows.Count), "Showing all")
    End Sub

    ''' <summary>
    ''' The status strip's grid label: the count of selected rows.
    ''' </summary>
    Private Sub UpdateStatusGrid() Handles MainDGV.SelectionChanged
        GridStatusLbl.Text = String.Format("{0} Selected", MainDGV.SelectedRows.Count)
    End Sub

    Private Sub RefreshDataBtn_Click(sender As Object, e As EventArgs) Handles RefreshDataBtn.Click, RefreshLlbl.LinkClicked
        Try
            Cursor = Cursors.WaitCursor
            DataView?.Refresh(RefreshReason.User)
        Catch ex As Exception
            SetErrorMessage("The view cannot be refreshed: " & ex.Message)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Toolbar"

    Public Property Toolbarvisibility As DataControlToolbarVisibility
        Get
            Return _Toolbarvisibility
        End Get
        Set(value As DataControlToolbarVisibility)
            _Toolbarvisibility = value
            SyncToolbarVisibility()
        End Set
    End Property

    Public Property ShowRefresh As Boolean
        Get
            Return _ShowRefresh
        End Get
        Set(value As Boolean)
            _ShowRefresh = value
            SyncToolbarVisibility()
        End Set
    End Property

    Public Property ShowSearch As Boolean
        Get
            Return _ShowSearch
        End Get
        Set(value As Boolean)
            _ShowSearch = value
            SyncToolbarVisibility()
        End Set
    End Property

    Public Property ShowColorFilters As Boolean
        Get
            Return _ShowColorFilters
        End Get
        Set(value As Boolean)
            _ShowColorFilters = value
            SyncToolbarVisibility()
        End Set
    End Property

    Public Property ShowTransfers As Boolean
        Get
            Return _ShowTransfers
        End Get
        Set(value As Boolean)
            _ShowTransfers = value
            SyncToolbarVisibility()
        End Set
    End Property

    Public Property ShowActions As Boolean
        Get
            Return _ShowActions
        End Get
        Set(value As Boolean)
            _ShowActions = value
            LoadActions()
        End Set
    End Property

    Private Sub SyncToolbarVisibility()
        RefreshDataBtn.Visible = _ShowRefresh
        RefreshSeparator.Visible = _ShowRefresh
        QuickSearchBtn.Visible = _ShowSearch
        If Not _ShowSearch Then QuickSearchTB.Visible = False
        ShowColorFilterButton()
        ShowTransferButton()
    End Sub

    ''' <summary>
    ''' The colour filters button shows for a viewer that takes appearances.
    ''' </summary>
    Private Sub ShowColorFilterButton()
        ColorFilterBtn.Visible = _ShowColorFilters AndAlso _Viewer IsNot Nothing AndAlso _Viewer.IsAppearancesViewer
        SyncToolbar()
    End Sub

    Private Sub ShowTransferButton()
        TransferBtn.Visible = _ShowTransfers
        SyncToolbar()
    End Sub

    ''' <summary>
    ''' Never hides the toolbar, Always shows it, AsNeeded (and Bottom, below the grid) shows it when
    ''' it holds a shown item.
    ''' </summary>
    Private Sub SyncToolbar()
        MainTS.Dock = If(_Toolbarvisibility = DataControlToolbarVisibility.Bottom, DockStyle.Bottom, DockStyle.Top)
        Select Case _Toolbarvisibility
            Case DataControlToolbarVisibility.Never : MainTS.Visible = False
            Case DataControlToolbarVisibility.Always : MainTS.Visible = True
            Case Else : MainTS.Visible = MainTS.Items.Cast(Of ToolStripItem).Any(Function(i) i.Available)
        End Select
    End Sub

#End Region

#Region "Grid"

    Public Property CrossfilterEventsSuspended As Boolean Implements ICrossFilteringControl.CrossfilterEventsSuspended

    ''' <summary>
    ''' The data rows of the grid's selected rows.
    ''' </summary>
    Private Function GetSelectedDataRows() As DataRow()
        Return MainDGV.SelectedRows.Cast(Of DataGridViewRow).
            Where(Function(r) TypeOf r.DataBoundItem Is DataRowView).
            Select(Function(r) DirectCast(r.DataBoundItem, DataRowView).Row).ToArray()
    End Function

    ''' <summary>
    ''' The grid's selected rows become the view's selection, unless the grid is being rebound or
    ''' the view's selection is being shown.
    ''' </summary>
    Private Sub MainDGV_SelectionChanged(sender As Object, e As EventArgs) Handles MainDGV.SelectionChanged
        If _DataView Is Nothing OrElse MainDGV.IsDataSourceChanging OrElse _IsSyncingViewGridSelection Then Return
        _DataView.SetSelection(GetSelectedDataRows())
    End Sub

    Private Sub DataView_SelectionChanged(sender As Object, e As ViewSelectionChangedEventArgs) Handles _DataView.SelectionChanged
        If InvokeRequired Then
            Invoke(Sub() DataView_SelectionChanged(sender, e))
        Else
            ShowViewSelection()
        End If
    End Sub

    ''' <summary>
    ''' The grid selects exactly the rows bound to the view's selected rows, without handing that
    ''' selection back to the view.
    ''' </summary>
    Private Sub ShowViewSelection()
        Dim selected As New HashSet(Of DataRow)(If(_DataView?.GetSelectedRows(), {}))
        _IsSyncingViewGridSelection = True
        Try
            For Each row As DataGridViewRow In MainDGV.Rows
                Dim item = TryCast(row.DataBoundItem, DataRowView)
                row.Selected = item IsNot Nothing AndAlso selected.Contains(item.Row)
            Next
        Finally
            _IsSyncingViewGridSelection = False
        End Try
    End Sub

    ''' <summary>
    ''' True over a cell of a column that the layout edits with a switch or a toggle, in a view
    ''' that can be edited.
    ''' </summary>
    Private Function IsActiveSwitchHover(e As DataGridViewCellMouseEventArgs) As Boolean
        If e.RowIndex < 0 OrElse _AppliedLayout Is Nothing OrElse Not TypeOf DataView Is SensEditDataView Then Return False
        Dim layoutCol = _AppliedLayout.GetLayoutColumn(MainDGV.Columns(e.ColumnIndex).DataPropertyName)
        Return layoutCol IsNot Nothing AndAlso (layoutCol.UseSwitchEditor OrElse layoutCol.UseToggleEditor)
    End Function

    Private Sub SetErrorMessage(message As String)
        ErrorMessageLbl.Text = message
        ErrorMessagePnl.Visible = True
    End Sub

    Private Sub ErrorMessageCloseBtn_Click(sender As Object, e As EventArgs) Handles ErrorMessageCloseBtn.Click
        ErrorMessagePnl.Visible = False
    End Sub

    Private Sub InfoMessageCloseBtn_Click(sender As Object, e As EventArgs) Handles InfoMessageCloseBtn.Click
        InfoMessagePnl.Visible = False
    End Sub

    ''' <summary>
    ''' A right click on a column header opens the header menu on that column, with its values.
    ''' </summary>
    Private Sub MainDGV_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles MainDGV.ColumnHeaderMouseClick
        If e.Button <> MouseButtons.Right OrElse DataView Is Nothing Then Return
        _HeaderMenuLastOpenedColumn = MainDGV.Columns(e.ColumnIndex).DataPropertyName
        FilterListMI.FilterControl.LoadValuesPreview(DataView, _HeaderMenuLastOpenedColumn, 350)
        ColumnFormulaMI.Visible = DataView.IsCalculatedColumn(_HeaderMenuLastOpenedColumn)
        CustomFilterMI.Checked = DataView.FilterBuilder.GetColumnCustomFilter(_HeaderMenuLastOpenedColumn) IsNot Nothing
        ' Text columns are compared by Contains, the others by order.
        Dim isText = DataView.Columns(_HeaderMenuLastOpenedColumn)?.DataType Is GetType(String)
        For Each item As ToolStripItem In CustomFilterMI.DropDownItems
            item.Visible = item Is EqualsMI OrElse item Is NotEqualsMI OrElse (item Is ContainsMI) = isText
        Next
        HeaderCM.Show(MousePosition)
    End Sub

    ''' <summary>
    ''' A right click on a cell opens the grid menu. Editing is offered on a selected row of a view
    ''' that can be edited, with a licence; source items are inspected behind pivoted cells.
    ''' </summary>
    Private Sub MainDGV_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles MainDGV.CellMouseClick
        If e.Button <> MouseButtons.Right OrElse e.RowIndex < 0 Then Return
        EditMI.Enabled = MainDGV.ClickedRow.Selected AndAlso DataView.IsEditView AndAlso LicenceHolder.Holder.IsValidAuthor(False, True)
        EditSequenceMI.Enabled = EditMI.Enabled
        InspectItemsMI.Visible = DataView.IsPivoted
        GridCM.Show(MousePosition)
    End Sub

    ''' <summary>
    ''' The colour values of the filters drawn in one paint of the grid: read once a paint, not once a cell (a
    ''' filter's new values are read from all the view's rows).
    ''' </summary>
    Private ReadOnly _PaintColorValues As New Dictionary(Of ColorFilter, List(Of ColorValue))

    Private Sub MainDGV_Paint(sender As Object, e As PaintEventArgs) Handles MainDGV.Paint
        _PaintColorValues.Clear()
    End Sub

    ''' <summary>
    ''' A cell of a column that the layout colours by a colour filter is drawn in the colour that the
    ''' filter gives its value, as the column's ColorLayout says: its text, its background (within a
    ''' margin when Padded), a band along its bottom, or a band beside its text, which it does not
    ''' cover; the text is left out when HideTextWhenColored is set.
    ''' </summary>
    Private Sub MainDGV_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles MainDGV.CellPainting
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse _AppliedLayout Is Nothing Then Return
        Dim layoutCol = _AppliedLayout.GetLayoutColumn(MainDGV.Columns(e.ColumnIndex).DataPropertyName)
        Dim filter = _AppliedLayout.GetColumnColorFilter(MainDGV.Columns(e.ColumnIndex).DataPropertyName)
        Dim value As New ColorValue(e.Value)
        If filter Is Nothing Then Return
        Dim values As List(Of ColorValue) = Nothing
        If Not _PaintColorValues.TryGetValue(filter, values) Then
            values = filter.GetColorValues()
            _PaintColorValues.Add(filter, values)
        End If
        If Not filter.SetColorFromReferenceList(value, values) AndAlso Not filter.ApplyAppearanceToTheRest Then Return
        Dim r = e.CellBounds, area As Rectangle
        Select Case layoutCol.ColorLayout
            Case CellColorLayout.Text : e.CellStyle.ForeColor = value.Color : e.CellStyle.SelectionForeColor = value.Color
            Case CellColorLayout.Background : area = New Rectangle(r.X, r.Y, r.Width - 1, r.Height - 1)
            Case CellColorLayout.Padded : area = New Rectangle(r.X + 3, r.Y + 3, r.Width - 7, r.Height - 7)
            Case CellColorLayout.HorizontalBand : area = New Rectangle(r.X, r.Bottom - 6, r.Width - 1, 5)
            Case CellColorLayout.VerticalBand : area = New Rectangle(r.X + 1, r.Y + 1, 5, r.Height - 3)
        End Select
        If Not IsCoveringText(layoutCol.ColorLayout) Then e.CellStyle.Padding = New Padding(8, 0, 0, 0)
        e.PaintBackground(e.ClipBounds, True)
        Using brush As New SolidBrush(value.Color)
            e.Graphics.FillRectangle(brush, area)
        End Using
        If Not layoutCol.HideTextWhenColored Then e.PaintContent(e.ClipBounds)
        e.Handled = True
    End Sub

    Private Sub FilterListMI_SelectionValidated(sender As Object, e As EventArgs)
        Try
            FilterListMI.FilterControl.ApplyViewFilter()
        Catch ex As Exception
            MessageBox.Show("Filter cannot be applied." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FreezeMI_Click(sender As Object, e As EventArgs) Handles FreezeMI.Click
        TrySetLayoutColumnStyle(Sub(l) l.Frozen = Not l.Frozen, "Frozen Columns")
    End Sub

    ''' <summary>
    ''' The search runs once the typing has paused: an empty box clears it.
    ''' </summary>
    Private Sub ApplySearch()
        DataView?.FilterBuilder.SetSearchValue(QuickSearchTB.Text)
    End Sub

#End Region

#Region "Actions"

    ''' <summary>
    ''' Lists the actions of the view, when shown: those of the toolbar in an Actions drop-down (a
    ''' single one as its own item), those of the grid menu above its action separator.
    ''' </summary>
    Private Sub LoadActions()
        For Each item In _LoadedToolbarActionsRootItems : MainTS.Items.Remove(item) : Next
        For Each item In _LoadedMenuActionsRootItems : GridCM.Items.Remove(item) : Next
        _LoadedToolbarActionsRootItems.Clear()
        _LoadedMenuActionsRootItems.Clear()
        If _ShowActions AndAlso DataView.IsActionable Then
            Dim toolbarItems = NewActionItems(ActionLocations.Toolbar)
            If toolbarItems.Count = 1 Then _LoadedToolbarActionsRootItems.Add(toolbarItems(0))
            If toolbarItems.Count > 1 Then
                Dim actionsBtn As New ToolStripDropDownButton("Actions")
                actionsBtn.DropDownItems.AddRange(toolbarItems.ToArray())
                _LoadedToolbarActionsRootItems.Add(actionsBtn)
            End If
            _LoadedMenuActionsRootItems.AddRange(NewActionItems(ActionLocations.GridMenu))
        End If
        MainTS.Items.AddRange(_LoadedToolbarActionsRootItems.ToArray())
        For Each item In _LoadedMenuActionsRootItems : GridCM.Items.Insert(GridCM.Items.IndexOf(ActionSeparator), item) : Next
        ActionSeparator.Visible = _LoadedMenuActionsRootItems.Count > 0
        SyncToolbar()
    End Sub

    Private Function NewActionItems(location As ActionLocations) As List(Of ToolStripMenuItem)
        Return DataView.AsActionable.Actionables.Where(Function(a) (a.Locations And location) = location).
            Select(Function(a) New ToolStripMenuItem(a.Name, Nothing, AddressOf ActionItem_Click) With {.Tag = a, .ToolTipText = a.Description}).ToList()
    End Function

    ''' <summary>
    ''' Runs the action on each selected row (once without a row when none is selected and it needs
    ''' none), in one transaction of the view, then refreshes the view. Running an action needs a
    ''' licence.
    ''' </summary>
    Private Sub ActionItem_Click(sender As Object, e As EventArgs)
        Dim action = DirectCast(DirectCast(sender, ToolStripItem).Tag, Actionable)
        Try
            LicenceHolder.Holder.IsValidAuthor(True, True)
            Dim rows = action.Parent.GetBaseRows(GetSelectedDataRows().Reverse(), "")
            If rows.Length = 0 AndAlso action.NeedRowSource Then Throw New ArgumentException("Select the rows to run the action on.")
            Dim needConfirmation = Not My.Settings.ACTION_CONFIRM_DELETE_ONLY OrElse action.ActionType = ActionableType.Delete
            If needConfirmation AndAlso MessageBox.Show(String.Format("Do you want to execute action '{0}'?", action.Name), "DalbeTra - Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
            action.Parent.BeginTransaction()
            Try
                ExecuteUserActionLoop(action, If(rows.Length = 0, {CType(Nothing, DataRow)}, rows))
                action.Parent.CommitTransaction()
            Catch
                action.Parent.RollbackTransaction()
                Throw
            End Try
            action.Parent.Refresh(RefreshReason.ValuesModified)
            If My.Settings.ACTION_CONFIRM_COMPLETED Then MessageBox.Show("Action completed.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As WarningException
            MessageBox.Show(ex.Message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            MessageBox.Show("The action failed to execute:" & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the action on the rows in turn. When it needs input, ActionUF asks for its arguments
    ''' first: OK stops after this row, OK + Repeat runs it again on this row, OK + Next and OK + All
    ''' go on with the next rows, keeping the values typed. Cancel stops with a warning (the caller
    ''' rolls back): on several rows "User canceled all." when nothing ran, else how many runs were
    ''' done; on one row "User canceled." when nothing ran, else it returns quietly, so the caller
    ''' commits the repeats done.
    ''' </summary>
    Private Sub ExecuteUserActionLoop(action As Actionable, rows As DataRow())
        Dim choice = DialogResultMultiple.None, index = 0, iterationsNumber = 0
        Do While index < rows.Length
            action.LoadArguments(choice = DialogResultMultiple.None, rows(index), TryCast(_Viewer, DalbeTraMatchViewer)?.GetIdMatch(DataView), False)
            If action.NeedUserInput Then
                Using form As New ActionUF(action, rows.Length - index)
                    If form.ShowDialog(choice) <> DialogResult.OK Then
                        If rows.Length > 1 Then Throw New WarningException(If(iterationsNumber = 0, "User canceled all.", String.Format("User canceled after successful execution on {0} record(s).", iterationsNumber)))
                        If iterationsNumber = 0 Then Throw New WarningException("User canceled.")
                        Return
                    End If
                End Using
            End If
            action.ExecuteAction()
            iterationsNumber += 1
            If choice = DialogResultMultiple.[Stop] Then Exit Do
            If choice <> DialogResultMultiple.OKRepeat Then index += 1
        Loop
    End Sub

#End Region

#Region "Control Layout Suspension"

    Public ReadOnly Property LayoutSuspensionLevel As Integer Implements IDelayControlLayout.LayoutSuspensionLevel
        Get
            Return _LayoutSuspensionLevel
        End Get
    End Property

    Public Sub SuspendControlLayout() Implements IDelayControlLayout.SuspendControlLayout
        _LayoutSuspensionLevel += 1
        If _LayoutSuspensionLevel = 1 Then
            SuspendLayout()
            DGVMultiLevelHeaders.SuspendHeadersLayout()
        End If
    End Sub

    ''' <summary>
    ''' The last resume lays the grid and its headers out again, at once when Apply is set.
    ''' </summary>
    Public Sub ResumeControlLayout(Apply As Boolean) Implements IDelayControlLayout.ResumeControlLayout
        If _LayoutSuspensionLevel = 0 Then Return
        _LayoutSuspensionLevel -= 1
        If _LayoutSuspensionLevel = 0 Then
            DGVMultiLevelHeaders.ResumeHeadersLayout(Apply)
            ResumeLayout(Apply)
        End If
    End Sub

#End Region

End Class
End Namespace
