Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' A node of the DalbeTra tree. A real node shows one host (a project, source, view, layout or
''' board) and keeps the hosts above it; a virtual node is a folder of a virtual path, under the
''' real node that owns the items it holds.
''' </summary>
Public Class DalbeTraTreeNode
    Inherits TreeNode

    Private ReadOnly _Dispatcher As SensDispatcher
    Private ReadOnly _Source As SensDataSource
    Private ReadOnly _View As SensDataView
    Private ReadOnly _Layout As SensLayout
    Private ReadOnly _Board As SensBoard
    Private ReadOnly _IsVirtual As Boolean

    ''' <summary>
    ''' A real node of a project, source, view or layout: the deepest host given is the one shown.
    ''' </summary>
    Public Sub New(dispatcher As SensDispatcher, source As SensDataSource, view As SensDataView, layout As SensLayout)
        _Dispatcher = dispatcher
        _Source = source
        _View = view
        _Layout = layout
        InitializeHost()
    End Sub

    ''' <summary>
    ''' A real node of a board.
    ''' </summary>
    Public Sub New(dispatcher As SensDispatcher, board As SensBoard)
        _Dispatcher = dispatcher
        _Board = board
        InitializeHost()
    End Sub

    ''' <summary>
    ''' A virtual folder holding items of the given project, source or view.
    ''' </summary>
    Public Sub New(folderName As String, dispatcher As SensDispatcher, source As SensDataSource, view As SensDataView)
        MyBase.New(folderName)
        Name = folderName
        _Dispatcher = dispatcher
        _Source = source
        _View = view
        _IsVirtual = True
    End Sub

    Private Sub InitializeHost()
        Dim h = Host(NodeHostType.None)
        Text = h.Name
        Name = Text
        ToolTipText = h.Info
        For Each list In HostLists()
            AddHandler list.ListChanged, AddressOf HostList_ListChanged
        Next
        If TypeOf h Is INotifyPropertyChanged Then AddHandler CType(h, INotifyPropertyChanged).PropertyChanged, AddressOf Host_PropertyChanged
    End Sub

#Region "Hosts"

    Public ReadOnly Property Dispatcher As SensDispatcher
        Get
            Return _Dispatcher
        End Get
    End Property

    Public ReadOnly Property Source As SensDataSource
        Get
            Return _Source
        End Get
    End Property

    Public ReadOnly Property View As SensDataView
        Get
            Return _View
        End Get
    End Property

    Public ReadOnly Property Layout As SensLayout
        Get
            Return _Layout
        End Get
    End Property

    Public ReadOnly Property Board As SensBoard
        Get
            Return _Board
        End Get
    End Property

    Public ReadOnly Property IsVirtual As Boolean
        Get
            Return _IsVirtual
        End Get
    End Property

    ''' <summary>
    ''' The kind of the deepest host of the node; a folder has the kind of the real node it is in.
    ''' </summary>
    Public ReadOnly Property HostType As NodeHostType
        Get
            If _Board IsNot Nothing Then Return NodeHostType.Board
            If _Layout IsNot Nothing Then Return NodeHostType.Layout
            If _View IsNot Nothing Then Return NodeHostType.View
            If _Source IsNot Nothing Then Return NodeHostType.DataSource
            Return NodeHostType.Dispatcher
        End Get
    End Property

    ''' <summary>
    ''' The kind of the items among which the node is ordered: its own kind, or for a folder the
    ''' kind of the items it holds.
    ''' </summary>
    Public ReadOnly Property ContainerType As NodeHostType
        Get
            Return If(_IsVirtual, ChildType(HostType), HostType)
        End Get
    End Property

    ''' <summary>
    ''' The host of the given kind; None gives the node's own host, which a folder has not.
    ''' </summary>
    Public Function Host(type As NodeHostType) As IVirtualizeStructure
        Select Case type
            Case NodeHostType.Dispatcher : Return _Dispatcher
            Case NodeHostType.DataSource : Return _Source
            Case NodeHostType.View : Return _View
            Case NodeHostType.Layout : Return _Layout
            Case NodeHostType.Board : Return _Board
            Case Else
                If _IsVirtual Then Return Nothing
                Return Host(HostType)
        End Select
    End Function

    ''' <summary>
    ''' True when the host is shown by a node below this one.
    ''' </summary>
    Public Function IsHosting(host As IVirtualizeStructure) As Boolean
        If host Is Nothing Then Return False
        For Each n As DalbeTraTreeNode In Nodes
            If Object.Equals(n.Host(NodeHostType.None), host) OrElse n.IsHosting(host) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The hosts of the given kind below this node, through its folders, in the tree's order.
    ''' </summary>
    Public Function GetHosts(type As NodeHostType) As List(Of IVirtualizeStructure)
        Dim hosts As New List(Of IVirtualizeStructure)
        For Each n As DalbeTraTreeNode In Nodes
            If n.IsVirtual Then
                hosts.AddRange(n.GetHosts(type))
            ElseIf n.HostType = type Then
                hosts.Add(n.Host(NodeHostType.None))
            End If
        Next
        Return hosts
    End Function

    ''' <summary>
    ''' The nearest real node above this one.
    ''' </summary>
    Public Function RealParent() As DalbeTraTreeNode
        Dim p = TryCast(Parent, DalbeTraTreeNode)
        While p IsNot Nothing AndAlso p.IsVirtual
            p = TryCast(p.Parent, DalbeTraTreeNode)
        End While
        Return p
    End Function

    ''' <summary>
    ''' Takes the node's host out of what holds it; a project is closed. A folder deletes the
    ''' items it holds.
    ''' </summary>
    Public Sub Delete()
        If _IsVirtual Then
            For Each n In Nodes.OfType(Of DalbeTraTreeNode).ToList()
                n.Delete()
            Next
            Remove()
            Return
        End If
        Select Case HostType
            Case NodeHostType.Dispatcher : CType(TreeView, DalbeTraTree).Controller.CloseProject(_Dispatcher)
            Case NodeHostType.DataSource : _Dispatcher.DataNode.DataSources.Remove(_Source)
            Case NodeHostType.View : _Source.DataViews.Remove(_View)
            Case NodeHostType.Layout : _View.Layouts.Remove(_Layout)
            Case NodeHostType.Board : _Dispatcher.DataNode.Boards.Remove(_Board)
        End Select
    End Sub

#End Region

#Region "Virtual paths"

    ''' <summary>
    ''' The folder path where an item added from this node goes: for a folder, its path from the
    ''' real node including itself; for a real node, the path of the folders it sits in.
    ''' </summary>
    Public ReadOnly Property VirtualSite As String
        Get
            Dim path = FolderPath(TryCast(Parent, DalbeTraTreeNode))
            Return If(_IsVirtual, path & Text & VirtualiseStructure.VIRTUAL_PATH_SEPARATOR, path)
        End Get
    End Property

    Private Shared Function FolderPath(node As DalbeTraTreeNode) As String
        Dim path As String = ""
        While node IsNot Nothing AndAlso node.IsVirtual
            path = node.Text & VirtualiseStructure.VIRTUAL_PATH_SEPARATOR & path
            node = TryCast(node.Parent, DalbeTraTreeNode)
        End While
        Return path
    End Function

    ''' <summary>
    ''' The path of the node in its project, by which the project keeps what is hidden.
    ''' </summary>
    Public ReadOnly Property ProjectPath As String
        Get
            If _IsVirtual Then
                Dim p = RealParent()
                Return If(p Is Nothing, "", p.ProjectPath) & VirtualSite
            End If
            Select Case HostType
                Case NodeHostType.Dispatcher : Return ""
                Case NodeHostType.Board : Return VirtualiseStructure.VirtualSite(_Board)
                Case Else
                    Dim path As String = VirtualiseStructure.VirtualSite(_Source)
                    If _View IsNot Nothing Then path &= VirtualiseStructure.VirtualSite(_View)
                    If _Layout IsNot Nothing Then path &= VirtualiseStructure.VirtualSite(_Layout)
                    Return path
            End Select
        End Get
    End Property

    Public ReadOnly Property IsHiddenPath As Boolean
        Get
            Return _Dispatcher.DataNode.IsHiddenPath(ProjectPath)
        End Get
    End Property

    ''' <summary>
    ''' The folder node for a virtual path below this node, made when missing; an empty path
    ''' gives the node itself.
    ''' </summary>
    Public Function Child(virtualPath As String) As DalbeTraTreeNode
        Dim current As DalbeTraTreeNode = Me
        If String.IsNullOrEmpty(virtualPath) Then Return current
        For Each part In virtualPath.Split(New String() {VirtualiseStructure.VIRTUAL_PATH_SEPARATOR}, StringSplitOptions.RemoveEmptyEntries)
            Dim folder = current.Nodes.OfType(Of DalbeTraTreeNode).FirstOrDefault(Function(n) n.IsVirtual AndAlso n.Text = part)
            If folder Is Nothing Then
                folder = New DalbeTraTreeNode(part, _Dispatcher, _Source, _View)
                current.Nodes.Add(folder)
            End If
            current = folder
        Next
        Return current
    End Function

    ''' <summary>
    ''' Writes the node's name and place back to its host: a name holding separators moves the
    ''' host into those folders. A folder passes its new path on to the hosts below it.
    ''' </summary>
    Public Sub UpdateHostsInfo()
        If _IsVirtual Then
            For Each n As DalbeTraTreeNode In Nodes
                n.UpdateHostsInfo()
            Next
            Return
        End If
        Dim h = Host(NodeHostType.None)
        Dim parts = Name.Split(New String() {VirtualiseStructure.VIRTUAL_PATH_SEPARATOR}, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length > 0 Then h.Name = parts.Last()
        If HostType <> NodeHostType.Dispatcher Then
            h.VirtualPath = VirtualSite & String.Concat(parts.Take(Math.Max(parts.Length - 1, 0)).Select(Function(p) p & VirtualiseStructure.VIRTUAL_PATH_SEPARATOR))
        End If
    End Sub

#End Region

#Region "Host events"

    ''' <summary>
    ''' Raised when a list of items under the node's host changes.
    ''' </summary>
    Public Event HostListChanged(sender As Object, e As ListChangedEventArgs)

    ''' <summary>
    ''' Raised when the node's host changes, such as a source connecting or a view loading data.
    ''' </summary>
    Public Event HostConnectionChanged(sender As Object, e As EventArgs)

    Private Function HostLists() As IEnumerable(Of IBindingList)
        Select Case HostType
            Case NodeHostType.Dispatcher : Return {CType(_Dispatcher.DataNode.DataSources, IBindingList), CType(_Dispatcher.DataNode.Boards, IBindingList)}
            Case NodeHostType.DataSource : Return {CType(_Source.DataViews, IBindingList)}
            Case NodeHostType.View : Return {CType(_View.Layouts, IBindingList)}
            Case Else : Return New IBindingList() {}
        End Select
    End Function

    ''' <summary>
    ''' A node taken out of its tree, as when the tree is rebuilt, stops listening to its host.
    ''' </summary>
    Private Function Detached() As Boolean
        If TreeView IsNot Nothing Then Return False
        For Each list In HostLists()
            RemoveHandler list.ListChanged, AddressOf HostList_ListChanged
        Next
        Dim h = Host(NodeHostType.None)
        If TypeOf h Is INotifyPropertyChanged Then RemoveHandler CType(h, INotifyPropertyChanged).PropertyChanged, AddressOf Host_PropertyChanged
        Return True
    End Function

    Private Sub HostList_ListChanged(sender As Object, e As ListChangedEventArgs)
        If Not Detached() Then RaiseEvent HostListChanged(Me, e)
    End Sub

    Private Sub Host_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
        If Not Detached() Then RaiseEvent HostConnectionChanged(Me, e)
    End Sub

#End Region

End Class
End Namespace
