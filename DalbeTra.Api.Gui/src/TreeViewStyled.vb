' Owner-drawn TreeView that paints each row's background, text, image, expand glyph and a
' selection bar itself. When the handle is created it turns on native double buffering and can
' apply the Explorer theme. Mouse handling records the node under the last mouse-down and the last
' right-clicked node. OnDrawNode uses the right-clicked node to pick the row colour, with this
' priority: hot, right-clicked, selected, and finally the node's own colour. OnDrawNode runs only
' when DrawMode is an owner-draw mode.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace DalbeTra.Api.Gui
    ''' <summary>
    ''' Tree view control with improved tree lines and improved appearance.
    ''' </summary>
    Public Class TreeViewStyled
        Inherits TreeView

#Region "Theme and double buffering"

        ''' <summary>
        ''' Theme the tree view so it has the windows treeview visuals
        ''' </summary>
        Private Declare Unicode Function SetWindowTheme Lib "uxtheme.dll" _
                (ByVal hWnd As IntPtr, ByVal pszSubAppName As String,
                 ByVal pszSubIdList As String) As Integer

        ''' <summary>
        ''' Post a message to the treeview handle 
        ''' </summary>
        ''' <param name="hWnd">Handle of window to be notified</param>
        ''' <param name="msg">Message to be posted to window</param>
        ''' <param name="wp">First message parameter</param>
        ''' <param name="lp">Second message parameter</param>
        <DllImport("user32.dll", EntryPoint:="SendMessage")>
        Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr,
                 ByVal lp As IntPtr) As IntPtr
        End Function

        ''' <summary>
        ''' TV_FIRST (&amp;H1100) plus 44. wParam is the mask of styles to change and lParam their
        ''' new values, so only the double-buffer bit is switched on.
        ''' </summary>
        Private Const TVM_SETEXTENDEDSTYLE As Integer = &H1100 + 44
        Private Const TVS_EX_DOUBLEBUFFER As Integer = &H4

        ''' <summary>
        ''' Pixel gap left of a node's label, before its image. The expand glyph column is placed
        ''' relative to the same point.
        ''' </summary>
        Public Const IMAGE_MARGIN As Integer = 3

#End Region

#Region "Right Clicked Node "

        'Node that received last right-click 
        Private _ClickedNode, _RightClickedNode As TreeNode

        ''' <summary>
        ''' Node under the cursor at the last mouse-down of any button, or Nothing if that was empty
        ''' space.
        ''' </summary>
        <Browsable(False)>
        ReadOnly Property ClickedNode As TreeNode
            Get
                Return _ClickedNode
            End Get
        End Property

        Protected Sub ClearClickedNode()
            _ClickedNode = Nothing
        End Sub

        <Browsable(False)>
        ReadOnly Property RightClickedNode As TreeNode
            Get
                Return _RightClickedNode
            End Get
        End Property

        ''' <summary>
        ''' Repaints only when the node actually changes, so OnDrawNode can move RightClickedColor
        ''' to the new row.
        ''' </summary>
        Private Sub SetRightClickedNode(Node As TreeNode)
            'return for better performance when setting Node to something that already is
            If Object.Equals(Node, _RightClickedNode) Then Exit Sub
            Dim oldNode As TreeNode = _RightClickedNode
            _RightClickedNode = Node
            If _RightClickedNode Is Nothing AndAlso oldNode Is Nothing Then Exit Sub
            Me.Invalidate()
        End Sub

        Public Sub ClearRightClickedNode()
            SetRightClickedNode(Nothing)
        End Sub

        ''' <summary>
        ''' Right-clicking empty space sets the node to Nothing, which clears the right-click
        ''' colour. Left clicks leave it as it is.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            _ClickedNode = GetNodeAt(e.X, e.Y)
            If e.Button = Windows.Forms.MouseButtons.Right Then
                SetRightClickedNode(_ClickedNode)
            End If
            MyBase.OnMouseDown(e)
        End Sub

#End Region

#Region "CheckOnClick"

        ''' <summary>
        ''' Toggles Checked only for left clicks inside the node's Bounds, the label area. Clicks on
        ''' the check box itself are left to the base control.
        ''' </summary>
        <Category("Behavior"), DefaultValue(False)>
        Property CheckOnClik As Boolean = False

        Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            If CheckOnClik AndAlso e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Node.Bounds.Contains(New Point(e.X, e.Y)) Then
                e.Node.Checked = Not e.Node.Checked
            End If
        End Sub

#End Region

#Region "Theme Explorer"

        ''' <summary>
        ''' Use the windows Explorer theme
        ''' </summary>
        Property UseExplorerTheme As Boolean = False

        ''' <summary>
        '''  Theme tree
        ''' </summary>
        Protected Overrides Sub CreateHandle()
            ' Applied right after the base creates the handle, so changing UseExplorerTheme later
            ' has no effect until the handle is recreated.
            MyBase.CreateHandle()
            If _UseExplorerTheme Then
                SetWindowTheme(Me.Handle, "Explorer", Nothing)
            End If
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            ' Runs before the base handler, so HandleCreated subscribers already see double
            ' buffering on.
            SendMessage(Me.Handle, TVM_SETEXTENDEDSTYLE,
                        CType(TVS_EX_DOUBLEBUFFER, IntPtr),
                        CType(TVS_EX_DOUBLEBUFFER, IntPtr))
            MyBase.OnHandleCreated(e)
        End Sub


#End Region

#Region "Appearance"

        <Category("Custom Appearance")>
        Property HotBackColor As Color = Color.FromArgb(229, 243, 255)

        <Category("Custom Appearance")>
        Property HotForeColor As Color = Color.FromArgb(0, 128, 128)

        <Category("Custom Appearance")>
        Property SelectionBackColor As Color = Color.FromArgb(205, 232, 255)

        <Category("Custom Appearance")>
        Property HighlightSelection As Boolean = True

        <Category("Custom Appearance")>
        Property HighlightColor As Color = Color.FromArgb(47, 155, 247)

        <Category("Custom Appearance"), DefaultValue(4)>
        Property HighlightWidth As Integer = 4

        ''' <summary>
        ''' Trimmed from both the top and bottom of the bar. A 35-pixel row with offset 4 gets a
        ''' 27-pixel bar; offset 0 fills the row.
        ''' </summary>
        <Category("Custom Appearance"), DefaultValue(4)>
        Property HighlightVerticalOffset As Integer = 4

        <Category("Custom Appearance")>
        Property RightClickedColor As Color = Color.AliceBlue


        ''' <summary>
        ''' Determine if the Node is selected.
        ''' </summary>
        ''' <remarks>Base treeview control does not automatically assign selectedimage.</remarks>
        Public Overridable Function IsSelectedNode(Node As TreeNode) As Boolean
            ' Compares by reference with SelectedNode. Overridable so derived trees can treat
            ' other nodes as selected.
            Return Object.Equals(SelectedNode, Node)
        End Function

        Protected Overrides Sub OnDrawNode(ByVal e As DrawTreeNodeEventArgs)
            ' Images and the expand glyph are laid out in columns this wide. Without an ImageList
            ' both columns have zero width.
            Dim glyphSize As Integer = If(ImageList?.ImageSize.Width, 0)

            Dim Selected As Boolean = IsSelectedNode(e.Node)
            ' The text runs from the label's left edge to the row's right edge at full row height,
            ' so long text ends in an ellipsis at the control edge.
            Dim textBounds As New Rectangle(e.Node.Bounds.Location, New Size(e.Bounds.Width - e.Node.Bounds.X, e.Bounds.Height))
            Dim nodeFont As Font = If(e.Node.NodeFont, e.Node.TreeView.Font)
            Dim nodeForeColor As Color = If(e.Node.ForeColor.IsEmpty, e.Node.TreeView.ForeColor, e.Node.ForeColor)

            Dim nodeBackColor As Color
            If HotTracking AndAlso (e.State And TreeNodeStates.Hot) = TreeNodeStates.Hot Then
                'Handle Hot - Takes priority over all
                nodeForeColor = HotForeColor
                nodeBackColor = HotBackColor
            ElseIf Object.Equals(RightClickedNode, e.Node) Then
                nodeBackColor = RightClickedColor
            ElseIf Selected AndAlso (Not HideSelection OrElse Focused) Then
                nodeBackColor = SelectionBackColor
            Else
                nodeBackColor = If(e.Node.BackColor.IsEmpty,
                               e.Node.TreeView.BackColor, e.Node.BackColor)
            End If

            'Background
            Using backBrush As New SolidBrush(nodeBackColor)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using

            'Text
            TextRenderer.DrawText(e.Graphics, e.Node.Text,
                                  nodeFont, textBounds, nodeForeColor,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)

            'Image icon
            Dim image As Image = GetNodeImage(e.Node, Selected)
            If image IsNot Nothing Then

                ' Centres the image vertically. A 35-pixel row with a 16-pixel image gives (35 -
                ' 16) / 2 = 9.5, which CInt rounds to 10. An image taller than the row gets 0.
                Dim y As Integer = CInt(Math.Max((e.Bounds.Height - glyphSize) / 2, 0))
                ' DrawImageUnscaled uses only this rectangle's location. With Bounds.X 60 and
                ' glyphSize 16 the image starts at 60 - 16 - 3 = 41.
                Dim imageBounds As New Rectangle(e.Node.Bounds.X - glyphSize - IMAGE_MARGIN,
                                                 e.Bounds.Y + y, glyphSize - 1,
                         e.Bounds.Height - 1)

                e.Graphics.DrawImageUnscaled(image, imageBounds)
            End If

            'Expand glyph
            If e.Node.Nodes.Count > 0 Then
                Dim glyph As Image
                ' One column further left than the image: with the numbers above it spans 25 to
                ' 41.
                Dim glyphBounds As New Rectangle(e.Node.Bounds.X - 2 * glyphSize - IMAGE_MARGIN,
                                                 e.Bounds.Y, glyphSize,
                                                 e.Bounds.Height)
                ' MousePosition is in screen coordinates and is converted before testing, so the
                ' hot glyph follows the pointer.
                If glyphBounds.Contains(PointToClient(MousePosition)) Then
                    glyph = If(e.Node.IsExpanded,
                               My.Resources.Glyph_Tree_Open_Hot,
                               My.Resources.Glyph_Tree_Closed_Hot)
                Else
                    glyph = If(e.Node.IsExpanded,
                               My.Resources.Glyph_Tree_Open,
                               My.Resources.Glyph_Tree_Closed)
                End If

                ' Centres the glyph in its column, using its width for both sides, so it is drawn
                ' square.
                Dim rglyph As New Rectangle(CInt((e.Node.Bounds.X - 2 * glyphSize - IMAGE_MARGIN) + (glyphSize - glyph.Width) / 2),
                              CInt(e.Bounds.Y + (e.Bounds.Height - glyph.Width) / 2),
                              glyph.Width, glyph.Width)
                e.Graphics.DrawImage(glyph, rglyph)
                ' Each My.Resources access creates a new bitmap, so the one fetched for this paint
                ' is disposed after drawing.
                glyph.Dispose()
            End If

            'Highlight
            If Selected AndAlso HighlightSelection Then
                ' Draws a bar HighlightWidth wide at the row's left edge, over the background
                ' already filled.
                PaintHighlight(e, HighlightColor)
            End If
        End Sub


        Protected Sub PaintHighlight(e As DrawTreeNodeEventArgs, Color As Color)
            Using highlightBrush As New SolidBrush(Color)
                e.Graphics.FillRectangle(highlightBrush, New Rectangle(e.Bounds.X, e.Bounds.Y + HighlightVerticalOffset,
                                                                        HighlightWidth, e.Bounds.Height - 2 * HighlightVerticalOffset))
            End Using
        End Sub

        'Obtains images of nodes
        Private Function GetNodeImage(Node As TreeNode, selected As Boolean) As Image
            ' A key, when set, takes precedence over an index. Selected nodes use their Selected
            ' key or index. An index of -1 means no image.
            If ImageList Is Nothing OrElse ImageList.Images.Count = 0 Then Return Nothing
            Dim nodeImageKey As String = If(selected, Node.SelectedImageKey, Node.ImageKey)
            If Not String.IsNullOrEmpty(nodeImageKey) Then
                Return ImageList.Images(nodeImageKey)
            End If
            Dim nodeImageIndex As Integer = If(selected, Node.SelectedImageIndex, Node.ImageIndex)
            If nodeImageIndex = -1 Then Return Nothing
            Return ImageList.Images(nodeImageIndex)
        End Function
#End Region

    End Class
End Namespace
