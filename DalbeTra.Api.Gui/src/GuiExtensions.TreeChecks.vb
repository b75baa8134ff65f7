Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports System.Drawing

Namespace DalbeTra.Api.Gui
Partial Public Module GuiExtensions
    <Extension()>
    Function ToPoint(x As Double, y As Double) As Point
        ' The doubles are converted to Integer by rounding half to even, so 2.5 gives 2 and 3.5
        ' gives 4.
        Return New Drawing.Point(x, y)
    End Function

    <Extension()>
    Function CheckAll(ByVal treeView As TreeView) As Integer
        Dim i As Integer = 0
        ' Descendants with no argument walks every node, parents before children, whatever its
        ' check state.
        For Each node As TreeNode In treeView.Nodes.Descendants
            ' The count is taken before the assignment, so it gives how many nodes changed. For
            ' example, a tree of five nodes with two already checked returns 3.
            If Not node.Checked Then i += 1
            node.Checked = True
        Next
        Return i
    End Function

    <Extension()>
    Function UnCheckAll(ByVal treeView As TreeView) As Integer
        Dim i As Integer = 0
        For Each node As TreeNode In treeView.Nodes.Descendants
            ' The count mirrors CheckAll: it is the number of nodes that were checked before this
            ' call.
            If node.Checked Then i += 1
            node.Checked = False
        Next
        Return i
    End Function

#If False Then ' Another version of Descendants: GuiExtensions.vb's is built.
    <Extension()>
    Iterator Function Descendants(ByVal treeNodeCollection As TreeNodeCollection, Optional ByVal onlyChecked As Boolean = False) As IEnumerable(Of TreeNode)
        For Each node As TreeNode In treeNodeCollection
            If Not onlyChecked OrElse node.Checked Then
                Yield node
            End If
            For Each child In node.Nodes.Descendants(onlyChecked)
                Yield child
            Next
        Next
    End Function
#End If

    <Extension()>
    Function AllChecked(ByVal treeView As TreeView) As Boolean
        ' An empty tree counts as all checked.
        Return (From node As TreeNode In treeView.Nodes.Descendants() Where node.Checked = False).Count = 0
    End Function

    <Extension()>
    Public Sub UnCheckChildren(ByVal node As TreeNode, ByVal uncheck As Boolean)
        ' Only descendants change; the node itself keeps its state.
        For Each child As TreeNode In node.Nodes.Descendants
            ' The flag is inverted for the children: uncheck True clears every descendant, and
            ' False checks them all.
            child.Checked = Not uncheck
        Next
        If Not node.Parent Is Nothing AndAlso Not uncheck Then node.Parent.Checked = uncheck
    End Sub

End Module
End Namespace
