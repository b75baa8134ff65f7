Imports System.Windows.Forms
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
''' <summary>
''' Contains extension methods for the System.Windows.Forms namespace
''' </summary>
Public Module GuiExtensions

    ''' <summary>
    ''' Provides Depth first enumeration of the treenode collection: iterator.
    ''' </summary>
    ''' <param name="Nodes">The start root collection.</param>
    ''' <param name="expanded">If true seeks only in expanded nodes, 
    ''' if false: all sub-nodes.</param>
    ''' <param name="OnlyChecked">if true returns only the checked 
    ''' node.</param>
    ''' <returns>The enumerable node series.</returns>
    <Extension()> Public Iterator Function Descendants(ByVal Nodes As TreeNodeCollection,
                                                       Optional ByVal expanded As Boolean = True, Optional ByVal OnlyChecked As Boolean = False) As IEnumerable(Of TreeNode)

        ' Pre-order: a parent is yielded before its children.
        For Each node As TreeNode In Nodes
            ' An unchecked node is skipped together with its whole subtree, even if some children
            ' are checked.
            If (OnlyChecked = True) AndAlso (node.Checked = False) Then Continue For
            Yield node
            ' With expanded True, a collapsed node is still yielded but its children are not.
            If (expanded AndAlso node.IsExpanded = False) Then Continue For
            For Each n As TreeNode In node.Nodes.Descendants(expanded, OnlyChecked)
                Yield n
            Next
        Next

    End Function

End Module
End Namespace
