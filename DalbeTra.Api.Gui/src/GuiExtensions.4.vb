' Extension that walks a node collection depth-first, yielding each node before its children.
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Partial Public Module GuiExtensions


    ''' <summary>
    ''' PRocure les nodes enfant recursivement
    ''' </summary>
    <Extension()>
    Public Iterator Function Descendants(ByVal nodes As TreeNodeCollection, Optional ByVal retreiveOnlyChecked As Boolean = False) As IEnumerable(Of TreeNode)
        For Each n As TreeNode In nodes
            ' When filtering, an unchecked node is skipped with its whole subtree, even if some
            ' children are checked.
            If retreiveOnlyChecked AndAlso Not n.Checked Then Continue For
            Yield n
            For Each tn As TreeNode In Descendants(n.Nodes, retreiveOnlyChecked)
                Yield tn
            Next
        Next
    End Function
End Module

End Namespace
