' Owner-draws each node with a row background, text, node image, a custom expand glyph and a
' selection bar, all driven by the appearance properties. The background takes hot, right-clicked,
' selected or normal colors, in that order of priority. Mouse-down records the clicked node, and a
' right click also marks the right-clicked node and repaints. Handle creation turns on native
' double buffering and, if requested, the Explorer theme. OnDrawNode takes effect only under an
' owner-draw DrawMode.
Imports Resources = My.Resources
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.ComponentModel

Namespace DalbeTra.Api


Public Class TreeViewStyled
    Inherits TreeView

    ''' <summary>
    ''' Gap between the image slot and the label; also the image width when there is no ImageList.
    ''' </summary>
    Public Const IMAGE_MARGIN As Integer = 3

    Private Declare Unicode Function SetWindowTheme Lib "uxtheme.dll" (ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer


    ''' <summary>
    ''' Overwritten on every mouse down; Nothing after a click on empty space.
    ''' </summary>
    Private _ClickedNode As TreeNode
    <Browsable(False)>
    Public ReadOnly Property ClickedNode As TreeNode
        Get
            Return Me._ClickedNode
        End Get
    End Property

    Protected Sub ClearClickedNode()
        Me._ClickedNode = Nothing
    End Sub


    Private _RightClickedNode As TreeNode
    <Browsable(False)>
    Public ReadOnly Property RightClickedNode As TreeNode
        Get
            Return Me._RightClickedNode
        End Get
    End Property

    Private Sub SetRightClickedNode(ByVal Node As TreeNode)
        If Not Object.Equals(Node, Me._RightClickedNode) Then
            Dim Old As TreeNode = Me._RightClickedNode
            Me._RightClickedNode = Node
            If Me._RightClickedNode IsNot Nothing OrElse Old IsNot Nothing Then
                Me.Invalidate()
            End If
        End If
    End Sub

    Public Sub ClearRightClickedNode()
        Me.SetRightClickedNode(Nothing)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' GetNodeAt yields Nothing off the nodes, so a right click on empty space clears the
        ' right-clicked mark. A left click leaves that mark untouched.
        Me._ClickedNode = Me.GetNodeAt(e.X, e.Y)
        If e.Button = MouseButtons.Right Then
            Me.SetRightClickedNode(Me._ClickedNode)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Checking an item when clicking it
    ''' </summary>
    ''' <remarks>
    ''' TreeView.CheckBoxes = False by default
    ''' </remarks>
    <Category("Behavior")>
    <DefaultValue(False)>
    Public Property CheckOnClik As Boolean = False

    Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
        MyBase.OnNodeMouseClick(e)

        If CheckOnClik Then
            If e.Button = MouseButtons.Left Then
                ' Only clicks inside the label bounds toggle the check, not clicks on the indent
                ' or the glyph area.
                If e.Node.Bounds.Contains(New Point(e.X, e.Y)) Then
                    e.Node.Checked = Not e.Node.Checked
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the explorer theme on newly create tvs.
    ''' </summary>
    ''' <remarks></remarks>
    Private _UseExplorerTheme As Boolean = False
    Public Property UseExplorerTheme() As Boolean
        Get
            Return _UseExplorerTheme
        End Get
        Set(ByVal value As Boolean)
            _UseExplorerTheme = value
        End Set
    End Property

    Protected Overrides Sub CreateHandle()
        MyBase.CreateHandle()
        ' The theme is applied only when the handle is created; changing UseExplorerTheme later
        ' takes effect on the next handle creation.
        ' uxtheme.dll is Windows' own: without it (under Mono) the tree keeps its plain look.
        If _UseExplorerTheme Then
            Try
                SetWindowTheme(Me.Handle, "Explorer", Nothing)
            Catch ex As DllNotFoundException
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enables double buffering when creating new tree views
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        ' The same value is passed as mask and style, so only the double-buffer bit changes. It is
        ' sent before the base call, so HandleCreated subscribers already see it set.
        SendMessage(Me.Handle, TVM_SETEXTENDEDSTYLE, CType(TVS_EX_DOUBLEBUFFER, IntPtr), CType(TVS_EX_DOUBLEBUFFER, IntPtr))
        MyBase.OnHandleCreated(e)
    End Sub

    Const TVM_SETEXTENDEDSTYLE As Integer = 4396
    Const TVS_EX_DOUBLEBUFFER As Integer = 4
    <DllImport("user32.dll")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
    End Function


    <Category("Custom Appearance")> _
    Public Property HotBackColor As Color = Color.FromArgb(229, 243, 255)
    <Category("Custom Appearance")> _
    Public Property HotForeColor As Color = Color.FromArgb(0, 128, 128)

    <Category("Custom Appearance")> _
    Public Property SelectionBackColor As Color = Color.FromArgb(205, 232, 255)
    <Category("Custom Appearance")> _
    Public Property HighlightSelection As Boolean = True
    <Category("Custom Appearance")> _
    Public Property HighlightColor As Color = Color.FromArgb(47, 155, 247)
    ''' <summary>
    ''' Width of the selection bar; HighlightVerticalOffset insets it from the top and bottom of the
    ''' row.
    ''' </summary>
    <Category("Custom Appearance")> _
    <DefaultValue(4)> _
    Public Property HighlightWidth As Integer = 4
    <Category("Custom Appearance")> _
    <DefaultValue(4)> _
    Public Property HighlightVerticalOffset As Integer = 4
    <Category("Custom Appearance")> _
    Public Property RightClickedColor As Color = Color.AliceBlue

    ''' <summary>
    ''' Identifies if Node is currently selected
    ''' </summary>
    Public Overridable Function IsSelectedNode(Node As TreeNode) As Boolean
        ' Overriding this changes both the selection background and the highlight bar.
        Return Object.Equals(SelectedNode, Node)
    End Function

    Protected Overrides Sub OnDrawNode(e As DrawTreeNodeEventArgs)
        If Not e.Node.IsVisible Then Return

        ' Without an ImageList the image slot is IMAGE_MARGIN wide and 0 high.
        Dim ImageWidth = If(ImageList Is Nothing, IMAGE_MARGIN, ImageList.ImageSize.Width)
        Dim ImageHeight = If(ImageList Is Nothing, 0, ImageList.ImageSize.Height)

        Dim isSelected = IsSelectedNode(e.Node)
        ' Text area runs from the label's left edge to the row's right end and spans the full row
        ' height.
        Dim r As New Rectangle(e.Node.Bounds.Location, New Size(e.Bounds.Width - e.Node.Bounds.X, e.Bounds.Height))

        ' use the node's font, fallback to treeview's
        Dim f As Font = If(e.Node.NodeFont, e.Node.TreeView.Font)

        ' determine fore and background color
        Dim fc As Color = If(e.Node.ForeColor.IsEmpty, e.Node.TreeView.ForeColor, e.Node.ForeColor)
        Dim bc As Color
        ' Hot tracking wins over the right-clicked mark. Selection colors show only when focused
        ' or when HideSelection is False; otherwise the node's or tree's back color is used.
        If Me.HotTracking AndAlso ((e.State And TreeNodeStates.Hot) = TreeNodeStates.Hot) Then
            fc = Me.HotForeColor
            bc = Me.HotBackColor
        ElseIf Object.Equals(RightClickedNode, e.Node) Then
            bc = Me.RightClickedColor
        ElseIf isSelected AndAlso (Not Me.HideSelection OrElse Me.Focused) Then
            bc = Me.SelectionBackColor
        Else
            bc = If(e.Node.BackColor.IsEmpty, e.Node.TreeView.BackColor, e.Node.BackColor)
        End If

        ' fill a background using the calculated background color
        Using bgBrush As New SolidBrush(bc)
            ' Fills the whole row, so the background spans the full width, not just the label.
            e.Graphics.FillRectangle(bgBrush, e.Bounds)
        End Using
        ' draw the text
        TextRenderer.DrawText(e.Graphics, e.Node.Text, f, r, fc, TextFormatFlags.EndEllipsis Or TextFormatFlags.VerticalCenter)


        Dim img = GetNodeImage(e.Node, isSelected)
        If img IsNot Nothing Then
            ' A 20-pixel row with a 16-pixel image gives offset 2; taller images clamp to 0.
            Dim verticalOffset As Integer = CInt(Math.Max((e.Bounds.Height - ImageHeight) / 2, 0))
            ' The image ends IMAGE_MARGIN left of the label, and its rectangle is one pixel
            ' smaller than the image size each way.
            Dim imgR As New Rectangle(e.Node.Bounds.X - ImageWidth - IMAGE_MARGIN, e.Bounds.Y + verticalOffset, ImageWidth - 1, ImageHeight - 1)
            e.Graphics.DrawImageUnscaled(img, imgR)
        End If

        ' Paint a small image to indicate the folding status
        Dim pmWidth As Integer = Math.Max(Resources.Glyph_Tree_Closed.Width, ImageWidth)
        If e.Node.Nodes.Count > 0 Then
            ' The slot sits left of the image slot: label X 60, ImageWidth 16 and pmWidth 16 give
            ' X 60-16-16-3 = 25.
            Dim r2 As New Rectangle(e.Node.Bounds.X - pmWidth - ImageWidth - IMAGE_MARGIN, e.Bounds.Y, pmWidth, e.Bounds.Height)
            Dim img2 As Image
            ' Hover is checked only at paint time, so the hot glyph changes only when the node is
            ' repainted.
            If r2.Contains(Me.PointToClient(MousePosition)) Then
                img2 = If(e.Node.IsExpanded, Resources.Glyph_Tree_Open_Hot, Resources.Glyph_Tree_Closed_Hot)
            Else
                img2 = If(e.Node.IsExpanded, Resources.Glyph_Tree_Open, Resources.Glyph_Tree_Closed)
            End If
            ' Centered in the slot, using the glyph width for both sides: slot X 25, pmWidth 16
            ' and a glyph 9 wide give CInt(28.5) = 28 under banker's rounding.
            Dim dim2 As New Rectangle(CInt(e.Node.Bounds.X - pmWidth - ImageWidth - IMAGE_MARGIN + (pmWidth - img2.Width) / 2), CInt(e.Bounds.Y + (e.Bounds.Height - img2.Width) / 2), img2.Width, img2.Width)
            e.Graphics.DrawImage(img2, dim2)
        End If

        ' If the node is selected, highlight
        If isSelected AndAlso HighlightSelection Then
            PaintHighlight(e, HighlightColor)

        End If
    End Sub

    Protected Sub PaintHighlight(ByVal e As DrawTreeNodeEventArgs, ByVal Color As Color)
        Using hlBrush As New SolidBrush(Color)
            ' A 20-high row with offset 4 gives a bar from Y+4 that is 12 high at the row's left
            ' edge.
            e.Graphics.FillRectangle(hlBrush, New Rectangle(e.Bounds.X, e.Bounds.Y + Me.HighlightVerticalOffset, Me.HighlightWidth, e.Bounds.Height - 2 * Me.HighlightVerticalOffset))
        End Using
    End Sub

    Private Function GetNodeImage(ByVal Node As TreeNode, ByVal selected As Boolean) As Image
        If Me.ImageList Is Nothing OrElse Me.ImageList.Images.Count = 0 Then
            Return Nothing
        End If
        ' A non-empty key takes precedence over the index, and selected nodes use their selected
        ' image key or index.
        Dim Key As String = If(selected, Node.SelectedImageKey, Node.ImageKey)
        If Not String.IsNullOrEmpty(Key) Then
            Return Me.ImageList.Images(Key)
        Else
            Dim Index As Integer = If(selected, Node.SelectedImageIndex, Node.ImageIndex)
            ' -1 means the node has no image.
            If Index = -1 Then
                Return Nothing
            Else
                Return Me.ImageList.Images(Index)
            End If
        End If
    End Function

End Class

End Namespace
