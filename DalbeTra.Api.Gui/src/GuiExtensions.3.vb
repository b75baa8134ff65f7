' Adds a recursive pre-order walk over a TreeNodeCollection that yields each parent before its
' children and can limit output to checked nodes.
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Public Module GuiExtensions

    <Extension()> _
    Public Iterator Function Descendants(ByVal treenodes As TreeNodeCollection, Optional ByVal CheckedOnly As Boolean = True) As IEnumerable(Of TreeNode)
        For Each treenode As TreeNode In treenodes
            If Not CheckedOnly OrElse treenode.Checked Then
                Yield treenode
            End If

            ' Children are walked even when their parent was skipped, so checked nodes under
            ' unchecked parents still appear.
            For Each subtreenode In Descendants(treenode.Nodes, CheckedOnly)
                Yield subtreenode
            Next
        Next
    End Function
End Module
End Namespace
