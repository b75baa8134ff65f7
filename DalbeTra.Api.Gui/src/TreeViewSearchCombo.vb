' Provides a searchable check-box tree with a status line, and a tool-strip host that fills it
' with one column's distinct values from a data view. LoadValuesPreview clears the tree and starts
' a BackgroundWorker that builds an ordered NodeCache list. On the UI thread, the completion
' handler keeps that list and adds only the first maxItems nodes. Hovering the tree or typing a
' search then adds the rest. When the owning ContextMenuStrip closes, a hash of view data and
' column is stored, and a later preview with the same hash leaves the tree untouched.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Public Class TreeViewSearchCombo

#Region "Constructors"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public Sub New(checkboxes As Boolean)
        MyBase.New()
        InitializeComponent()
        Me.TreeView.CheckBoxes = checkboxes
    End Sub

#End Region

#Region "SearchCb & Button"

    Private Sub ToggleAllBtn_Click(sender As Object, e As EventArgs) Handles ToggleAllBtn.Click

        ' The new state is the opposite of the first root node's state, so repeated clicks
        ' alternate between all checked and all unchecked. An empty tree gets True.
        Dim newState As Boolean = True

        If TreeView.Nodes.Count > 0 Then
            newState = Not TreeView.Nodes(0).Checked
        End If

        Me.TreeView.SetAllCheckState(newState)

    End Sub

    Private Sub SearchCB_TextChanged(sender As Object, e As EventArgs) Handles SearchCB.TextChanged
        ' This is set before the count below is read, so the count reflects the tree after this
        ' search value.
        Me.TreeView.SearchValue = Me.SearchCB.Text

        If String.IsNullOrEmpty(Me.SearchCB.Text) Then
            ' Empty text shows the icon and fades the panel. A non-empty search shows its count
            ' without starting the fade timer.
            SetStatus("Showing All", True, True)
        Else
            SetStatus(String.Format("{0} match(es)", Me.TreeView.Nodes.Count))
        End If
    End Sub

    Public Event OkClicked(sender As Object, e As EventArgs)
    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        RaiseEvent OkClicked(Me, e)
    End Sub

#End Region

#Region "StatusLabel"

    ''' <summary>
    ''' This timer ticks 2500 ms after the latest fading SetStatus call, and its tick handler stops
    ''' it, so the panel is hidden once.
    ''' </summary>
    Private WithEvents _Timer As New Timer With {.Interval = 2500}
    ''' <summary>
    ''' The text appears at once. Without FadeOut the timer is left as it is, so the text stays
    ''' until a tick that is already pending hides the panel.
    ''' </summary>
    Public Sub SetStatus(Text As String, Optional ShowIcon As Boolean = False, Optional FadeOut As Boolean = False)
        Me.StatusPnl.Visible = True
        Me.LoadingStatusLbl.Text = Text
        StatusImage.Visible = ShowIcon
        If FadeOut Then
            If _Timer.Enabled Then _Timer.Stop()
            _Timer.Start()
        End If
    End Sub
    Private Sub OnTimerTick(sender As Object, e As EventArgs) Handles _Timer.Tick
        _Timer.Stop()
        Me.StatusPnl.Visible = False
    End Sub

#End Region

End Class

<System.Windows.Forms.Design.ToolStripItemDesignerAvailability(System.Windows.Forms.Design.ToolStripItemDesignerAvailability.All)>
Public Class TreeViewSearchComboControlHost
    Inherits ToolStripControlHost

#Region "Constructors"

    Public Sub New()
        MyBase.New(CreateControlInstance())

        ' OK is relayed below. Hovering the tree and editing the search box both call
        ' LoadMoreValues, which adds the values that maxItems held back.
        AddHandler Me.ComboControl.OkClicked, AddressOf TreeViewCombo_OKClicked
        AddHandler Me.TreeView.MouseEnter, AddressOf LoadMoreValues
        AddHandler Me.ComboControl.SearchCB.TextChanged, AddressOf LoadMoreValues
    End Sub

    Public Shared Function CreateControlInstance() As TreeViewSearchCombo
        Dim ctl As New TreeViewSearchCombo(True)
        Return ctl
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' Returns the size already set on the item instead of measuring the hosted control, so the
    ''' tool strip lays the item out at that size.
    ''' </summary>
    Public Overrides Function GetPreferredSize(ByVal constrainingSize As Size) As Size
        Return Me.Size
    End Function

    Public ReadOnly Property TreeView As TreeViewSearch
        Get
            Return Me.ComboControl.TreeView
        End Get
    End Property
    Private ReadOnly Property ComboControl As TreeViewSearchCombo
        Get
            Return CType(Me.Control, TreeViewSearchCombo)
        End Get
    End Property

    Public Property SearchValue As String
        Get
            Return Me.ComboControl.SearchCB.Text
        End Get
        Set(value As String)
            Me.ComboControl.SearchCB.Text = value
        End Set
    End Property

#End Region

#Region "Proxy okClicked"

    Private Sub TreeViewCombo_OKClicked(sender As Object, e As EventArgs)
        ' Without a parent the event is not relayed and there is no drop-down to close.
        If Me.Parent Is Nothing Then Return
        OnOKClicked(New ToolStripItemClickedEventArgs(Me))
        If TypeOf Me.Parent Is ToolStripDropDown Then
            DirectCast(Me.Parent, ToolStripDropDown).Close(ToolStripDropDownCloseReason.ItemClicked)
        End If
    End Sub

    Public Event OKClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)

    Protected Sub OnOKClicked(e As ToolStripItemClickedEventArgs)
        RaiseEvent OKClicked(Me, e)
    End Sub

#End Region

#Region "Update Check"

    Dim _View As SensDataView
    Dim _ColumnName As String
    ' The last loader started; the values of an older one still running are not shown
    Dim _Loader As BackgroundWorker
    Dim _MaxItems As Integer
    Dim _ValuesHash As String
    Private Function ComputeValuesHash() As String
        ' For example, data hash 42 and column Status give "42#Status". A null view leaves the
        ' first part empty.
        Return String.Format("{0}#{1}", _View?.FilteredDataHash, _ColumnName)
    End Function

    Private WithEvents _Owner As ContextMenuStrip
    Protected Overrides Sub OnOwnerChanged(e As EventArgs)
        MyBase.OnOwnerChanged(e)
        ' DirectCast requires the owner to be a ContextMenuStrip or Nothing. Assigning the
        ' WithEvents field moves the Closed handler to the new owner.
        Me._Owner = DirectCast(Me.Owner, ContextMenuStrip)
    End Sub

    Private Sub Owner_Closed() Handles _Owner.Closed
        ' After this, reopening with unchanged view data and column keeps the existing nodes and
        ' checks.
        Me._ValuesHash = Me.ComputeValuesHash()
    End Sub

#End Region

#Region "Loading Columns Values"

    Public Sub LoadValuesPreview(View As SensDataView, ColumnName As String, maxItems As Integer)
        Me._View = View
        Me._ColumnName = ColumnName
        Me._MaxItems = maxItems
        If Me._ValuesHash = Me.ComputeValuesHash() Then Return
        ' Reset so the new cache can be loaded into the tree again. Until it arrives nothing is loaded.
        Me._NodesCache = Nothing
        Me._FullyLoaded = False

        ' ReadWrite Data on UI Thread (not thread-safe)
        Try
            Me.TreeView.BeginUpdate() ' Locks the treeview during clear operation
            Me.TreeView.ClearNodes()
            ' Emptying the search box raises its TextChanged handlers. LoadMoreValues returns at
            ' once because the cache was just set to Nothing.
            Me.SearchValue = ""
        Finally
            Me.TreeView.EndUpdate()
        End Try

        ' Setup status, start getting ColumnValues on another thread
        Me.ComboControl.SetStatus("Loading...")
        Dim loader As New BackgroundWorker
        Me._Loader = loader
        AddHandler loader.DoWork, AddressOf Me.LoadValuesWorker
        AddHandler loader.RunWorkerCompleted, AddressOf Me.LoadValuesCompleted
        loader.RunWorkerAsync()

    End Sub

    ' Executed on BackGroundWorker (not thread-safe)
    Private Sub LoadValuesWorker(sender As Object, e As DoWorkEventArgs)
        Dim clvFilter As ColumnValuesFilter = Me._View.FilterBuilder.GetColumnValuesFilter(Me._ColumnName, False)
        Dim hasFilters As Boolean = clvFilter IsNot Nothing AndAlso clvFilter.HasValues
        Dim columnValues As List(Of String) = Me._View.ColumnDistinctStringValues(Me._ColumnName)
        Dim activeValues As List(Of String) = Me._View.ColumnDistinctActiveStringValues(Me._ColumnName)

        ' Set up structure to receive values on UI thread 
        Dim nodes As New List(Of NodeCache)
        Dim orphanCount As Integer = 0
        For Each value As String In columnValues
            ' With a filter, a value is checked when its membership in the filter list equals
            ' Include: listed values are checked if Include is True and unchecked if it is False.
            ' Without a filter every value is checked.
            Dim node As New NodeCache With {
                    .Name = value,
                    .Checked = If(hasFilters, clvFilter.Values.Contains(value) = clvFilter.Include, True)
                }
            ' Values missing from the active list go to the end. Active ones are inserted before
            ' the first of these, so each group keeps its source order: A active, B not, C active
            ' gives [A], then [A,B], then C at index 2-1=1 for [A,C,B].
            If activeValues.Contains(value) = False Then
                node.Filtered = True
                orphanCount += 1
                nodes.Add(node)
            Else
                ' Insert non-filtered value before filtered values
                nodes.Insert(nodes.Count - orphanCount, node)
            End If

        Next
        e.Result = nodes
    End Sub

    ' Executed on UI thread
    Private Sub LoadValuesCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        Try
            ' A result from a worker that a newer LoadValuesPreview replaced is dropped, though
            ' Finally still disposes that worker.
            If sender IsNot Me._Loader Then Return
            If e.Error Is Nothing AndAlso Not e.Cancelled Then
                Me._NodesCache = DirectCast(e.Result, List(Of NodeCache))
                Me.LoadValuesInTree(Me._MaxItems)
            Else
                Me._NodesCache = Nothing
                Me.ComboControl.SetStatus("Values loading failed", True)
            End If
        Finally
            DirectCast(sender, BackgroundWorker).Dispose()
        End Try
    End Sub

#End Region

#Region "Loading Values from Cache"

    Private _NodesCache As List(Of NodeCache)
    Private _FullyLoaded As Boolean = False
    Private Class NodeCache
        Public Property Name As String
        Public Property Checked As Boolean
        Public Property Filtered As Boolean
    End Class

    Private Sub LoadMoreValues(sender As Object, e As EventArgs)
        ' Integer.MaxValue means no limit, so the tree is rebuilt with every cached value. Once
        ' the tree is full, later events do nothing.
        If Me._FullyLoaded = False Then Me.LoadValuesInTree(max:=Integer.MaxValue)
    End Sub

    Private Sub LoadValuesInTree(max As Integer)
        ' Returns when nothing is cached (load pending, failed or empty) or when the tree already
        ' holds every value.
        If _NodesCache.IsNullOrEmpty OrElse Me._FullyLoaded Then Return

        Try
            Me.TreeView.BeginUpdate()
            Me.TreeView.ClearNodes()
            Me.TreeView.SearchValue = ""
            Me.ComboControl.SetStatus("Loading...")

            Dim i = 0
            For Each ncache As NodeCache In _NodesCache
                ' Stops at max without setting _FullyLoaded. For example, max 100 with 250 cached
                ' shows "Loaded 100 of 250", and a later LoadMoreValues rebuilds all 250.
                If i = max Then
                    Me.ComboControl.SetStatus(String.Format("Loaded {0} of {1}", max, Me._NodesCache.Count), True, True)
                    Return
                End If
                Dim newNode As TreeNode = Me.TreeView.AddStateNode(ncache.Name, True, ncache.Checked)

                If ncache.Filtered Then newNode.ForeColor = SystemColors.ControlDark
                i += 1
            Next
            Me._FullyLoaded = True
            Me.ComboControl.SetStatus("All Loaded", True, True)
        Finally
            ' Runs on every exit, including the early Return, and reapplies the search box text
            ' that was cleared during the rebuild.
            Me.TreeView.SearchValue = Me.SearchValue
            Me.TreeView.EndUpdate()
        End Try
    End Sub

#End Region


End Class
End Namespace
