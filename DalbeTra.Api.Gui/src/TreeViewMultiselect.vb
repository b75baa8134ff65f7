' Extends a styled tree view so that several nodes can be selected at once. Selection is tracked
' in a SelectedNodeList rather than the native single SelectedNode. OnBeforeSelect records the
' anchor node and handles Ctrl-deselect. OnAfterSelect then calls ResolveSelection, which adds,
' toggles or replaces nodes depending on the modifier keys. Every change event from the list
' repaints the affected nodes' colors. Checking a node copies its check state to all selected
' nodes, and a flag stops the resulting AfterCheck events from recursing.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace DalbeTra.Api.Gui

    ''' <summary>
    ''' A control that provides a view of nested, labeled nodes. The multiselect control give the possibility of selecting multiples nodes on the tree.
    ''' </summary>
    Public Class TreeViewMultiselect
        Inherits TreeViewStyled

#Region "Constants"
        ''' <summary>
        ''' WithEvents lets SelectedNodes_ListChanged repaint nodes whenever this list changes.
        ''' </summary>
        Dim WithEvents _SelectedNodes As New SelectedNodeList
        ''' <summary>
        ''' Anchor for Shift range selection; any non-Shift selection and every completed Shift
        ''' selection reset it.
        ''' </summary>
        Dim _FirstNode As TreeNode
        ''' <summary>
        ''' Re-entrancy guard: while True, OnAfterCheck does not spread check states to the selected
        ''' nodes.
        ''' </summary>
        Dim _IsCheckingAll As Boolean = False
#End Region

#Region "Properties"
        ''' <summary>
        ''' Gets the collection of tree nodes that are selected in the tree view. 
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property SelectedNodes As SelectedNodeList
            Get
                Return _SelectedNodes
            End Get
        End Property

        ''' <summary>
        ''' Compares by reference, so only the exact node instances in SelectedNodes count as
        ''' selected.
        ''' </summary>
        Public Overrides Function IsSelectedNode(node As TreeNode) As Boolean
            Return SelectedNodes.Any(Function(n) n Is node)
        End Function

        Protected Overrides Sub OnBeforeSelect(ByVal e As TreeViewCancelEventArgs)
            MyBase.OnBeforeSelect(e)

            ' The modifier test is exact, so Ctrl alone matches here but Ctrl+Shift does not.
            ' Ctrl-clicking a node that is already selected cancels the native selection and
            ' removes the node from the list.
            If Control.ModifierKeys = Keys.Control AndAlso _SelectedNodes.Contains(e.Node) Then
                e.Cancel = True
                _SelectedNodes.Remove(e.Node)
            ElseIf Control.ModifierKeys <> Keys.Shift Then
                ' Plain clicks and Ctrl-clicks move the anchor; Shift-clicks keep it so the range
                ' grows from the same start.
                _FirstNode = e.Node
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            ' Updates the list before base AfterSelect handlers run, so they already see the
            ' resolved selection.
            ResolveSelection(e.Node)
            MyBase.OnAfterSelect(e)
        End Sub

        Protected Sub ResolveSelectionToClickedNode()
            ' Applies the current modifier keys to ClickedNode, but only when that node is not
            ' already in the selection.
            If ClickedNode IsNot Nothing AndAlso Not IsSelectedNode(ClickedNode) Then
                ResolveSelection(ClickedNode)
            End If
        End Sub

        Private Sub ResolveSelection(ToNode As TreeNode)
            Select Case Control.ModifierKeys
                Case Keys.Control
                    If Not _SelectedNodes.Contains(ToNode) Then
                        _SelectedNodes.Add(ToNode)
                    Else
                        _SelectedNodes.Remove(ToNode)
                    End If
                ' Shift selects a range from the anchor to ToNode. If there is no anchor yet,
                ' ToNode becomes its own anchor and only it is added.
                Case Keys.Shift
                    Dim addList As New Queue(Of TreeNode)
                    If _FirstNode Is Nothing Then _FirstNode = ToNode
                    Dim currNode = _FirstNode
                    Dim toNde = ToNode
                    ' Checks for an ancestor relationship in one direction, then the other. After
                    ' a swap, currNode is the upper node and toNde the lower one.
                    Dim IsAC = ToNode.IsAncestorOrSelf(_FirstNode)

                    If Not IsAC Then
                        IsAC = currNode.IsAncestorOrSelf(toNde)
                        If IsAC Then
                            Dim oldvar = currNode
                            currNode = toNde
                            toNde = oldvar
                        End If
                    End If

                    If IsAC Then
                        Dim cNode As TreeNode = toNde
                        ' Walks up from the lower node through each parent until it passes the
                        ' upper node, queuing every node on that path that is not yet selected.
                        Do While cNode IsNot currNode.Parent
                            If Not _SelectedNodes.Contains(cNode) Then
                                addList.Enqueue(cNode)
                            End If
                            cNode = cNode.Parent
                        Loop
                    Else
                        ' Same-level case: both nodes are roots, or toNde is a child of currNode's
                        ' parent.
                        If (currNode.Parent Is Nothing AndAlso toNde.Parent Is Nothing) OrElse (currNode.Parent IsNot Nothing AndAlso currNode.Parent.Nodes.Contains(toNde)) Then

                            Dim currIndex = currNode.Index
                            Dim toIndex = toNde.Index

                            ' Orders the endpoints so the walk goes forward. For example, with an
                            ' anchor at index 4 and a click at index 1, the two swap and the nodes
                            ' at indices 1 to 4 are visited.
                            If toIndex < currIndex Then
                                Dim oldvar = currNode
                                currNode = toNde
                                toNde = oldvar

                                currIndex = currNode.Index
                                toIndex = toNde.Index
                            End If

                            Dim cNode As TreeNode = currNode
                            Do While Not currIndex > toIndex
                                If Not _SelectedNodes.Contains(cNode) Then
                                    addList.Enqueue(cNode)
                                End If
                                cNode = cNode.NextNode
                                currIndex += 1
                            Loop
                        Else
                            ' Unrelated nodes on different branches: only the two endpoints are
                            ' added, not the nodes between them.
                            If Not _SelectedNodes.Contains(currNode) Then
                                addList.Enqueue(currNode)
                            End If
                            If Not _SelectedNodes.Contains(toNde) Then
                                addList.Enqueue(toNde)
                            End If
                        End If
                    End If

                    _SelectedNodes.AddRange(addList, False)
                    ' After the range is added, the clicked node becomes the anchor for the next
                    ' Shift-click.
                    _FirstNode = ToNode
                ' Without an exact Ctrl or Shift modifier, including Ctrl+Shift, the selection is
                ' replaced by ToNode alone.
                Case Else
                    If Not _SelectedNodes.IsNullOrEmpty() Then
                        _SelectedNodes.Clear()
                    End If
                    _SelectedNodes.Add(ToNode)
            End Select
        End Sub

        ''' <summary>
        ''' Cancel the selection of all nodes.
        ''' </summary>
        Public Sub ClearSelection()
            ' Clears the multiselect list and the native SelectedNode, and also resets the clicked
            ' and right-clicked node tracking.
            SelectedNodes.Clear()
            SelectedNode = Nothing
            ClearClickedNode()
            ClearRightClickedNode()
        End Sub

        Private Sub SelectedNodes_ListChanged(sender As Object, e As SelectedNodeListChangedEventArgs) Handles _SelectedNodes.SelectedNodeListChanged
            ' Nodes reported as Added are painted with the selected colors. Any other change type
            ' paints them back to the control's own colors.
            OnPaintNodeState(e.Nodes, e.ChangeType = NodeListChangeType.Added)
        End Sub

        Protected Overridable Sub OnPaintNodeState(ByVal nodes As IEnumerable(Of TreeNode), ByVal selected As Boolean)
            PaintNodeState(nodes, selected)
        End Sub

        Private Sub PaintNodeState(nodes As IEnumerable(Of TreeNode), selected As Boolean)
            Dim bgColor As Color
            Dim fgColor As Color

            If selected Then
                If UseExplorerTheme Then
                    ' An alpha of 0 makes this background fully transparent under the Explorer
                    ' theme. Only the default theme uses the system highlight colors.
                    bgColor = Color.FromArgb(0, 206, 232, 255)
                    fgColor = ForeColor
                Else
                    bgColor = SystemColors.Highlight
                    fgColor = SystemColors.HighlightText
                End If
            Else
                bgColor = BackColor
                fgColor = ForeColor
            End If

            For Each node In nodes
                node.BackColor = bgColor
                node.ForeColor = fgColor
            Next
        End Sub

        Protected Overrides Sub OnAfterCheck(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterCheck(e)

            ' Setting node.Checked below raises AfterCheck again; this early return stops the
            ' change from cascading.
            If _IsCheckingAll Then Return

            Try
                _IsCheckingAll = True

                ' Copies the check state of the node the user toggled onto every selected node.
                For Each node In SelectedNodes
                    node.Checked = e.Node.Checked
                Next
            Finally
                _IsCheckingAll = False
            End Try
        End Sub

        ''' <summary>
        ''' Returns an array of string representing the text of all nodes checked
        ''' </summary>
        Public Overridable Function GetCheckedNodesText(Checked As Boolean) As String()
            ' Looks only at top-level nodes. For example, passing False returns the text of every
            ' unchecked root node.
            Return Nodes.Cast(Of Object).Select(Function(n) CType(n, TreeNode)).Where(Function(n) n.Checked = Checked).Select(Function(n) n.Text).ToArray()
        End Function

        Public Sub SetAllCheckState(check As Boolean)
            Try
                _IsCheckingAll = True
                ' Only root nodes are set. The guard stops each change from spreading to the
                ' selected nodes.
                For Each checkNode As TreeNode In Me.Nodes
                    checkNode.Checked = check
                Next
            Finally
                _IsCheckingAll = False
            End Try
        End Sub
#End Region

    End Class

End Namespace
