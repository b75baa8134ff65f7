' Mirrors the pages of a linked TablessControl as a tree and keeps the selection in step both
' ways. UpdateTabTree rebuilds every node from TabPages. Pages with a non-empty Tag text are
' grouped under a parent node keyed by that text, and each page node holds its TabPage in Tag.
' Selecting a page node selects the page, and the control's SelectedIndexChanged selects the
' matching node; _isSyncingTabSelect stops each side from re-entering the other. Controls added to
' or removed from the tab control trigger a rebuild, and page TextChanged handlers keep node texts
' current.
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace DalbeTra.Api


Public Class TablessControlTree
    Inherits TreeViewStyled

    ''' <summary>
    ''' Page nodes of the current build, kept so their pages' TextChanged handlers can be detached
    ''' before the next rebuild.
    ''' </summary>
    Private _tabbedNodes As New List(Of TreeNode)

    ''' <summary>
    ''' Regular-style font shared by the page nodes of the current build.
    ''' </summary>
    Private _regularFont As Font

    Public Sub UpdateTabTree()
        For Each n As TreeNode In _tabbedNodes
            ' Without this, replaced pages would keep calling TabRenamed and each rebuild would
            ' stack another subscription.
            RemoveHandler CType(n.Tag, TabPage).TextChanged, AddressOf TabRenamed
        Next
        _tabbedNodes.Clear()

        Me.Nodes.Clear()
        ' The old font is disposed only after Nodes.Clear, so no remaining node still uses it.
        _regularFont?.Dispose()
        _regularFont = New Font(Me.Font, FontStyle.Regular)
        Dim nodeToSelect As TreeNode = Nothing
        If LinkedTabControl IsNot Nothing Then
            For Each page As TabPage In LinkedTabControl.TabPages
                Dim node As TreeNode
                Dim id As String = page.Tag?.ToString()
                If Not String.IsNullOrEmpty(id) Then
                    Dim parentNode As TreeNode

                    ' Group nodes are keyed by id and shown with a leading space, so two pages
                    ' tagged "A" end up as children of one node " A". Group nodes get no Tag,
                    ' which OnBeforeSelect relies on.
                    If Not Nodes.ContainsKey(id) Then
                        parentNode = Nodes.Add(id, String.Format(" {0}", id))
                    Else
                        parentNode = Nodes.Find(id, False)(0)
                    End If

                    node = parentNode.Nodes.Add(page.Text, page.Text)
                Else
                    node = Nodes.Add(page.Text, page.Text)
                End If

                ' if we create nodes then set the font correctly
                node.NodeFont = _regularFont
                node.Tag = page
                AddHandler page.TextChanged, AddressOf TabRenamed
                _tabbedNodes.Add(node)

                If LinkedTabControl.SelectedTab Is page Then
                    nodeToSelect = node
                End If
            Next

            ' expand all the nodes of the tree view
            Me.ExpandAll()
            ' Without a selected tab, the first root is chosen if it is a page; otherwise the
            ' first page inside the first group is chosen.
            If nodeToSelect IsNot Nothing Then
                Me.SelectedNode = nodeToSelect
            ElseIf Nodes.Count > 0 Then
                If Nodes(0).Tag IsNot Nothing AndAlso TypeOf Nodes(0).Tag Is TabPage Then
                    Me.SelectedNode = Nodes(0)
                Else
                    If Nodes(0).Nodes.Count > 0 Then
                        SelectedNode = Nodes(0).Nodes(0)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' WithEvents moves the Handles subscriptions below to whichever control is assigned.
    ''' </summary>
    Private WithEvents _LinkedTabControl As TablessControl

    Public Property LinkedTabControl As TablessControl
        Get
            Return _LinkedTabControl
        End Get
        Set(value As TablessControl)
            ' Rebuilds only on a real change; assigning Nothing leaves the tree empty.
            If Not Object.Equals(_LinkedTabControl, value) Then
                _LinkedTabControl = value
                UpdateTabTree()
            End If
        End Set
    End Property

    Protected Overrides Sub OnBeforeSelect(e As TreeViewCancelEventArgs)
        MyBase.OnBeforeSelect(e)

        If e.Node Is Nothing Then Return

        ' Only group nodes lack a Tag, so they can never be selected.
        If e.Node.Tag Is Nothing Then
            e.Cancel = True
        End If
    End Sub

    Private _isSyncingTabSelect As Boolean = False

    Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
        MyBase.OnAfterSelect(e)

        If _isSyncingTabSelect Then Return
        If LinkedTabControl Is Nothing OrElse e.Node Is Nothing Then Return
        If e.Node.Tag Is Nothing Then Return

        If TypeOf (e.Node.Tag) Is TabPage Then
            ' Setting SelectedTab raises SelectedIndexChanged; the flag makes SyncTabSelection
            ' return at once, and Finally clears it even if the assignment throws.
            Try
                _isSyncingTabSelect = True

                ' select the corresponding tabpage
                _LinkedTabControl.SelectedTab = CType(e.Node.Tag, TabPage)
            Finally
                _isSyncingTabSelect = False
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Hidden from designer serialization so nodes built from pages are not written into form code.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property Nodes As TreeNodeCollection
        Get
            Return MyBase.Nodes
        End Get
    End Property

    ''' <summary>
    ''' Synchronize the tree with the tab control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SyncTreeTabs(sender As Object, e As ControlEventArgs) Handles _LinkedTabControl.ControlAdded, _LinkedTabControl.ControlRemoved
        ' BeginInvoke runs the rebuild after the add or remove event has finished. Without a
        ' handle it cannot post, so the rebuild runs at once.
        If Me.IsHandleCreated Then
            Me.BeginInvoke(CType(Sub()
                                     UpdateTabTree()
                                 End Sub, Action))
        Else
            UpdateTabTree()
        End If
    End Sub

    Private Sub TabRenamed(sender As Object, e As EventArgs)
        ' Any rename rescans the whole tree instead of locating the sender's node.
        For Each n As TreeNode In Nodes

            SyncNodeName(n)
        Next
    End Sub

    Private Sub SyncNodeName(n As TreeNode)
        If n.Tag IsNot Nothing AndAlso TypeOf n.Tag Is TabPage AndAlso CType(n.Tag, TabPage).Text <> n.Text Then
            n.Text = n.Tag.Text
        End If
        For Each nn As TreeNode In n.Nodes
            SyncNodeName(nn)
        Next
    End Sub

    Private Sub SyncTabSelection(sender As Object, e As EventArgs) Handles _LinkedTabControl.SelectedIndexChanged
        If _isSyncingTabSelect Then Return

        Try
            _isSyncingTabSelect = True
            SelectTabNode(Me.Nodes)
        Finally
            _isSyncingTabSelect = False
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first search that stops at the first match. The Tag IsNot Nothing check keeps group
    ''' nodes from matching when SelectedTab is Nothing. Setting SelectedNode raises AfterSelect,
    ''' which the flag turns into a no-op.
    ''' </summary>
    Private Function SelectTabNode(treeNodes As TreeNodeCollection) As Boolean
        For Each n As TreeNode In treeNodes

            If n.Tag IsNot Nothing AndAlso n.Tag Is _LinkedTabControl.SelectedTab Then
                Me.SelectedNode = n
                Return True
            End If

            If SelectTabNode(n.Nodes) Then
                Return True
            End If
        Next

        Return False
    End Function

End Class

End Namespace
