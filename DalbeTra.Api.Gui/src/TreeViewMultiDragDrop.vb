Namespace DalbeTra.Api.Gui
''' <summary>
''' A multi-select tree whose selected nodes can be dragged to another place: dropped on the
''' upper or lower edge of a node they go before or after it, dropped on its middle they become
''' its last children. Derived trees tell which drops are valid.
''' </summary>
Public Class TreeViewMultiDragDrop
    Inherits TreeViewMultiselect

    Private Enum DropPlace
        Before
        Into
        After
    End Enum

    Public Sub New()
        AllowDrop = True
    End Sub

    Public Event NodesMoved(sender As Object, e As NodesMovedEventArgs)

    ''' <summary>
    ''' Whether the nodes may be placed among the children of parentNode (Nothing for the roots).
    ''' </summary>
    Protected Overridable Function IsValidDrop(parentNode As TreeNode, draggednodes As List(Of TreeNode)) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Whether the nodes may be dropped on node to become its children.
    ''' </summary>
    Protected Overridable Function AcceptChildDrop(node As TreeNode, draggednodes As List(Of TreeNode)) As Boolean
        Return True
    End Function

    Protected Overridable Sub OnNodesMoved(e As NodesMovedEventArgs)
        RaiseEvent NodesMoved(Me, e)
    End Sub

    Protected Overrides Sub OnItemDrag(e As ItemDragEventArgs)
        MyBase.OnItemDrag(e)
        If e.Button <> MouseButtons.Left Then Return
        Dim node = CType(e.Item, TreeNode)
        Dim dragged = If(IsSelectedNode(node), SelectedNodes.ToList(), New List(Of TreeNode) From {node})
        DoDragDrop(dragged, DragDropEffects.Move)
    End Sub

    Private Function GetDraggedNodes(data As IDataObject) As List(Of TreeNode)
        Return TryCast(data.GetData(GetType(List(Of TreeNode))), List(Of TreeNode))
    End Function

    ''' <summary>
    ''' The target node and the place of the drop at a screen point, or Nothing when the drop is
    ''' not allowed there.
    ''' </summary>
    Private Function GetDropTarget(screenPoint As Point, dragged As List(Of TreeNode), ByRef place As DropPlace) As TreeNode
        If dragged Is Nothing OrElse dragged.Count = 0 Then Return Nothing
        Dim pt = PointToClient(screenPoint)
        Dim target = GetNodeAt(pt)
        If target Is Nothing Then Return Nothing
        ' No node goes before, after or into itself or one of its own descendants.
        If dragged.Any(Function(d) target.IsAncestorOrSelf(d)) Then Return Nothing
        Dim quarter = target.Bounds.Height \ 4
        If pt.Y < target.Bounds.Top + quarter Then
            place = DropPlace.Before
        ElseIf pt.Y > target.Bounds.Bottom - quarter Then
            place = DropPlace.After
        Else
            place = DropPlace.Into
        End If
        If place = DropPlace.Into Then
            If AcceptChildDrop(target, dragged) Then Return target
            Return Nothing
        End If
        If IsValidDrop(target.Parent, dragged) Then Return target
        Return Nothing
    End Function

    Protected Overrides Sub OnDragOver(e As DragEventArgs)
        MyBase.OnDragOver(e)
        Dim place As DropPlace
        e.Effect = If(GetDropTarget(New Point(e.X, e.Y), GetDraggedNodes(e.Data), place) Is Nothing, DragDropEffects.None, DragDropEffects.Move)
    End Sub

    Protected Overrides Sub OnDragDrop(e As DragEventArgs)
        MyBase.OnDragDrop(e)
        Dim place As DropPlace
        Dim dragged = GetDraggedNodes(e.Data)
        Dim target = GetDropTarget(New Point(e.X, e.Y), dragged, place)
        If target Is Nothing Then Return

        Dim parentNodes As TreeNodeCollection
        Dim index As Integer
        If place = DropPlace.Into Then
            parentNodes = target.Nodes
            index = target.Nodes.Count
        Else
            parentNodes = If(target.Parent Is Nothing, Nodes, target.Parent.Nodes)
            index = target.Index + If(place = DropPlace.After, 1, 0)
        End If

        ' The nodes keep their order in the tree, and each one taken out before the insertion
        ' point moves that point up by one.
        Dim ordered = dragged.OrderBy(Function(n) n.FullPath.Length).ThenBy(Function(n) n.Index).ToList()
        BeginUpdate()
        Try
            For Each node In ordered
                If node.Parent Is target.Parent AndAlso place <> DropPlace.Into AndAlso node.Index < index Then index -= 1
                node.Remove()
                parentNodes.Insert(index, node)
                index += 1
            Next
        Finally
            EndUpdate()
        End Try
        OnNodesMoved(New NodesMovedEventArgs(ordered))
    End Sub

End Class
End Namespace
