' Builds a navigation tree from the TabPages of a linked TablessControl and keeps the tree's
' selection and the control's SelectedTab in step both ways. UpdateTabTree turns each page into a
' node whose Tag is the page, grouping pages under one top-level node per distinct Tag text. Group
' nodes keep a Nothing Tag, which OnBeforeSelect uses to refuse selecting them. The tree is
' rebuilt when the linked control changes or gains or loses a page. The shared _isSyncingTabSelect
' flag stops each direction of the selection sync from feeding back into the other.
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui

    ''' <summary>
    ''' Uses a treeview control for navigation through a tabcontrol
    ''' </summary>
    Public Class TablessControlTree
        Inherits TreeViewStyled

        ''' <summary>
        ''' Regular-style font shared by the page nodes of the current build.
        ''' </summary>
        Private _RegularFont As Font

        ''' <summary>
        ''' Remove existing nodes and adds nodes for each tab page.
        ''' </summary>
        Public Sub UpdateTabTree()
            'Clear
            Me.Nodes.Clear()
            ' The nodes that used the old font were cleared just above, so it can be disposed
            ' before it is replaced.
            _RegularFont?.Dispose()
            ' Derived from the tree's current Font, so page nodes keep its family and size but
            ' lose any bold that ApplyDalbeTraStyle added.
            _RegularFont = New Font(Font, FontStyle.Regular)

            Dim matchingNode As TreeNode = Nothing

            'Add nodes for all TabPages
            If LinkedTabControl IsNot Nothing Then
                For Each myPage As TabPage In LinkedTabControl.TabPages
                    Dim tabNode As TreeNode
                    'URL
                    Dim nodePath As String = myPage.Tag?.ToString()
                    ' Pages with no Tag, or a Tag whose text is empty, become top-level nodes with
                    ' no group.
                    If Not String.IsNullOrEmpty(nodePath) Then
                        Dim parentNode As TreeNode
                        ' Group nodes are keyed by the Tag text, so two pages tagged "Setup" share
                        ' one " Setup" node with two children. ContainsKey and Find look only at
                        ' top-level nodes.
                        If Not Me.Nodes.ContainsKey(nodePath) Then
                            'home nodes
                            parentNode = Me.Nodes.Add(nodePath, String.Format(" {0}", nodePath))
                        Else
                            parentNode = Me.Nodes.Find(nodePath, False)(0)
                        End If
                        'child Nodes
                        tabNode = parentNode.Nodes.Add(myPage.Text, myPage.Text)
                    Else
                        'parentless nodes
                        tabNode = Me.Nodes.Add(myPage.Text, myPage.Text)
                    End If
                    ' Page nodes get a regular font while group nodes keep the control font, which
                    ' ApplyDalbeTraStyle makes bold.
                    tabNode.NodeFont = _RegularFont
                    ' Storing the page here is what OnAfterSelect and SelectTabNode rely on to map
                    ' nodes back to pages.
                    tabNode.Tag = myPage

                    If LinkedTabControl.SelectedTab Is myPage Then
                        matchingNode = tabNode
                    End If
                Next
                ' Every group is expanded, so all pages are visible after a rebuild.
                ExpandAll()
                'Select
                If matchingNode IsNot Nothing Then
                    SelectedNode = matchingNode
                ElseIf Nodes.Count > 0 Then
                    ' With no node for the current tab, the first top-level node is selected if it
                    ' is a page. Otherwise it is a group, which always has at least one child, and
                    ' that child is selected.
                    If Nodes(0).Tag IsNot Nothing AndAlso TypeOf Nodes(0).Tag Is TabPage Then
                        SelectedNode = Nodes(0)
                    Else
                        If Nodes(0).Nodes.Count > 0 Then
                            SelectedNode = Nodes(0).Nodes(0)
                        End If
                    End If
                End If
            End If
        End Sub

#Region "Linked Tab Control"

        ''' <summary>
        ''' The TabControl connected to this TabTree
        ''' </summary>
        Property LinkedTabControl As TablessControl
            Get
                Return _LinkedTabControl
            End Get
            Set
                ' Assigning the same control again does not rebuild the tree.
                If Not Object.Equals(_LinkedTabControl, Value) Then
                    _LinkedTabControl = Value
                    UpdateTabTree()
                End If
            End Set
        End Property
        ''' <summary>
        ''' WithEvents makes the Handles clauses below follow whichever control is assigned here.
        ''' </summary>
        Private WithEvents _LinkedTabControl As TablessControl

        ''' <summary>
        ''' Set while one side of the sync is applying a selection, so the event it raises on the
        ''' other side is ignored.
        ''' </summary>
        Private _isSyncingTabSelect As Boolean = False

        Protected Overrides Sub OnBeforeSelect(e As TreeViewCancelEventArgs)
            MyBase.OnBeforeSelect(e)

            If e.Node Is Nothing Then Exit Sub

            ' Group nodes have no page to show, so clicking them leaves the current selection
            ' unchanged.
            If e.Node.Tag Is Nothing Then
                e.Cancel = True
            End If
        End Sub

        'Keeps Tree and TabControl synced
        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            ' Skips selections made by SyncTabSelection; otherwise setting SelectedTab would start
            ' the sync again.
            If _isSyncingTabSelect Then Exit Sub
            If LinkedTabControl Is Nothing OrElse e.Node Is Nothing Then Exit Sub
            If e.Node.Tag Is Nothing Then Exit Sub

            If TypeOf e.Node.Tag Is TabPage Then
                ' Finally clears the flag even if setting SelectedTab throws, so later selections
                ' still sync.
                Try
                    _isSyncingTabSelect = True
                    'New selection on treeview
                    _LinkedTabControl.SelectedTab = DirectCast(e.Node.Tag, TabPage)
                Finally
                    _isSyncingTabSelect = False
                End Try
            End If
        End Sub

#End Region


        ''' <summary>
        ''' Applies a style suitable for the treeview in the main navigation panel of DalbeTra.
        ''' </summary>
        Public Sub ApplyDalbeTraStyle()
            ' OwnerDrawAll hands all node painting to TreeViewStyled.OnDrawNode, which is where
            ' the colours and highlight below take effect.
            DrawMode = TreeViewDrawMode.OwnerDrawAll
            UseExplorerTheme = True
            HighlightVerticalOffset = 0
            Indent = 18
            ItemHeight = 35
            BorderStyle = BorderStyle.None
            ' Group nodes have no NodeFont, so they draw in this bold font.
            Font = New Font(Font, FontStyle.Bold)
            HotTracking = True
            HideSelection = False
            HighlightSelection = True
            FullRowSelect = True
            ShowLines = False
            BackColor = System.Drawing.SystemColors.Control
            HotBackColor = Color.FromArgb(250, 250, 250)
            HotForeColor = Color.FromArgb(0, 128, 128)
            RightClickedColor = Color.AliceBlue
            SelectionBackColor = System.Drawing.SystemColors.Window
            HighlightColor = Color.Teal
        End Sub

        ''' <summary>
        ''' Kept out of designer serialization because the nodes are rebuilt at run time from the
        ''' linked control.
        ''' </summary>
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel. _
            DesignerSerializationVisibility.Hidden)>
        Public Overloads ReadOnly Property Nodes() As System.Windows.Forms.TreeNodeCollection
            Get
                Return MyBase.Nodes
            End Get
        End Property

        ''' <summary>
        ''' Sync on changes
        ''' </summary>
        Private Sub SyncTreeTabs(sender As Object, e As ControlEventArgs) Handles _LinkedTabControl.ControlAdded, _LinkedTabControl.ControlRemoved
            ' Tab pages are child controls of the TabControl, so adding or removing one raises
            ' these events.
            UpdateTabTree()
        End Sub

        Private Sub SyncTabSelection(sender As Object, e As EventArgs) Handles _LinkedTabControl.SelectedIndexChanged
            If _isSyncingTabSelect Then Exit Sub
            Try
                _isSyncingTabSelect = True
                SelectTabNode(Nodes)
            Finally
                _isSyncingTabSelect = False
            End Try
        End Sub

        ''' <summary>
        ''' Depth-first search for the node whose Tag is the linked control's SelectedTab. The first
        ''' match is selected, and True stops the search at every level.
        ''' </summary>
        Private Function SelectTabNode(nodeCollection As System.Windows.Forms.TreeNodeCollection) As Boolean
            For Each node As TreeNode In nodeCollection
                If node.Tag IsNot Nothing AndAlso node.Tag Is _LinkedTabControl.SelectedTab Then
                    SelectedNode = node
                    Return True
                End If
                If SelectTabNode(node.Nodes) Then Return True
            Next
            Return False
        End Function

    End Class
End Namespace
