' Keeps a view's row filter in step with hub callers and re-raises each filter change as a hub
' event tagged with the Guid the caller passed. Every call resolves the target filter builder
' through GetRowFilterBuilder, which also subscribes the hub to that builder's FilterChanged. Each
' changing call stores its EventId in _EventId before it calls the builder. The handler then
' raises FilterChanged with that id and clears it. Read-only calls and save/restore leave the id
' untouched.
Imports DalbeTra.Api.Gui
Imports System.Data

Namespace DalbeTra.Api.Gui
    Public Class SelectionFilterHub

#Region "Selection"

        Public Event SelectionChanged(ByVal sender As Object, ByVal e As HubEventArgs)
        ''' <summary>
        ''' Holds the id of the changing call in progress. FilterBuilder_FilterChanged reads it and
        ''' resets it to Guid.Empty.
        ''' </summary>
        Private _EventId As Guid = Guid.Empty
        Public Sub SetSelection(ByVal rows As IEnumerable(Of DataRow), EventId As Guid)
        End Sub

        ''' <summary>
        ''' Overridable, so a subclass can intercept or extend the SelectionChanged notification.
        ''' </summary>
        Protected Overridable Sub OnSelectionChanged(ByVal e As HubEventArgs)
            RaiseEvent SelectionChanged(Me, e)
        End Sub

#End Region 'Selection


#Region "Filter"

        ''' <summary>
        ''' Uses the active layout's builder when the view has a layout, otherwise the view's own
        ''' builder. Removing before adding keeps a single subscription per builder, even though
        ''' every hub method calls this; without the removal, each call would add another handler
        ''' and one change would raise FilterChanged several times.
        ''' </summary>
        Public Function GetRowFilterBuilder(view As SensDataView) As RowFilterBuilder
            Dim builder As RowFilterBuilder
            If view.ActiveLayout IsNot Nothing Then
                builder = view.ActiveLayout.FilterBuilder
            Else
                builder = view.FilterBuilder
            End If
            RemoveHandler builder.FilterChanged, AddressOf FilterBuilder_FilterChanged
            AddHandler builder.FilterChanged, AddressOf FilterBuilder_FilterChanged
            Return builder
        End Function
        Public Sub SetColumnValuesFilter(view As SensDataView, columnName As String, values As String(), included As Boolean, EventId As Guid)
            ' The id is stored before the builder call so that a FilterChanged raised during that
            ' call carries this id.
            _EventId = EventId
            GetRowFilterBuilder(view).SetColumnValuesFilter(columnName, values, included)
        End Sub
        Public Sub RemoveColumnValuesFilter(View As SensDataView, columnName As String, EventId As Guid)
            _EventId = EventId
            GetRowFilterBuilder(View).RemoveColumnValuesFilter(columnName)
        End Sub
        Public Function GetColumnValuesFilter(View As SensDataView, columnName As String) As Object
            Return GetRowFilterBuilder(View).GetColumnValuesFilter(columnName, False)
        End Function
        Public Function HasColumnValuesFilter(View As SensDataView, columnName As String) As Boolean
            Return GetRowFilterBuilder(View).HasColumnValuesFilter(columnName)
        End Function

        Public Sub SetColumnCustomFilter(View As SensDataView, filter As ColumnCustomFilter, EventId As Guid)
            _EventId = EventId
            GetRowFilterBuilder(View).SetColumnCustomFilter(filter)
        End Sub
        Public Sub RemoveColumnCustomFilter(View As SensDataView, columnName As String, EventId As Guid)
            _EventId = EventId
            GetRowFilterBuilder(View).RemoveColumnCustomFilter(columnName)
        End Sub
        Public Function GetColumnCustomFilter(View As SensDataView, columnName As String) As ColumnCustomFilter
            Return GetRowFilterBuilder(View).GetColumnCustomFilter(columnName, False)
        End Function
        Public Function HasColumnCustomFilter(View As SensDataView, columnName As String) As Boolean
            Return GetRowFilterBuilder(View).HasColumnCustomFilter(columnName)
        End Function

        ''' <summary>
        ''' The view's columns are handed to the builder, which uses them to build the search
        ''' filter.
        ''' </summary>
        Public Sub SetSearchRowFilter(view As SensDataView, searchValue As String, EventId As Guid)
            _EventId = EventId
            GetRowFilterBuilder(view).SetSearchRowFilter(view.Columns, searchValue)
        End Sub
        Public Sub ResetSearchRowFilter(view As SensDataView, EventId As Guid)
            _EventId = EventId
            GetRowFilterBuilder(view).ResetSearchRowFilter()
        End Sub

        Public Function GetFilteredColumnNames(View As SensDataView) As String()
            Return GetRowFilterBuilder(View).GetFilteredColumnNames()
        End Function

        Public Sub ResetAll(view As SensDataView, EventId As Guid)
            _EventId = EventId
            GetRowFilterBuilder(view).ResetAll()
        End Sub

        ''' <summary>
        ''' Returns the builder's combined filter text for whichever layout is active when this is
        ''' called.
        ''' </summary>
        Public Function GetCompleteRowFilter(View As SensDataView) As String
            Return GetRowFilterBuilder(View).CompleteRowFilter
        End Function
        ''' <summary>
        ''' Save and restore act on the builder resolved at call time, so a layout switch between
        ''' them targets a different builder.
        ''' </summary>
        Public Sub SaveFilterState(View As SensDataView)
            GetRowFilterBuilder(View).SaveState()
        End Sub
        Public Sub RestoreFilterState(View As SensDataView)
            GetRowFilterBuilder(View).RestoreState()
        End Sub
        ''' <summary>
        ''' Raises first and clears afterwards, so subscribers see the caller's id. A later change
        ''' that no hub call set up then carries Guid.Empty.
        ''' </summary>
        Private Sub FilterBuilder_FilterChanged(ByVal sender As Object, ByVal e As RowFilterChangedEventArgs)
            OnFilterChanged(New HubEventArgs(_EventId))
            _EventId = Guid.Empty
        End Sub
        Public Event FilterChanged(ByVal sender As Object, ByVal e As HubEventArgs)
        Protected Overridable Sub OnFilterChanged(ByVal e As HubEventArgs)
            RaiseEvent FilterChanged(Me, e)
        End Sub
        Private Sub Select3DMatches(ByVal rows As IEnumerable(Of DataRow))
        End Sub
#End Region 'Filter

    End Class

    ''' <summary>
    ''' Carries the Guid of the hub call that caused the event, or Guid.Empty when no call supplied
    ''' one.
    ''' </summary>
    Public Class HubEventArgs
        Inherits EventArgs
        Public Sub New(ByVal id As Guid)
            _Id = id
        End Sub
        Private _Id As Guid
        Public ReadOnly Property Id As Guid
            Get
                Return _Id
            End Get
        End Property
    End Class

End Namespace
