' Event data for a change to the selected tree nodes, holding the kind of change and an array of
' the affected nodes.
Namespace Global.DalbeTra.Api.Gui
Public Class SelectedNodeListChangedEventArgs
    Inherits System.EventArgs

    Public ReadOnly Nodes() As TreeNode
    Public ReadOnly ChangeType As NodeListChangeType = NodeListChangeType.Unknown

    Public Sub New(ByVal nodes As IEnumerable(Of TreeNode), ByVal type As NodeListChangeType)
        Me.Nodes = nodes.ToArray
        Me.ChangeType = type
    End Sub
End Class
End Namespace
