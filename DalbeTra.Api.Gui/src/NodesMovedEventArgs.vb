Namespace DalbeTra.Api.Gui
''' <summary>
''' The nodes that a drag and drop moved, in their new order.
''' </summary>
Public Class NodesMovedEventArgs
    Inherits EventArgs

    Public Sub New(nodes As List(Of TreeNode))
        Me.Nodes = nodes
    End Sub

    Public ReadOnly Property Nodes As List(Of TreeNode)

End Class
End Namespace
