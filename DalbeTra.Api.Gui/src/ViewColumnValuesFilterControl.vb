' Shows the distinct values of one column of a SensDataView as checkable tree nodes, lets the user
' narrow them with a search box, and writes the result back to the view as a column values filter.
' LoadValuesPreview starts a BackgroundWorker that builds a list of per-value states off the UI
' thread. The completion handler stores that list and fills the tree up to a cap, and
' LoadAllValues later adds the rest from the same list. ApplyViewFilter reads the tree's check
' states into the view's FilterBuilder. A status panel with a fade-out timer reports progress, and
' an application-wide message filter drives a drag-to-resize grip.
Imports System.ComponentModel
Namespace DalbeTra.Api.Gui
Public Class ViewColumnValuesFilterControl
    Implements IMessageFilter

    ''' <summary>
    ''' Holds one distinct column value and whether its node starts checked. Filtered is set when
    ''' the value is absent from the view's active values, and such a node is greyed.
    ''' </summary>
    Private Class NodeFilterState
        Public Property Name As String
        Public Property [Checked] As Boolean
        Public Property Filtered As Boolean
    End Class
    ' The view we'll be generating the filter for
    Private _View As SensDataView
    ' The name of the column we are filtering
    Private _ColumnName As String
    ' The last worker started; the values of an older one still running are not shown
    Private _Worker As BackgroundWorker
    ' Maximum number of items to show in the preview
    Private _MaxItems As Integer
    ' Validator saving and restoring view column values statet
    Private _ValuesState As String

    ''' <summary>
    ''' Every value state in display order, as produced by the worker. It is Nothing while a load is
    ''' pending, and LoadValuesInTree rebuilds the tree from it.
    ''' </summary>
    Private _NodesStates As List(Of NodeFilterState)
    ''' <summary>
    ''' True once every state in _NodesStates has a node. While it is set, LoadAllValues and
    ''' LoadValuesInTree do nothing until the next reload.
    ''' </summary>
    Private _FullyLoaded As Boolean = False
    ''' <summary>
    ''' Width and height in pixels of the drawn resize grip bitmap.
    ''' </summary>
    Private GRIP_SIZE As Integer = 15

    ''' <summary>
    ''' Registers this control as an application message filter through InitializeResizable so the
    ''' grip can be dragged.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeResizable()
        Me.TreeView.CheckOnClik = True
    End Sub

    Public Sub New(checkboxes As Boolean)
        MyBase.New()
        InitializeComponent()
        InitializeResizable()
        ' Only this overload changes the tree's checkbox setting; the parameterless one leaves it
        ' as initialized.
        Me.TreeView.CheckBoxes = checkboxes
        Me.TreeView.CheckOnClik = True
    End Sub

#Region "Keyboard input capture for Searchbox Autofocus"
    ''' <summary>
    ''' When the search box is hidden, a key that maps to a character starts a search with it.
    ''' Setting the text fires SearchCB_TextChanged, which reveals and focuses the box with the
    ''' caret after that character, so later keys go straight into it. The key is still passed on to
    ''' base processing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        If Not Me.SearchCB.Visible Then
            Dim NewInput As String = keyData.ToCasedChar(Control.ModifierKeys)
            If Not String.IsNullOrEmpty(NewInput) Then
                Me.SearchValues(NewInput)
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region


#Region "Search related methods"


    ''' <summary> Used to start searching silmutaneously </summary>
    ''' <param name="SearchText">the string based to look for</param>
    Public Sub SearchValues(SearchText As String)
        ' Empty text is ignored, so this can start or replace a search but never clear it.
        If Not String.IsNullOrEmpty(SearchText) Then
            Me.SearchCB.Text = SearchText
        End If
    End Sub

    ''' <summary>
    ''' The match count is the tree's node count read right after SearchValue is assigned. An empty
    ''' search shows a fading "Showing All" status with an icon; a non-empty one shows a count that
    ''' stays until replaced.
    ''' </summary>
    Private Sub SearchCB_TextChanged(sender As Object, e As EventArgs) Handles SearchCB.TextChanged
        Me.TreeView.SearchValue = Me.SearchCB.Text

        If String.IsNullOrEmpty(Me.SearchCB.Text) Then
            SetStatus("Showing All", True, True)
        Else
            SetStatus(String.Format("{0} match(es)", Me.TreeView.Nodes.Count), False, False)
            If Not Me.SearchCB.Visible Then
                Me.SearchCB.SelectionStart = Me.SearchCB.Text.Length
                Me.SearchCB.SelectionLength = 0
                Me.SearchCB.Visible = True
                Me.SearchCB.Focus()
            End If
        End If

        ' The select-results button appears only during a search and is usable only while at least
        ' one node remains.
        Me.SelectResultBtn.Visible = Me.SearchCB.Text <> ""
        Me.SelectResultBtn.Enabled = Me.TreeView.Nodes.Count > 0
    End Sub

    Private Sub CheckAllBtn_Click(sender As Object, e As EventArgs) Handles CheckAllBtn.Click
        Me.TreeView.SetAllCheckState(True, True)
    End Sub


    Private Sub UncheckAllBtn_Click(sender As Object, e As EventArgs) Handles UncheckAllBtn.Click
        Me.TreeView.SetAllCheckState(True, False)
    End Sub

    ''' <summary>
    ''' Hiding the box also clears its text, which through TextChanged resets SearchValue and hides
    ''' the select-results button.
    ''' </summary>
    Private Sub SearchToggleBtn_Click(sender As Object, e As EventArgs) Handles SearchToggleBtn.Click
        If Me.SearchCB.Visible Then
            Me.SearchCB.Visible = False
            Me.SearchCB.Text = ""
        Else
            Me.SearchCB.Visible = True
            Me.SearchCB.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An empty search box is hidden when focus leaves it, so the next typed key can reopen it via
    ''' ProcessCmdKey.
    ''' </summary>
    Private Sub SearchCB_Leave(sender As Object, e As EventArgs) Handles SearchCB.Leave
        If Me.SearchCB.Text = "" Then
            Me.SearchCB.Hide()
        End If
    End Sub

    Private Sub ViewColumnValuesFilterControl_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If SearchCB.Text = "" Then
            Me.SearchCB.Hide()
        End If
    End Sub

    Private Sub SearchCB_PressEnter(sender As Object, e As KeyEventArgs) Handles SearchCB.KeyDown
        ' Enter with no remaining nodes does nothing, so an empty result can't be confirmed.
        If e.KeyCode = Keys.Enter AndAlso Me.TreeView.Nodes.Count > 0 Then
            ValidateFilteredSelection()
        End If
    End Sub

    Private Sub SelectResultBtn_Click(sender As Object, e As EventArgs) Handles SelectResultBtn.Click
        ValidateFilteredSelection()
    End Sub

    ''' <summary>
    ''' Calls SetAllCheckState with False, False before the same True, True call the check-all
    ''' button uses, then raises SelectionValidated. Enter and the select-results button both take
    ''' this path.
    ''' </summary>
    Private Sub ValidateFilteredSelection()
        Me.TreeView.SetAllCheckState(False, False)
        Me.TreeView.SetAllCheckState(True, True)
        OnSelectionValidated(EventArgs.Empty)
    End Sub

#End Region

#Region "Ok event handling"
    ''' <summary>
    ''' Raised on OK, Enter or the select-results button. ApplyViewFilter is not called here; it
    ''' runs only when called from outside.
    ''' </summary>
    Public Event SelectionValidated(sender As Object, e As EventArgs)

    Protected Overridable Sub OnSelectionValidated(e As EventArgs)
        RaiseEvent SelectionValidated(Me, e)
    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        OnSelectionValidated(e)
    End Sub

#End Region

#Region "Status Related Methods"

    ''' <summary>
    ''' Drives the fade-out: 2500 ms after the last fading status, a single tick hides the status
    ''' panel.
    ''' </summary>
    Private WithEvents _Timer As New Timer() With {.Interval = 2500}

    Public Sub SetStatus(Text As String, Optional ShowIcon As Boolean = False, Optional FadeOut As Boolean = False)
        Me.StatusPnl.Visible = True
        Me.LoadingStatusLbl.Text = Text
        Me.StatusImage.Visible = ShowIcon
        ' Stopping a running timer before Start restarts the full interval, so each new fading
        ' message gets 2.5 seconds. Non-fading calls leave a running timer alone, so a pending
        ' tick can still hide their message.
        If FadeOut Then
            If _Timer.Enabled Then
                _Timer.Stop()
            End If
            _Timer.Start()
        End If
    End Sub

    Private Sub OnTimerTick(sender As Object, e As EventArgs) Handles _Timer.Tick
        _Timer.Stop()
        Me.StatusPnl.Visible = False
    End Sub

#End Region

#Region "Values Loading"

    Private Function GetValuesState() As String
        ' The key joins the view's filtered data hash and the column: hash H and column City give
        ' "H#City". With no view, the hash part is empty, giving "#City".
        Return String.Format("{0}#{1}", _View?.FilteredDataHash, Me._ColumnName)
    End Function

    Public Sub SaveValuesState()
        _ValuesState = GetValuesState()
    End Sub

    ''' <summary>
    ''' Starts loading the values to preview, must be called before saving
    ''' </summary>
    ''' <param name="View">the view to be analysed</param>
    ''' <param name="ColumnName">the column name which contains the values to be loaded</param>
    ''' <param name="maxItems">the maximum number of values displayed until LoadAllValues() is called</param>
    ''' <remarks>Reloads the values if no previously saved</remarks>
    Public Sub LoadValuesPreview(View As SensDataView, ColumnName As String, maxItems As Integer)

        _View = View
        _ColumnName = ColumnName
        _MaxItems = maxItems

        ' Skips reloading when the data hash and column match the key stored by the last
        ' SaveValuesState, which keeps the tree and its check states. _ValuesState starts as
        ' Nothing and the key always contains "#", so the first call always loads.
        If _ValuesState = GetValuesState() Then
            Return
        End If

        Try
            Me.TreeView.BeginUpdate()
            Me.TreeView.ClearNodes()
            Me.SearchCB.Text = ""
        Finally
            Me.TreeView.EndUpdate()
        End Try

        SetStatus("Loading...")

        _FullyLoaded = False
        _NodesStates = Nothing

        ' Each call creates a new worker and replaces _Worker, so LoadValuesCompleted discards the
        ' completions of earlier workers.
        Dim worker As New BackgroundWorker
        _Worker = worker
        AddHandler worker.DoWork, AddressOf LoadValuesWorker
        AddHandler worker.RunWorkerCompleted, AddressOf LoadValuesCompleted
        worker.RunWorkerAsync()

    End Sub

    ' Runs in separated thread to load Values with DB request and internal processing
    Private Sub LoadValuesWorker(sender As Object, e As DoWorkEventArgs)

        ' Runs on the worker thread and reads _View and _ColumnName at the time it runs, not at
        ' the time it was started.
        Dim filter As ColumnValuesFilter = _View.FilterBuilder.GetColumnValuesFilter(_ColumnName, False)
        Dim isfiltered As Boolean = (Not filter Is Nothing) AndAlso filter.HasValues
        Dim columnValues As List(Of String) = _View.ColumnDistinctStringValues(_ColumnName)
        Dim activeValues As List(Of String) = _View.ColumnDistinctActiveStringValues(_ColumnName)

        Dim lstRes As New List(Of NodeFilterState)()
        Dim inactive As Integer = 0
        Dim lstOrdered As New List(Of String)

        For Each value As String In columnValues
            ' Without a filter that has values, every value starts checked. Otherwise a value is
            ' checked when its membership in the filter list equals Include. With Include True and
            ' values {A}, A is checked and B is not; with Include False, A is unchecked and B is
            ' checked.
            Dim nodeFilterState As New NodeFilterState With
            {
                .Name = value,
                .Checked = If(isfiltered, filter.Values.Contains(value) = filter.Include, True)
            }
            ' Inactive values are appended at the end. Active ones are inserted just before the
            ' inactive block, so active values keep their order and all come first. For a, x, b
            ' with x inactive: a goes to 0, x is appended, b goes to 2 - 1 = 1, giving a, b, x.
            If Not activeValues.Contains(value) Then
                nodeFilterState.Filtered = True
                inactive = inactive + 1
                lstRes.Add(nodeFilterState)
            Else
                lstRes.Insert(lstRes.Count - inactive, nodeFilterState)
            End If
        Next
        e.Result = lstRes
    End Sub

    ' Runs in main thread to display loaded values
    Private Sub LoadValuesCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        Try
            ' A worker that is no longer _Worker belongs to a superseded load, so its result is
            ' dropped. The Finally still disposes every worker.
            If e.Cancelled OrElse sender IsNot _Worker Then
                Exit Sub
            End If
            If Not e.Error Is Nothing Then
                ' The failure status has no fade-out, so it stays visible, and _NodesStates stays
                ' Nothing.
                SetStatus("Values loading failed", True)
                Exit Sub
            End If
            _NodesStates = e.Result
            LoadValuesInTree(_MaxItems)
        Finally
            CType(sender, BackgroundWorker).Dispose()
        End Try
    End Sub

    Private Sub LoadValuesInTree(max As Integer)

        If _NodesStates.IsNullOrEmpty OrElse _FullyLoaded Then
            Exit Sub
        End If

        Try
            Me.TreeView.BeginUpdate()
            Me.TreeView.ClearNodes()
            Me.SearchCB.Text = ""

            SetStatus("Loading...")
            Dim i As Integer = 0

            ' The tree is always rebuilt from the first state, and the cap is checked before each
            ' node is added. With 250 values and max 100, it stops after 100 nodes, shows "Loaded
            ' 100 of 250" and leaves _FullyLoaded False. With exactly 100 values, the loop ends
            ' normally and marks everything loaded. The Finally runs EndUpdate on the early exit
            ' too.
            For Each state As NodeFilterState In _NodesStates
                If i = max Then
                    SetStatus(String.Format("Loaded {0} of {1}", max, _NodesStates.Count), True, True)
                    Exit Sub
                End If
                Dim node As TreeNode = Me.TreeView.AddStateNode(state.Name, True, state.Checked)
                If state.Filtered Then
                    node.ForeColor = SystemColors.ControlDark
                End If
                i = i + 1
            Next
            _FullyLoaded = True
            SetStatus("All Loaded", True, True)
        Finally
            Me.TreeView.EndUpdate()
        End Try

    End Sub

    Public Sub LoadAllValues()
        If _FullyLoaded Then
            Exit Sub
        End If
        ' The counter never reaches Integer.MaxValue, so the whole list is added. The tree is
        ' cleared first, and nodes take their checked state from the stored states.
        LoadValuesInTree(Integer.MaxValue)
    End Sub

#End Region

#Region "Filters Methods"

    Public Sub ApplyViewFilter()
        If _View Is Nothing Then
            Exit Sub
        End If
        ' The first list is used with False when it holds fewer than half the nodes; otherwise the
        ' second list is used with True, so the shorter form is stored. The division is floating
        ' point: with 9 nodes, 4 entries pass since 4 < 4.5. An empty first list removes the
        ' column's filter.
        Dim checked As String() = Me.TreeView.GetStateNodesText(False, False)
        If checked.Count > 0 Then
            If checked.Count < (Me.TreeView.NodesCount(False) / 2) Then
                _View.FilterBuilder.SetColumnValuesFilter(_ColumnName, checked, False, False)
            Else
                _View.FilterBuilder.SetColumnValuesFilter(_ColumnName, Me.TreeView.GetStateNodesText(False, True), True, False)
            End If
        Else
            _View.FilterBuilder.RemoveColumnValuesFilter(_ColumnName)
        End If

    End Sub

#End Region

#Region "Resizable"

    Private _IsResizing As Boolean = False
    ''' <summary>
    ''' Last mouse position during a drag, in screen coordinates.
    ''' </summary>
    Private _ResizeAnchor As Point


    Private Sub SetResizeButtonImage()
        Dim resizeBmp As New Bitmap(GRIP_SIZE, GRIP_SIZE)
        Dim gr As Graphics = Graphics.FromImage(resizeBmp)
        ControlPaint.DrawSizeGrip(gr, Color.White, 0, 0, GRIP_SIZE, GRIP_SIZE)
        Me.GripPB.Image = resizeBmp
    End Sub


    Private Sub InitializeResizable()
        ' The filter is application-wide, so PreFilterMessage sees messages bound for every window
        ' of the application, not only this control.
        Application.AddMessageFilter(Me)
        SetResizeButtonImage()
    End Sub

    Private Sub TermniateResizable()
        Application.RemoveMessageFilter(Me)
    End Sub

    Private Const WM_MOUSEMOVE As Integer = &H200
    Private Const WM_LBUTTONDOWN As Integer = &H201
    Private Const WM_LBUTTONUP As Integer = &H202
    Private Const WM_MOUSELEAVE As Integer = &H2A3

    Private Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        If m.Msg = WM_LBUTTONDOWN Then

            ' The grip's bounds are in this control's client coordinates, so the screen mouse
            ' position is converted before the test. A press elsewhere does not start a drag.
            If New Rectangle(Me.GripPB.Location, Me.GripPB.Size).Contains(Me.PointToClient(Control.MousePosition)) Then
                _IsResizing = True
                _ResizeAnchor = Control.MousePosition
            End If

        ElseIf m.Msg = WM_LBUTTONUP OrElse m.Msg = WM_MOUSELEAVE Then
            ' A release or mouse-leave in any window ends the drag.
            _IsResizing = False

        ElseIf _IsResizing AndAlso m.Msg = WM_MOUSEMOVE Then
            Dim newAnchor As Point = Control.MousePosition
            ' Size grows by the movement since the previous message, and then the anchor moves to
            ' the new point, so deltas are not counted twice. Moving from (100,100) to (110,95)
            ' adds 10 to the width and takes 5 from the height.
            Me.Height = Me.Height + (newAnchor.Y - _ResizeAnchor.Y)
            Me.Width = Me.Width + (newAnchor.X - _ResizeAnchor.X)
            _ResizeAnchor = newAnchor
        ElseIf m.Msg = 260 AndAlso Control.ModifierKeys AndAlso Me.SearchCB.Visible Then
            Return True
        End If
        Return False
    End Function

#End Region


End Class
End Namespace
