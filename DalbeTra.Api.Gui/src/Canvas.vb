' The canvas is a UserControl that shows a board's elements as panels in a TableLayoutPanel grid
' and, in edit mode, lets the user select, drag, swap, resize, add, replace and delete them.
' SetBoard subscribes to the board's element list and edge events, and every list change flows
' into UpdateLayout, which reconciles the panels against Board.Elements. Moves and resizes write
' the new cell position and span back to each element. An application-wide message filter turns
' raw mouse and key messages inside the client area into OnMouseDown/Move/Up/KeyUp calls, even
' when the pointer is over a child panel. Gesture state lives in shared fields (_SourcePanel,
' _TargetLocation, _TargetSquatter, _DraggedPanel) that the paint handlers read, and
' ResetDragDropAndResize clears them after each gesture.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Public Class Canvas : Inherits UserControl
    Implements INotifyPropertyChanged, IMessageFilter

#Region " Constructor "

#Region " Variables "

    ''' <summary>
    ''' Held WithEvents and replaced only through SetController, which also rebuilds the element
    ''' context menu.
    ''' </summary>
    Private WithEvents _Controller As DalbeTraController
    ''' <summary>
    ''' Gates PreFilterMessage. The EditMode setter forces it True on entering edit mode and False
    ''' on leaving, so it normally mirrors EditMode unless set directly.
    ''' </summary>
    Private _MouseHotTracking As Boolean = True

    ''' <summary>
    ''' Windows message identifiers compared against Message.Msg in PreFilterMessage.
    ''' </summary>
    Private Const WM_MOUSEMOVE = 512
    Private Const WM_LBUTTONDOWN = 513
    Private Const WM_RBUTTONDOWN = 516
    Private Const WM_LBUTTONUP = 514
    Private Const WM_LBUTTONDBLCLK = 515
    Private Const WM_KEYUP = 257

#End Region

    ''' <summary>
    ''' Registering the filter is application-wide, so PreFilterMessage runs for messages bound for
    ''' any window of the application's message loop, not just this control. The appearance call
    ''' then hides the grid, because _EditMode starts False.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Application.AddMessageFilter(Me)
        SetEditModeAppearance()
    End Sub

#End Region

#Region " Controller "

    Public ReadOnly Property Controller As DalbeTraController
        Get
            Return _Controller
        End Get
    End Property

    ''' <summary>
    ''' Equals short-circuits a repeated assignment, so the menu is only rebuilt when a different
    ''' controller arrives. The menu items come from BoardElementProvider, not from the controller
    ''' itself.
    ''' </summary>
    Public Sub SetController(controller As DalbeTraController)
        If Not Equals(controller, _Controller) Then
            _Controller = controller
            LoadBoardElementMenu()
        End If
    End Sub

#End Region

#Region " Mouse As Global Event Sensor "

    ''' <summary>
    ''' True while the last filtered message had the pointer inside the client rectangle. It lets
    ''' the filter raise exactly one OnMouseLeave on the first mouse move outside.
    ''' </summary>
    Private __MOUSE_IN As Boolean = False

    Public Property MouseHotTracking As Boolean
        Get
            Return _MouseHotTracking
        End Get
        Set(value As Boolean)
            SetProperty(_MouseHotTracking, value)
        End Set
    End Property

    ''' <summary>
    ''' Returns False for every message except a double click inside the control, so normal dispatch
    ''' still happens and the canvas handlers run in addition to whatever child control receives the
    ''' message. Positions passed on are screen coordinates from Control.MousePosition, which is
    ''' what PositionFromPoint expects, because it converts with CanvasLayout.PointToClient.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage

        ' If no hot tracking, let the control process the mouse naturally
        If Not MouseHotTracking Then Return False
        ' Not in edit mode: let the control process the mouse naturally
        If Not EditMode Then Return False
        ' Control not visible: let the control process the mouse naturally
        If Not Me.Visible OrElse Not Me.Enabled Then Return False
        ' Parent form inactive or not visible: Let the control process the mouse naturally
        If Me.ParentForm Is Nothing OrElse Not Me.ParentForm.Visible OrElse Not Me.ParentForm.CanFocus Then Return False
        ' If a menu is visible, let the control process the mouse naturally
        If Me.BoardElementCM.Visible Then Return False

        ' Sampled once and used both for the inside test, after conversion to client coordinates,
        ' and unconverted for the synthesized event arguments.
        Dim mousePos As Point = Control.MousePosition
        If Not ClientRectangle.Contains(PointToClient(mousePos)) Then
            ' The mouse is outside this control
            ' Track where the mouse leaves (because GetAsyncKeyState(VirtualKeys.LButton) isn't working)
            ' Will be irrelevant once all mouse events are overriden
            If __MOUSE_IN AndAlso m.Msg = WM_MOUSEMOVE Then
                ' Cleared before raising the leave, so later outside moves do not raise it again
                ' until the pointer has re-entered.
                __MOUSE_IN = False
                OnMouseLeave(EventArgs.Empty)
            End If
            ' Exit Function yields False, the Boolean default, so the message continues to its
            ' normal target.
            Exit Function
        End If

        ' Set for every message inside, not only moves, so a click after re-entry also re-arms the
        ' leave detection.
        __MOUSE_IN = True

        Select Case m.Msg
            Case WM_MOUSEMOVE
                ' Control.MouseButtons carries the buttons currently held, which OnMouseMove needs
                ' to tell a left-button drag or resize from plain hovering.
                OnMouseMove(New MouseEventArgs(Control.MouseButtons, 0, mousePos.X, mousePos.Y, 0))
            Case WM_LBUTTONDOWN
                OnMouseDown(New MouseEventArgs(MouseButtons.Left, 0, mousePos.X, mousePos.Y, 0))
            Case WM_RBUTTONDOWN
                OnMouseDown(New MouseEventArgs(MouseButtons.Right, 0, mousePos.X, mousePos.Y, 0))
            Case WM_LBUTTONUP
                OnMouseUp(New MouseEventArgs(MouseButtons.Left, 0, mousePos.X, mousePos.Y, 0))
            Case WM_KEYUP
                ' WParam holds the key code of the key-up message. It reaches OnKeyUp whenever the
                ' pointer is inside, whichever control has focus, so Escape and Delete act on the
                ' selection.
                OnKeyUp(New KeyEventArgs(m.WParam.ToInt64))
            Case WM_LBUTTONDBLCLK 'Double click
                ' Returning True consumes the double click, so neither the canvas nor the panel
                ' under the pointer receives it.
                Return True
        End Select

    End Function

#End Region

#Region " Board Bindings "

#Region " Property Changed "

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Compares with Object.Equals and returns True only when the value changed and PropertyChanged
    ''' was raised. Setters such as EditMode and PanelsMargins test this result to skip redundant
    ''' work. CallerMemberName supplies the calling property's name, so setters pass no string.
    ''' </summary>
    Protected Function SetProperty(Of T)(ByRef storage As T, value As T,
                                      <System.Runtime.CompilerServices.CallerMemberName> Optional PropertyName As String = Nothing) As Object
        If Equals(storage, value) Then Return False
        storage = value
        OnPropertyChanged(PropertyName)
        Return True
    End Function
    ''' <summary>
    ''' Overridable hook; every SetProperty change goes through it, and it is the event the EditMode
    ''' and PanelsMargins bindings listen to.
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(<System.Runtime.CompilerServices.CallerMemberName> Optional PropertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property Board As SensBoard
        Get
            Return _Board
        End Get
    End Property

    Private _Board As SensBoard
    ''' <summary>
    ''' Old handlers are detached first, so a replaced board stops driving this canvas. Existing
    ''' bindings are cleared before new ones are made. With a Nothing board, nothing is bound, and
    ''' RebuildLayout just disposes the current panels.
    ''' </summary>
    Public Sub SetBoard(b As SensBoard)
        If _Board IsNot Nothing Then
            RemoveHandler _Board.Elements.ListChanged, AddressOf BoardElements_ListChanged
            RemoveHandler _Board.EdgeChanged, AddressOf BoardEdge_Changed
        End If
        _Board = b
        ' Clears every binding on the canvas itself, including BackColor, PanelsMargins and
        ' Padding from the previous board, so they are not bound twice.
        Me.DataBindings.Clear()
        If _Board IsNot Nothing Then
            AddHandler _Board.Elements.ListChanged, AddressOf BoardElements_ListChanged
            AddHandler _Board.EdgeChanged, AddressOf BoardEdge_Changed
            ' Set the canvas appearance to the board
            Me.BackColor = _Board.BackColor
            ' The value is copied first so the canvas shows the board's colour immediately. The
            ' binding then keeps both sides in step through GuiUtils.Bind with OnPropertyChanged
            ' update modes.
            GuiUtils.Bind(Me, "BackColor", _Board, "BackColor", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            ' Assigning here re-margins any panels still on the canvas. RebuildLayout then
            ' replaces them, and each new panel gets margins from this value when it is positioned
            ' and sized.
            PanelsMargins = _Board.ElementsSpacing
            GuiUtils.Bind(Me, "PanelsMargins", _Board, "ElementsSpacing", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            Me.Padding = _Board.Margins
            GuiUtils.Bind(Me, "Padding", _Board, "Margins", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
            ' Applied before the panels are rebuilt, so edge columns and rows already have their
            ' final sizes when panels are placed.
            SyncBoardEdges()
        End If
        ' Runs whether or not a board was given, so the canvas never keeps panels of the previous
        ' board.
        RebuildLayout()
    End Sub

    ''' <summary>
    ''' Raised by the board when any of its header, footer or side bars changes; all four edges are
    ''' re-applied together.
    ''' </summary>
    Private Sub BoardEdge_Changed(sender As Object, e As EventArgs)
        SyncBoardEdges()
    End Sub

    ''' <summary>
    ''' The first and last columns are the left and right side bars, and the first and last rows are
    ''' the header and footer. Maximize also calls this after restoring, to undo the uniform 100
    ''' sizes it sets.
    ''' </summary>
    Private Sub SyncBoardEdges()

        If _Board Is Nothing Then Exit Sub

        SetColumnBoardStyle(0, _Board.SideBarLeft)
        SetColumnBoardStyle(CanvasLayout.ColumnCount - 1, _Board.SideBarRight)

        SetRowBoardStyle(0, _Board.Header)
        SetRowBoardStyle(CanvasLayout.RowCount - 1, _Board.Footer)

    End Sub

    ''' <summary>
    ''' An absolute edge gets a fixed pixel width equal to its extent. Otherwise it becomes a
    ''' percent column copying its inner neighbour's width: column 1 for the left edge, and column
    ''' Index-1 for the right edge. With 10 columns, the right edge (index 9) copies column 8.
    ''' </summary>
    Private Sub SetColumnBoardStyle(Index As Integer, Style As SensBoardEdgeStyle)
        With CanvasLayout.ColumnStyles(Index)
            If Style.Absolute Then
                .SizeType = SizeType.Absolute
                .Width = Style.Extent
            Else
                .SizeType = SizeType.Percent
                ' The neighbour's Width is read as-is, so a percent edge matches the neighbour's
                ' proportion only when that neighbour is itself a percent column.
                .Width = CanvasLayout.ColumnStyles(IIf(Index = 0, 1, Index - 1)).Width
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same rule as SetColumnBoardStyle applied to rows: an absolute header or footer takes its
    ''' extent in pixels, otherwise it copies the height of row 1 or of the row just above the last
    ''' one.
    ''' </summary>
    Private Sub SetRowBoardStyle(Index As Integer, Style As SensBoardEdgeStyle)
        With CanvasLayout.RowStyles(Index)
            If Style.Absolute Then
                .SizeType = SizeType.Absolute
                .Height = Style.Extent
            Else
                .SizeType = SizeType.Percent
                .Height = CanvasLayout.RowStyles(IIf(Index = 0, 1, Index - 1)).Height
            End If
        End With
    End Sub

    Private _EditMode As Boolean = False
    ''' <summary>
    ''' The PropertyChanged event raised inside SetProperty reaches the bound panels, whose EditMode
    ''' is bound here in AddPanel, before the canvas appearance and hot tracking change.
    ''' </summary>
    Public Property EditMode As Boolean
        Get
            Return _EditMode
        End Get
        Set(value As Boolean)
            ' The follow-up work runs only on an actual change, so setting the same value twice
            ' does not clear the selection.
            If SetProperty(_EditMode, value) Then
                SetEditModeAppearance()
                ResetDefaultCursor()
                ' Leaving edit mode also clears the selection, so no panel keeps the selected
                ' border colour outside edit mode.
                If _EditMode Then
                    MouseHotTracking = True
                Else
                    MouseHotTracking = False
                    ClearSelection()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only acts when leaving edit mode. In edit mode the cursor is driven by OnMouseMove's hit
    ''' test and by DoResize.
    ''' </summary>
    Private Sub ResetDefaultCursor()
        If Not _EditMode Then Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Cell borders act as the visible grid that users drop and resize against; they are drawn only
    ''' while editing.
    ''' </summary>
    Private Sub SetEditModeAppearance()
        If _EditMode Then
            ' Show grid when in edit mode
            CanvasLayout.CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
        Else
            ' Hide grid when not in edit mode
            CanvasLayout.CellBorderStyle = TableLayoutPanelCellBorderStyle.None
        End If
    End Sub

#End Region

#End Region

#Region " Appearance "

#Region " Properties "

    ''' <summary>
    ''' Fill colour for the cells of the proposed drop or resize footprint in
    ''' Canvaslayout_CellPaint.
    ''' </summary>
    Private _DropBackColor As Color = Color.Linen
    Public Property DropBackColor As Color
        Get
            Return _DropBackColor
        End Get
        Set(value As Color)
            SetProperty(_DropBackColor, value)
        End Set
    End Property

    ''' <summary>
    ''' Fill colour for the cells of the panel that would be swapped out by a drop, painted only
    ''' where the drop footprint does not overlap.
    ''' </summary>
    Private _SwapBackColor As Color = Color.Moccasin
    Public Property SwapBackColor As Color
        Get
            Return _SwapBackColor
        End Get
        Set(value As Color)
            SetProperty(_SwapBackColor, value)
        End Set
    End Property

    ''' <summary>
    ''' Border colour returned by GetPanelBorderColor for every panel except the selected one.
    ''' </summary>
    Private _PanelsBorderColor As Color = SystemColors.ControlDark
    Public Property PanelsBorderColor As Color
        Get
            Return _PanelsBorderColor
        End Get
        Set(value As Color)
            SetProperty(_PanelsBorderColor, value)
        End Set
    End Property

    ''' <summary>
    ''' Used both for the selected panel's border and for the dotted outline drawn around the panel
    ''' being dragged or resized.
    ''' </summary>
    Private _SelectedPanelBorderColor As Color = Color.Teal
    Public Property SelectedPanelBorderColor As Color
        Get
            Return _SelectedPanelBorderColor
        End Get
        Set(value As Color)
            SetProperty(_SelectedPanelBorderColor, value)
        End Set
    End Property

    ''' <summary>
    ''' Chooses by identity with _SelectedPanel. SelectPanel invalidates both the old and the new
    ''' panel, so each repaints with the colour this returns.
    ''' </summary>
    Public Function GetPanelBorderColor(Panel As CanvasPanel) As Color
        If Equals(Panel, _SelectedPanel) Then
            Return SelectedPanelBorderColor
        Else
            Return PanelsBorderColor
        End If
    End Function

#End Region

#Region " Layout Helper - Geometry And Space "

    ''' <summary>
    ''' Reads the panel's top-left cell and spans straight from the TableLayoutPanel rather than
    ''' from its element, so it reflects the grid as currently laid out.
    ''' </summary>
    Private Function GetPanelLocation(panel As CanvasPanel) As CanvasLocation
        Dim Position As TableLayoutPanelCellPosition = CanvasLayout.GetCellPosition(panel)
        Dim ColumnSpan As Integer = CanvasLayout.GetColumnSpan(panel)
        Dim RowSpan As Integer = CanvasLayout.GetRowSpan(panel)
        Return New CanvasLocation(Position.Column, Position.Row, ColumnSpan, RowSpan)
    End Function

    ''' <summary>
    ''' Grows the location in all four directions by the free columns or rows found on each side,
    ''' ignoring one control, usually the panel being resized. For Column 3 and Right 4 on 10
    ''' columns, an occupied cell in column 0 and nothing to the right give Left 2 and right space
    ''' 5. The result starts at column 1 and its column span grows by 7.
    ''' </summary>
    Private Function GetAllSpaces(location As CanvasLocation, ignore As Control) As CanvasLocation
        Dim Left As Integer = GetLeftSpace(location, ignore)
        Dim Top As Integer = GetTopSpace(location, ignore)
        ' Left and Top shift the origin back; all four spaces enlarge the spans.
        Return New CanvasLocation(location.Column - Left, location.Row - Top, location.ColumnSpan + Left + GetRightSpace(location, ignore), location.RowSpan + Top + GetBottomSpace(location, ignore))
    End Function

    ''' <summary>
    ''' Walks columns leftwards and checks every row of the location's band, so a single occupied
    ''' cell in any row of that band stops the expansion. When nothing blocks, the whole distance to
    ''' column 0 is free.
    ''' </summary>
    Private Function GetLeftSpace(location As CanvasLocation, ignore As Control) As Integer
        For c As Integer = location.Column - 1 To 0 Step -1
            For r As Integer = location.Row To location.Bottom
                Dim ctrl As Control = CanvasLayout.GetControlFromPosition(c, r)
                If ctrl IsNot Nothing AndAlso Not ctrl Is ignore Then Return location.Column - c - 1
            Next
        Next
        Return location.Column
    End Function

    ''' <summary>
    ''' Mirror of GetLeftSpace to the right. When nothing blocks, the space reaches the last column,
    ''' so the result is ColumnCount - Right - 1.
    ''' </summary>
    Private Function GetRightSpace(location As CanvasLocation, ignore As Control) As Integer
        For c As Integer = location.Right + 1 To CanvasLayout.ColumnCount - 1
            For r As Integer = location.Row To location.Bottom
                Dim ctrl As Control = CanvasLayout.GetControlFromPosition(c, r)
                If ctrl IsNot Nothing AndAlso Not ctrl Is ignore Then Return c - location.Right - 1
            Next
        Next
        Return CanvasLayout.ColumnCount - location.Right - 1
    End Function

    ''' <summary>
    ''' Scans rows upward across the location's columns and returns the count of fully free rows
    ''' above it, or Row when it is clear to the top.
    ''' </summary>
    Private Function GetTopSpace(location As CanvasLocation, ignore As Control) As Integer
        For r As Integer = location.Row - 1 To 0 Step -1
            For c As Integer = location.Column To location.Right
                Dim ctrl As Control = CanvasLayout.GetControlFromPosition(c, r)
                If ctrl IsNot Nothing AndAlso Not ctrl Is ignore Then Return location.Row - r - 1
            Next
        Next
        Return location.Row
    End Function

    ''' <summary>
    ''' Scans rows downward across the location's columns. When free to the grid bottom, it returns
    ''' RowCount - Bottom - 1.
    ''' </summary>
    Private Function GetBottomSpace(location As CanvasLocation, ignore As Control) As Integer
        For r As Integer = location.Bottom + 1 To CanvasLayout.RowCount - 1
            For c As Integer = location.Column To location.Right
                Dim ctrl As Control = CanvasLayout.GetControlFromPosition(c, r)
                If ctrl IsNot Nothing AndAlso Not ctrl Is ignore Then Return r - location.Bottom - 1
            Next
        Next
        Return CanvasLayout.RowCount - location.Bottom - 1
    End Function

    ''' <summary>
    ''' Finds the largest free rectangle anchored at p, no larger than s, treating ignore's cells as
    ''' free. Rows are scanned top-down. In each row the columns are scanned until a blocker
    ''' appears, and the blocker also narrows the allowed width for all later rows, giving a
    ''' staircase of candidates whose first largest area wins. Example: p=(0,0), s=3×2, only cell
    ''' (2,1) occupied. Row 0 records 3×1 (area 3); row 1 stops at column 2 and records 2×2 (area
    ''' 4). The result is 2 columns by 2 rows.
    ''' </summary>
    Private Function GetAvailableSpace(p As CanvasPosition, s As CanvasSize, ignore As Control) As CanvasSize

        ' A negative origin, for example from a drag above or left of the grid, gives an empty
        ' size, which SetPanelSize then ignores.
        If p.Row < 0 OrElse p.Column < 0 Then Return New CanvasSize(0, 0)

        Dim columns As New List(Of CanvasSize)

        ' Get the number of rows off the table for the maximum row span(I.E. the invisible row))
        Dim biggestRowSpan As Integer = Math.Max(0, p.Row + s.RowSpan - CanvasLayout.RowCount)
        ' Highest row offset to check (inclusive): the requested span clipped to the grid.
        Dim maxRowSpan As Integer = s.RowSpan - 1 - biggestRowSpan
        ' Get the number of columns off the table for the maximum column span(I.E. the invisible column))
        Dim biggestColSpan As Integer = Math.Max(0, p.Column + s.ColumnSpan - CanvasLayout.ColumnCount)
        ' Highest column offset to check (inclusive), clipped the same way; the loop below lowers
        ' it further when a blocker is found.
        Dim maxColSpan As Integer = s.ColumnSpan - 1 - biggestColSpan

        ' Check rows
        For row As Integer = 0 To maxRowSpan

            ' Check columns
            For col As Integer = 0 To maxColSpan

                ' A cell holding the ignored control counts as empty, which is how a panel can be
                ' moved or resized over its own current cells.
                Dim m As Control = CanvasLayout.GetControlFromPosition(p.Column + col, p.Row + row)

                ' A blocker at column 0 records nothing and sets the width limit to -1, so no
                ' later row adds a candidate either.
                If m IsNot Nothing AndAlso Not m Is ignore Then

                    ' Column blocked
                    If col > 0 Then columns.Add(New CanvasSize(col, row + 1))

                    ' Stop checking control for this row
                    maxColSpan = col - 1
                    ' Leaves only the column loop; the next row continues with the narrowed width.
                    Exit For

                ElseIf col = maxColSpan Then

                    ' Last column: add whole row
                    columns.Add(New CanvasSize(col + 1, row + 1))

                End If

            Next

        Next

        ' Return the size with the biggest block of free cells
        Dim maxArea As Integer = columns.DefaultIfEmpty.Max(Function(x) x.Area)

        ' Picks the first candidate with the maximum area, so on ties the one found in the earlier
        ' row wins. If no candidate was recorded, because the start cell is occupied, the result
        ' is the default CanvasSize.
        Return columns.FirstOrDefault(Function(x) x.Area = maxArea)

    End Function

    ''' <summary>
    ''' Tries every cell in row-major order as a top-left corner with the whole grid as the size
    ''' limit, and returns the largest free rectangle. Ties go to the earliest cell scanned. When
    ''' every cell is occupied, the list stays empty and the default CanvasLocation is returned.
    ''' </summary>
    Public Function GetPrimeLocation() As CanvasLocation

        Dim items As New List(Of CanvasLocation)
        Dim maxSize As New CanvasSize(CanvasLayout.ColumnCount, CanvasLayout.RowCount)

        ' Rows
        For row As Integer = 0 To CanvasLayout.RowCount - 1

            ' Cols
            For col As Integer = 0 To CanvasLayout.ColumnCount - 1

                Dim position As New CanvasPosition(col, row)
                ' Passing Nothing as the ignored control means every existing panel blocks.
                Dim size As CanvasSize = GetAvailableSpace(position, maxSize, Nothing)

                If size.Area > 0 Then
                    ' Add all non empty locations
                    items.Add(New CanvasLocation(position, size))
                End If

            Next

        Next

        ' Return the largest area
        Dim maxArea As Integer = items.DefaultIfEmpty.Max(Function(x) x.Area)

        Return items.FirstOrDefault(Function(x) x.Area = maxArea)

    End Function

#End Region

#Region " Decorate the margins "

    ''' <summary>
    ''' Spacing in pixels between neighbouring panels; SetBoard binds it to the board's
    ''' ElementsSpacing.
    ''' </summary>
    Private _PanelsMargins As Integer = 3
    Public Property PanelsMargins As Integer
        Get
            Return _PanelsMargins
        End Get
        Set(value As Integer)
            ' Only update and redraw panels IFF new value
            If SetProperty(_PanelsMargins, value) Then
                ' The list is snapshotted with ToList and every panel is re-margined, because a
                ' panel's margins depend on this value.
                CanvasLayout.Controls.OfType(Of CanvasPanel).ToList.ForEach(Sub(x) SetPanelMargins(x))
            End If
        End Set
    End Property

    ''' <summary>
    ''' While a panel is maximised, that panel gets TileBorderWidth on every side and all other
    ''' panels get no margin. Otherwise each side gets PanelsMargins, except sides touching the grid
    ''' boundary, which get TileBorderWidth. A panel spanning from column 0 to the last column
    ''' therefore has TileBorderWidth on both its left and its right.
    ''' </summary>
    Private Sub SetPanelMargins(pnl As CanvasPanel)
        ' This branch is chosen whenever any panel is maximised, not only for the maximised one.
        If _MaximisedPanel IsNot Nothing Then
            If Equals(_MaximisedPanel, pnl) Then
                pnl.Margin = New Padding(CanvasLayout.TileBorderWidth)
            Else
                pnl.Margin = Padding.Empty
            End If
        Else
            ' Starts from uniform inner spacing; each boundary check below replaces one side
            ' independently.
            Dim margin As New Padding(PanelsMargins)
            Dim pos As CanvasLocation = GetPanelLocation(pnl)

            ' If at the edge, swap the CanvasLayout Margin
            If pos.Column = 0 Then margin.Left = CanvasLayout.TileBorderWidth
            ' The edges are tested with the panel's current grid location, so this must run after
            ' SetCellPosition or a span change has taken effect, as SetPanelPosition and
            ' SetPanelSize do.
            If pos.Row = 0 Then margin.Top = CanvasLayout.TileBorderWidth
            If pos.Bottom = CanvasLayout.RowCount - 1 Then margin.Bottom = CanvasLayout.TileBorderWidth
            If pos.Right = CanvasLayout.ColumnCount - 1 Then margin.Right = CanvasLayout.TileBorderWidth
            pnl.Margin = margin
        End If
    End Sub

    ''' <summary>
    ''' Recomputes margins for every panel; Maximize uses it after switching in or out of maximised
    ''' mode.
    ''' </summary>
    Private Sub UpdatePanelsMargins()
        GetPanels.ForEach(Sub(p) SetPanelMargins(p))
    End Sub

#End Region

#End Region

#Region " Edit Board "

#Region " Add/ Delete "

    ''' <summary>
    ''' Writes the grid location into the element before adding it to Board.Elements. The add raises
    ''' ListChanged, and UpdateLayout's AddPanel then places the new panel from element.Position and
    ''' element.Size.
    ''' </summary>
    Private Sub AddElement(Element As BoardElement, location As CanvasLocation)
        ' Update the location of the element
        Element.Position = New Point(location.Position.Column, location.Position.Row)
        ' Width carries the column span and Height the row span, the same convention UpdateLayout
        ' and SetPanelSize use.
        Element.Size = New Size(location.Size.ColumnSpan, location.Size.RowSpan)
        ' Add the element to the board elements
        _Board.Elements.Add(Element)
        ' If the element is a data element, set it's name according to the data source
        If Element.IsDataElement Then
            ' Titles are filled only for data elements, and only when they have a view. They are
            ' set after the element has been added to the board.
            Dim d As SensDataView = Element.AsDataElement.View
            ' With no view, the element stays on the board with whatever titles it already had.
            If d Is Nothing Then Exit Sub
            ' A layout, when present, names the element; otherwise the view's own name and path
            ' are used. In both branches the information text is filled in but hidden.
            If Element.AsDataElement.Layout IsNot Nothing Then
                Dim l As SensLayout = Element.AsDataElement.Layout
                Element.TitleStyle.Text = l.Name
                Element.SubTitleStyle.Text = l.FullPath
                Element.InformationStyle.Text = d.Info
                Element.InformationStyle.Visible = False
            Else
                Element.TitleStyle.Text = d.Name
                Element.SubTitleStyle.Text = d.FullPath
                Element.InformationStyle.Text = d.Info
                Element.InformationStyle.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wired to the context menu's delete item and reached from OnKeyUp on Delete. It only removes
    ''' the element from the board; the panel then disappears through ListChanged, UpdateLayout and
    ''' DeletePanel, which also clears the selection.
    ''' </summary>
    Private Sub UserDeleteSelectedElement() Handles DeleteElementMI.Click
        Try
            If _SelectedPanel Is Nothing Then Exit Sub
            ' Nothing changes unless the user answers Yes.
            If MessageBox.Show("This element will be permanently deleted from the board. Do you want to continue?",
                                "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                ' Delete the element
                Board.Elements.Remove(_SelectedPanel.Element)
            End If
        Catch ex As Exception
            ' Any failure during removal, including from the list-change handlers it triggers,
            ' ends here and leaves the board as it was after the failure point.
            MessageBox.Show("Failed to delete the control", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Manage Panels "

    ''' <summary>
    ''' Handles every kind of list change the same way, with a full reconcile, so adds, removes and
    ''' resets all converge to the same layout.
    ''' </summary>
    Private Sub BoardElements_ListChanged(sender As Object, e As ListChangedEventArgs)
        Try
            ' Exceptions from reconciling are reported rather than propagated into the code that
            ' changed the board's list.
            UpdateLayout()
        Catch ex As Exception
            MessageBox.Show("The canvas could not be synced properly with the board", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' ToList snapshots the panels because disposing a control removes it from its parent's
    ''' collection during the loop. Each panel's element is released before disposal.
    ''' </summary>
    Private Sub ClearLayout()
        ' Update each panel
        CanvasLayout.Controls.OfType(Of CanvasPanel).ToList.ForEach(Sub(c)
                                                                        c.ReleaseElement()
                                                                        c.Dispose()
                                                                    End Sub)
    End Sub

    ''' <summary>
    ''' A full rebuild that drops every panel and creates one per element in board order; SetBoard
    ''' uses it, while list changes use the incremental UpdateLayout.
    ''' </summary>
    Public Sub RebuildLayout()

        ' Clear the layout
        ClearLayout()
        ' Without a board the canvas is simply left empty.
        If _Board Is Nothing Then Exit Sub

        ' Fully rebuild the layout
        For Each e As BoardElement In _Board.Elements
            ' Each panel is placed at the element's stored position and span.
            AddPanel(e)
        Next

    End Sub

    ''' <summary>
    ''' Reconciles in three passes. It drops panels whose element left the board, repositions and
    ''' resizes the remaining panels from their elements, then creates panels for elements that have
    ''' none yet. It needs a board to be set.
    ''' </summary>
    Public Sub UpdateLayout()

        ' Snapshot taken before any deletion, so removing panels does not disturb the loop.
        Dim p As List(Of CanvasPanel) = GetPanels()

        ' Remove (deleted and moved out) elements from control set 
        For i As Integer = p.Count - 1 To 0 Step -1
            ' Walks backwards by index over the snapshot, so the indexes of entries still to be
            ' visited stay valid.
            Dim c As CanvasPanel = p(i)
            ' Membership is tested against the board's list, so a removed element's panel is
            ' deleted even if the element object still exists elsewhere.
            If Not Board.Elements.Contains(c.Element) Then
                ' Delete this panel
                DeletePanel(c)
            End If
        Next

        ' Track new elements
        Dim newElements As New List(Of BoardElement)

        ' Update existsing panels
        For Each e As BoardElement In _Board.Elements

            ' Get the panel associated with an element: might be Nothing(I.E. New Element)
            Dim panel As CanvasPanel = GetElementPanel(e)

            ' GetElementPanel matches by Element.Equals, so an element without a matching panel is
            ' treated as new.
            If panel Is Nothing Then
                ' No panel, the element is new
                newElements.Add(e)
            Else
                ' Update location
                SetPanelPosition(panel, New CanvasPosition(e.Position.X, e.Position.Y))
                ' The size comes from the element after its position, matching the order in which
                ' AddPanel places then spans a new panel.
                SetPanelSize(panel, New CanvasSize(e.Size.Width, e.Size.Height))
            End If

        Next

        ' Add all the new elements as panels
        For Each e As BoardElement In newElements
            ' New panels are added only after the existing panels have been moved, so they are
            ' inserted into the updated grid.
            AddPanel(e)
        Next

    End Sub

    ''' <summary>
    ''' A fresh list on every call, so callers can iterate it while panels are removed from the
    ''' canvas.
    ''' </summary>
    Private Function GetPanels() As List(Of CanvasPanel)
        Return CanvasLayout.Controls.OfType(Of CanvasPanel).ToList
    End Function

    ''' <summary>
    ''' Selection is cleared first, so _SelectedPanel never refers to a disposed panel. The panel is
    ''' removed from the grid, its element released, and then it is disposed.
    ''' </summary>
    Private Sub DeletePanel(panel As CanvasPanel)
        ' ClearSelection raises SelectedPanelChanged while the panel is still on the canvas.
        If Equals(SelectedPanel, panel) Then ClearSelection()
        CanvasLayout.Controls.Remove(panel)
        panel.ReleaseElement()
        panel.Dispose()
    End Sub

    ''' <summary>
    ''' Creates the panel for an element at its stored cell. Cross-filter events and the panel's own
    ''' layout are suspended while it is inserted; the spans are applied afterwards, and its
    ''' EditMode is bound to the canvas.
    ''' </summary>
    Private Sub AddPanel(element As BoardElement)
        Dim Panel As New CanvasPanel(Me, element) With {
            .Dock = DockStyle.Fill,
            .EditMode = EditMode,
            .Visible = True
        }
        ' The Finally restores events and layout even if the insertion throws, and then applies
        ' the row filter appearances.
        Try
            Panel.CrossfilterEventsSuspended = True
            Panel.SuspendControlLayout()
            ' Column is X and row is Y, as written by AddElement and by the position setters.
            CanvasLayout.Controls.Add(Panel, element.Position.X, element.Position.Y)
        Finally
            ' Re-enabled before ResumeControlLayout and ApplyRowFilterAppearances, which run with
            ' events active.
            Panel.CrossfilterEventsSuspended = False
            Panel.ResumeControlLayout(True)
            Panel.ApplyRowFilterAppearances()
        End Try
        ' Spans are set only after the panel is a child of the grid. A zero-area element size is
        ' ignored by SetPanelSize, so the panel keeps a single cell.
        SetPanelSize(Panel, New CanvasSize(element.Size.Width, element.Size.Height))
        ' Bind the edit mode
        GuiUtils.Bind(Panel, "EditMode", Me, "EditMode", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    End Sub

#End Region

#End Region

#Region " Drag/ Resize "

    ' Source panel, associated source and target locations
    Private _SourcePanel As CanvasPanel
    ''' <summary>
    ''' Grid footprint of the source panel, captured when the gesture starts. It is the fallback
    ''' location when no target has been computed.
    ''' </summary>
    Private _SourceLocation As CanvasLocation
    ''' <summary>
    ''' Proposed footprint for the drop or resize, painted with DropBackColor. An empty value means
    ''' there is no current proposal.
    ''' </summary>
    Private _TargetLocation As CanvasLocation
    ''' <summary>
    ''' Panel occupying the target's top-left cell when that cell is outside the source footprint.
    ''' It is hidden during the gesture and labelled Swap.
    ''' </summary>
    Private _TargetSquatter As CanvasPanel
    ''' <summary>
    ''' Footprint of the squatter, captured when it was chosen, so its cells can be painted even
    ''' though the panel is hidden.
    ''' </summary>
    Private _TargetSquatterLocation As CanvasLocation

    ''' <summary>
    ''' The previous source is shown again before being replaced. The new source is hidden so the
    ''' cells beneath it can show the drop highlight and the dotted outline. Passing Nothing ends
    ''' the source part of a gesture.
    ''' </summary>
    Private Sub SetSourcePanel(pnl As CanvasPanel)
        ' Null-conditional, so the first call, with no previous source, does nothing here.
        _SourcePanel?.Show()
        _SourcePanel = pnl
        If _SourcePanel IsNot Nothing Then
            ' The footprint is read from the grid now; later target computations and the drop
            ' fallback rely on this snapshot.
            __SetSourceLocation(GetPanelLocation(_SourcePanel))
            ' Hiding keeps the panel in its cells, so GetControlFromPosition still returns it; the
            ' gesture code passes it as the ignored control where its cells must count as free.
            _SourcePanel.Hide()
        Else
            __SetSourceLocation(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Invalidate(False) repaints the grid surface but not its children, which is enough for the
    ''' cell fills and outlines.
    ''' </summary>
    Private Sub __SetSourceLocation(location As CanvasLocation)
        _SourceLocation = location
        ' Raise an event
        CanvasLayout.Invalidate(False)
    End Sub

    ''' <summary>
    ''' Stores the proposal and decides the squatter. There is none when the target is empty, when
    ''' its position is invalid, or when its top-left lies inside the source footprint. Otherwise
    ''' the squatter is whatever control occupies the target's top-left cell.
    ''' </summary>
    Private Sub SetTargetLocation(Location As CanvasLocation)
        _TargetLocation = Location
        ' OrElse ordering avoids reading Position on an empty target; passing Nothing here yields
        ' an empty location.
        If _TargetLocation.IsEmpty OrElse Not _TargetLocation.Position.IsValid() OrElse _SourceLocation.Contains(_TargetLocation.Position) Then
            ' No drop location or location within the drag zone: cancel squatter
            __SetTargetSquatter(Nothing)
        Else
            ' Drop location outside drag zone: find a squatter
            __SetTargetSquatter(CanvasLayout.GetControlFromPosition(Location.Column, Location.Row))
        End If
        ' Raise an event
        CanvasLayout.Invalidate(False)
    End Sub

    ''' <summary>
    ''' Acts only when the squatter actually changes, so repeated drag-over events do not flicker
    ''' panels. The previous squatter is shown again and the new one is hidden, with its footprint
    ''' captured for painting.
    ''' </summary>
    Private Sub __SetTargetSquatter(Squatter As CanvasPanel)
        If Not Equals(Squatter, _TargetSquatter) Then
            _TargetSquatter?.Show()
            _TargetSquatter = Squatter
            If _TargetSquatter IsNot Nothing Then
                _TargetSquatter.Hide()
                _TargetSquatterLocation = GetPanelLocation(_TargetSquatter)
            Else
                _TargetSquatterLocation = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' The base handler runs first. Outside edit mode nothing else happens.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If EditMode = False Then Exit Sub
        ' Mouse press, select current panel
        SelectPanel(MousePanel())
        ' The panel under the pointer is selected first, or the selection is cleared over an empty
        ' cell. A left press then starts a gesture on that panel, while a right press opens the
        ' element picker.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Left click: attempt to select a panel
            SetSourcePanel(_SelectedPanel)
            ' A left press on an empty cell leaves no source, so no gesture starts.
            If _SourcePanel Is Nothing Then Exit Sub
            ' Get the type of action to do, and stuff
            Dim Hittest As CanvasPanelHitTestResults = _SourcePanel.HitTest(e.Location)
            If Hittest.IsResize Then
                _IsResizing = True
                _ResizingSides = Hittest.ResizeSides
            Else
                _IsDragMove = True
                ' Offset between the grabbed cell and the panel's top-left cell, so a dragged
                ' panel keeps its grip point. A panel at column 2, row 1 grabbed in cell (3,2)
                ' gives offset (1,1); a pointer later over (6,4) targets (5,3).
                _DragHandleOffset = PositionFromPoint(e.Location) - GetPanelLocation(_SourcePanel).Position
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            ' The picker targets the cell under the pointer, and the delete entry is shown because
            ' the press has just selected any panel there.
            ShowBoardElementPicker()
        End If
    End Sub

    ''' <summary>
    ''' The base handler is not called. Moving with the left button over a source panel either
    ''' updates a resize or starts a drag, and any other movement only updates the cursor from the
    ''' hit test.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)

        If EditMode = False Then Exit Sub
        ' Both the button and an active source are required, so dragging from an empty cell does
        ' nothing.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso _SourcePanel IsNot Nothing Then
            ' Left button is pushed: do drag drop or resize
            If _IsResizing Then
                DoResize(e)
            Else
                ' DoDragDrop runs its own loop until the drop ends. The data is the panel itself,
                ' which GetDraggedPanel accepts only when it is the current source panel.
                DoDragDrop(_SourcePanel, DragDropEffects.Move)
            End If
        Else
            ' Buttons not pushed: show the current hit test
            Dim Hittest As CanvasPanelHitTestResults = PanelHitTest(e.Location)
            ' Hovering shows the resize or move cursor of the panel under the pointer, or the
            ' hit-test result for outside when there is no panel.
            Me.Cursor = Hittest.Cursor

        End If

    End Sub

    ''' <summary>
    ''' A resize is committed here. An active drag with a tracked panel is left alone, because
    ''' OnDragDrop or OnDragLeave resets it. Anything else, such as a click without a gesture,
    ''' resets all gesture state.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        If EditMode Then
            ' Checked first, so a resize gesture never falls into the drag branch.
            If _IsResizing Then
                OnResizeDrop(e)
            ElseIf _IsDragMove AndAlso _DraggedPanel IsNot Nothing Then
            Else
                ' Also restores the source panel hidden by OnMouseDown when no drag or resize
                ' followed.
                ResetDragDropAndResize()
            End If
        End If
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' Order matters: the source is shown again, then clearing the target clears and shows the
    ''' squatter. Next ResetDrop disposes an orphaned dragged panel, and ResetResize clears the
    ''' resize flags. The Finally restores the cursor even if one step throws.
    ''' </summary>
    Private Sub ResetDragDropAndResize()
        Try
            ' Reset all parameters for drag and drop
            SetSourcePanel(Nothing)
            ' An empty location clears the squatter and triggers a repaint.
            SetTargetLocation(Nothing)
            ResetDrop()
            ResetResize()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#Region " DragMove "

    ' Whether a drag and drop is in progress (in case not handled)
    Private _IsDragMove As Boolean

    ' Drag handle offset(To fix the drop location)
    Private _DragHandleOffset As CanvasPosition

    ' Dragged panel needs to be tracked because new panels must be deleted upon failure
    Private _DraggedPanel As CanvasPanel

    ''' <summary>
    ''' Disposes the dragged panel only when it has no parent. That is the temporary panel built by
    ''' GetDraggedPanel for a tree-node drop; panels already on the canvas have a parent and are
    ''' left alone.
    ''' </summary>
    Private Sub ResetDrop()
        _IsDragMove = False
        _DragHandleOffset = Nothing
        ' After a successful new-element drop the element lives on in the board while this
        ' temporary panel is released and disposed; the board's own new panel is created through
        ' UpdateLayout.
        If _DraggedPanel IsNot Nothing AndAlso _DraggedPanel.Parent Is Nothing Then
            _DraggedPanel.ReleaseElement()
            _DraggedPanel.Dispose()
        End If
        _DraggedPanel = Nothing
    End Sub

    ''' <summary>
    ''' Outside edit mode, or when the data is not a recognised panel or tree-node list, the drop is
    ''' refused and all gesture state is reset.
    ''' </summary>
    Protected Overrides Sub OnDragEnter(e As DragEventArgs)
        If EditMode = False Then
            e.Effect = DragDropEffects.None
            ResetDragDropAndResize()
        Else
            ' Track the panel which is being dragged: this would fail if the data is not the dragged panel(Eg source comes from external app)
            _DraggedPanel = GetDraggedPanel(e)
            ' Refusal also covers a panel other than the current source.
            If _DraggedPanel Is Nothing Then
                e.Effect = DragDropEffects.None
                ResetDragDropAndResize()
            Else
                ' Move and Link are both offered; the drop handler does not branch on which effect
                ' is chosen.
                e.Effect = DragDropEffects.Move Or DragDropEffects.Link
            End If
        End If
    End Sub

    ''' <summary>
    ''' Computes the drop proposal on each drag-over. It sets a size limit from the modifier keys,
    ''' offsets the pointer cell by the grab offset, clips a negative origin, and asks
    ''' GetAvailableSpace for the largest free fit, ignoring the dragged panel.
    ''' </summary>
    Protected Overrides Sub OnDragOver(e As DragEventArgs)

        ' No tracked panel, for example after a refused enter, means no proposal.
        If _DraggedPanel Is Nothing Then Exit Sub

        ' Get the maximum sizes according to the modifiers
        Dim maxSize As CanvasSize

        ' Shift+Alt allows the whole grid, Shift alone full width and half height, and Alt alone
        ' half width and full height. With no modifier the source size is used, or 5 columns by 3
        ' rows for a new element.
        If (Control.ModifierKeys And (Keys.Shift Or Keys.Alt)) = (Keys.Shift Or Keys.Alt) Then
            maxSize = New CanvasSize(CanvasLayout.ColumnCount, CanvasLayout.RowCount)
        ElseIf (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
            ' The division is floating-point in Visual Basic, so an odd row count gives a
            ' fractional value that is converted when passed to CanvasSize.
            maxSize = New CanvasSize(CanvasLayout.ColumnCount, CanvasLayout.RowCount / 2)
        ElseIf (Control.ModifierKeys And Keys.Alt) = Keys.Alt Then
            maxSize = New CanvasSize(CanvasLayout.ColumnCount / 2, CanvasLayout.RowCount)
        Else
            ' No modifier, use the source size or the default size
            If Not _SourceLocation.IsEmpty Then
                ' Directly moving the source panel
                maxSize = _SourceLocation.Size
            Else
                ' Coming from else where/ no source
                maxSize = New CanvasSize(5, 3)
            End If
        End If

        ' Resolve the new target position(Taking into account the offset)
        ' If dragging the source, the mouse must first pass the offset to drag the panel
        ' Otherwise and dragging from the designer it is the ouse position

        Dim targetPosition As CanvasPosition = MouseCanvasPosition() - _DragHandleOffset

        ' Adjust the size of the panel if it exceeds the borders
        Dim pushRows As Integer = 0
        ' A target left of or above the grid is pulled back to column or row 0, and the size limit
        ' shrinks by the same amount. A target at column -2 becomes column 0 with two fewer
        ' columns allowed, so the far edge stays where the pointer put it.
        Dim pushCols As Integer = 0

        ' Check rows
        If targetPosition.Row < 0 Then pushRows = -1 * targetPosition.Row
        ' Check columns
        If targetPosition.Column < 0 Then pushCols = -1 * targetPosition.Column

        ' Only runs when something was clipped, leaving in-grid targets unchanged.
        If pushRows + pushCols > 0 Then
            targetPosition.Row += pushRows
            targetPosition.Column += pushCols
            ' Adjust the maximum size
            maxSize.RowSpan -= pushRows
            ' The size limit shrinks by the number of columns pulled back.
            maxSize.ColumnSpan -= pushCols
        End If

        ' Reset the target location
        Dim availableSize As CanvasSize = GetAvailableSpace(targetPosition, maxSize, _DraggedPanel)
        ' Will raise an evvent
        SetTargetLocation(New CanvasLocation(targetPosition, availableSize))

    End Sub

    ''' <summary>
    ''' Commits a drop at the proposed location, or at the source location when no proposal exists.
    ''' A drag-move resizes and then moves the existing panel. A tree-node drop adds either a pasted
    ''' clipboard element or the template element, and then selects the new panel. The Finally
    ''' always resets gesture state.
    ''' </summary>
    Protected Overrides Sub OnDragDrop(e As DragEventArgs)

        Try

            ' If the dragged panel was deleted, just leave
            If _DraggedPanel Is Nothing Then Exit Sub

            ' Drag and drop source and target
            Dim location As CanvasLocation = IIf(_TargetLocation.IsEmpty, _SourceLocation, _TargetLocation)

            ' A drag-move is started only by OnMouseDown on an existing panel; every other
            ' accepted drop is a new element.
            If _IsDragMove Then

                ' With an empty target this compares against an empty size, and SetPanelSize
                ' ignores zero areas.
                If _TargetLocation.Size <> _SourceLocation.Size Then
                    ' Changing size and position rapidly creates contention where cells do not reset well
                    SetPanelSize(_DraggedPanel, _TargetLocation.Size)
                End If
                ' MovePanel swaps with an occupant of the target cell, or refits the panel into
                ' the free space at the target.
                MovePanel(_DraggedPanel, location.Position)

            Else

                ' Paste(Giving proper priority to paste over new element addition)
                Dim element As BoardElement = GuiUtilities.GetUserBoardElement(True, False)

                ' A board element found on the clipboard takes priority and receives the dragged
                ' template's configuration; otherwise the template element itself is added.
                If element Is Nothing Then

                    ' No recognised element in the clipboard: adding the panel element to the canvas
                    ' Under the hood, the dragged panel IS from the same source(external drop is not allowed by Windows.Forms)
                    AddElement(_DraggedPanel.Element, location)

                    ' Select the new panel
                    SelectPanel(MousePanel())
                    ' Activate a cell contents dropper
                    ShowBoardElementPicker()

                Else

                    ' Copy the configuration on the clipboard element
                    element.CopyConfigurationFrom(_DraggedPanel.Element)
                    ' Add the pasted element
                    AddElement(element, location)
                    ' Select the new panel
                    SelectPanel(MousePanel())

                End If

            End If

        Finally
            ' Also releases and disposes the temporary panel of a new-element drop, since that
            ' panel never received a parent.
            ResetDragDropAndResize()
        End Try

    End Sub

    ''' <summary>
    ''' Leaving the canvas mid-drag cancels the whole gesture and restores hidden panels.
    ''' </summary>
    Protected Overrides Sub OnDragLeave(e As EventArgs)
        ResetDragDropAndResize()
    End Sub

    ''' <summary>
    ''' Reads the first data format only. A list of tree nodes becomes a new, unparented panel
    ''' around a template element built from the first node. A CanvasPanel is accepted only if it is
    ''' the current source panel. Any other data gives Nothing.
    ''' </summary>
    Private Function GetDraggedPanel(e As DragEventArgs) As CanvasPanel

        ' The data retrieved depends entirely on which format happens to be listed first.
        Dim DraggedItem = e.Data.GetData(e.Data.GetFormats()(0))

        ' Case new element
        If TypeOf DraggedItem Is List(Of TreeNode) Then

            ' Only the first node of the list is used.
            Dim Node As DalbeTraTreeNode = DraggedItem(0)
            If Node.View Is Nothing Then
                Return Nothing
            Else
                ' Guid.Empty stands for no layout when the node carries none.
                Dim LayoutId As Guid = Guid.Empty
                If Node.Layout IsNot Nothing Then LayoutId = Node.Layout.LayoutId

                ' The template records the view and layout identifiers rather than the objects
                ' themselves.
                Dim Element As New BoardTemplateElement With {
                    .ViewId = Node.View.ViewId,
                    .LayoutId = LayoutId
                }
                ' When the view comes from another dispatcher than the board's grandparent, the
                ' source file path is stored on the element.
                If Not Equals(Board.Parent.Parent, Node.View.ParentDispatcher) Then
                    Element.ExternalProjectPath = Node.View.ParentDispatcher.SerializedFilePath
                End If

                ' The board is attached before the panel is built around the element.
                Element.SetBoard(Board)

                ' Built with this canvas as its owner but not added to the grid; ResetDrop
                ' disposes it if it is still parentless at the end.
                Return New CanvasPanel(Me, Element)
            End If

            ' Case existing element: Given that the event is raised on the source first, _SourcePanel may be out fo sync.
            ' Garantee sync with the datasource
        ElseIf TypeOf DraggedItem Is CanvasPanel Then
            ' Matching by identity keeps the drag in sync with the state set by OnMouseDown.
            If Equals(DraggedItem, _SourcePanel) Then Return _SourcePanel
            Return Nothing
        Else
            Return Nothing
        End If

    End Function

#End Region

#Region " Resizing "

    ' Whether a panel is resizing
    Private _IsResizing As Boolean

    ' Resizing side(s)
    Private _ResizingSides As ResizeSides

    ''' <summary>
    ''' Clears the resize flag and grabbed sides; called from ResetDragDropAndResize.
    ''' </summary>
    Private Sub ResetResize()
        _IsResizing = False
        _ResizingSides = Nothing
    End Sub

    ''' <summary>
    ''' Builds the proposed footprint while resizing. It starts from the previous proposal, or the
    ''' source footprint the first time. The pointer cell is clamped to the free area around that
    ''' footprint, and a rectangle is spanned between the clamped cell and the corner opposite the
    ''' grabbed sides. Example: a footprint on columns 2 to 4, grabbed on its Left side, with the
    ''' pointer in free column 0. The anchor column is 4, so the result starts at column 0 with span
    ''' 5 and unchanged rows.
    ''' </summary>
    Private Sub DoResize(e As MouseEventArgs)

        If Not _IsResizing Then Exit Sub

        ' Resolve source and target locations
        Dim location As CanvasLocation = IIf(_TargetLocation.IsEmpty, _SourceLocation, _TargetLocation)
        ' The source panel is ignored, so its own cells count as free room to grow into.
        Dim allSpaces As CanvasLocation = GetAllSpaces(location, _SourcePanel)
        ' e.Location holds the screen coordinates supplied by the message filter, which
        ' PositionFromPoint converts.
        Dim p As CanvasPosition = PositionFromPoint(e.Location)

        ' Garantee that the current position is within the allowed zone
        Dim boundedPosition As New CanvasPosition(Math.Min(Math.Max(p.Column, allSpaces.Column), allSpaces.Right),
                                                  Math.Min(Math.Max(p.Row, allSpaces.Row), allSpaces.Bottom))

        ' Set the appropriate cursor
        Me.Cursor = _ResizingSides.Cursor

        ' Resolve the resized location
        Dim ResizedLocation As CanvasLocation

        ' Get the original opposite corner
        Dim oppositeCorner As CanvasPosition = GetOppositePosition(_ResizingSides, location)

        ' Build the resized location
        Select Case _ResizingSides

            ' Dragging a vertical side changes only the columns and keeps the row band.
            Case ResizeSides.Left, ResizeSides.Right

                ' Min and Abs let the pointer cross the anchor, flipping which side grows; the
                ' span is inclusive, hence +1.
                ResizedLocation = New CanvasLocation(Math.Min(oppositeCorner.Column, boundedPosition.Column),
                                                     location.Row,
                                                     Math.Abs(oppositeCorner.Column - boundedPosition.Column) + 1,
                                                     location.RowSpan)

            ' Dragging a horizontal side changes only the rows.
            Case ResizeSides.Top, ResizeSides.Bottom

                ResizedLocation = New CanvasLocation(location.Column,
                                                     Math.Min(oppositeCorner.Row, boundedPosition.Row),
                                                     location.ColumnSpan,
                                                     Math.Abs(oppositeCorner.Row - boundedPosition.Row) + 1)

            ' A corner grab resizes both axes against the opposite corner.
            Case ResizeSides.TopLeft, ResizeSides.TopRight, ResizeSides.BottomLeft, ResizeSides.BottomRight

                ResizedLocation = New CanvasLocation(Math.Min(oppositeCorner.Column, boundedPosition.Column),
                                                     Math.Min(oppositeCorner.Row, boundedPosition.Row),
                                                     Math.Abs(oppositeCorner.Column - boundedPosition.Column) + 1,
                                                     Math.Abs(oppositeCorner.Row - boundedPosition.Row) + 1)

        End Select

        ' Will raise an evvent
        SetTargetLocation(ResizedLocation)

    End Sub

    ''' <summary>
    ''' The fixed anchor for a resize. When the sides include the Left bit, the anchor column is the
    ''' right edge, otherwise the left column; when they include the Top bit, the anchor row is the
    ''' bottom row, otherwise the top row.
    ''' </summary>
    Private Function GetOppositePosition(sides As ResizeSides, location As CanvasLocation) As CanvasPosition
        Return New CanvasPosition(If((sides And ResizeSides.Left) = ResizeSides.Left, location.Right, location.Column),
                                  If((sides And ResizeSides.Top) = ResizeSides.Top, location.Bottom, location.Row))
    End Function

    ''' <summary>
    ''' Commits a resize. When the top-left changed, the panel is moved before its final size is
    ''' set; otherwise only the size changes. The Finally resets all gesture state, including after
    ''' an early exit on an empty target.
    ''' </summary>
    Private Sub OnResizeDrop(e As MouseEventArgs)
        If Not _IsResizing Then Exit Sub
        If _SourcePanel Is Nothing Then Exit Sub

        Try
            ' An empty proposal leaves the panel as it was.
            If _TargetLocation.IsEmpty Then Exit Sub
            ' Size change implies a move if the cursor is on the left or the top
            If _TargetLocation.Position <> _SourceLocation.Position Then

                ' Moving first lets MovePanel fit the panel at the new origin; the resize that
                ' follows sets the exact proposed span.
                MovePanel(_SourcePanel, _TargetLocation.Position)
                SetPanelSize(_SourcePanel, _TargetLocation.Size)

            Else

                ' Only the far edges moved, so no repositioning is needed.
                SetPanelSize(_SourcePanel, _TargetLocation.Size)

            End If
        Finally
            ResetDragDropAndResize()
        End Try
    End Sub

    ''' <summary>
    ''' The base handler is not called. Only an active resize reacts, by being cancelled; the filter
    ''' raises this when the pointer leaves the control.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        If _IsResizing Then OnresizeLeave(e)
    End Sub

    ''' <summary>
    ''' Cancels a resize in progress and shows the hidden source panel again.
    ''' </summary>
    Private Sub OnresizeLeave(e As EventArgs)
        If Not _IsResizing Then Exit Sub
        If _SourcePanel Is Nothing Then Exit Sub
        ResetDragDropAndResize()
    End Sub

#End Region

    ''' <summary>
    ''' Only in edit mode. Cells in the proposed footprint get DropBackColor; cells in the
    ''' squatter's footprint but not in the proposal get SwapBackColor.
    ''' </summary>
    Private Sub Canvaslayout_CellPaint(sender As Object, e As System.Windows.Forms.TableLayoutCellPaintEventArgs) Handles CanvasLayout.CellPaint
        If EditMode Then
            ' The target test comes first, so overlapping cells show the drop colour.
            If _TargetLocation.Contains(e.Column, e.Row) Then
                Using b As New SolidBrush(DropBackColor)
                    e.Graphics.FillRectangle(b, e.CellBounds)
                End Using
            ElseIf _TargetSquatterLocation.Contains(e.Column, e.Row) Then
                Using b As New SolidBrush(SwapBackColor)
                    e.Graphics.FillRectangle(b, e.CellBounds)
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' While a source panel is set in edit mode, a dotted outline is drawn where it sits, using the
    ''' bounds of the hidden panel. When a squatter exists, Swap is written centred over its area.
    ''' </summary>
    Private Sub CanvasLayout_Paint(sender As Object, e As PaintEventArgs) Handles CanvasLayout.Paint
        If EditMode Then
            ' Drawn only during a gesture, because the source is cleared by every reset.
            If _SourcePanel IsNot Nothing Then
                Using pn As New Pen(SelectedPanelBorderColor, 2) With {.DashStyle = Drawing2D.DashStyle.Dot}
                    e.Graphics.DrawRectangle(pn, _SourcePanel.Bounds)
                End Using
                ' The squatter is hidden, so the text is drawn on the grid surface over its
                ' bounds.
                If _TargetSquatter IsNot Nothing Then
                    ' Mask the squatter icon
                    Dim MaskedSquatterFormat As New StringFormat With {
                                .Alignment = StringAlignment.Center,
                                .LineAlignment = StringAlignment.Center
                                }
                    ' The squatter's bounds are relative to CanvasLayout, the surface being
                    ' painted.
                    Dim SquatterRectangle As New Rectangle(_TargetSquatter.Left, _TargetSquatter.Top, _TargetSquatter.Width, _TargetSquatter.Height)

                    Using swapFont As New Font(Font.FontFamily, 18, Drawing.FontStyle.Bold)
                        e.Graphics.DrawString("Swap", swapFont, Brushes.DarkOrange, SquatterRectangle, MaskedSquatterFormat)
                    End Using

                End If
            End If
        End If
    End Sub

#End Region

#Region " Selection "

    ''' <summary>
    ''' Current selection; read by GetPanelBorderColor, OnKeyUp, the picker and the element menu
    ''' handler.
    ''' </summary>
    Private _SelectedPanel As CanvasPanel
    Public ReadOnly Property SelectedPanel As CanvasPanel
        Get
            Return _SelectedPanel
        End Get
    End Property

    ''' <summary>
    ''' Acts only when the selection changes. Both the old and the new panel are invalidated so
    ''' their border colours repaint, and SelectedPanelChanged is raised once.
    ''' </summary>
    Public Sub SelectPanel(Panel As CanvasPanel)
        If Not Equals(Panel, _SelectedPanel) Then
            Dim previous As CanvasPanel = _SelectedPanel
            _SelectedPanel = Panel
            ' A Nothing previous or new panel is skipped, so clearing and first selection both
            ' work.
            If previous IsNot Nothing Then previous.Invalidate()
            If Panel IsNot Nothing Then Panel.Invalidate()
            OnSelectedPanelChanged(EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' When the element has no panel yet, the selection is left unchanged rather than cleared.
    ''' </summary>
    Public Sub SelectPanel(Element As BoardElement)
        Dim panel As CanvasPanel = GetElementPanel(Element)
        If panel IsNot Nothing Then SelectPanel(panel)
    End Sub

    Public Sub ClearSelection()
        ' DirectCast picks the panel overload; plain Nothing would match both overloads.
        SelectPanel(DirectCast(Nothing, CanvasPanel))
    End Sub

    Public Event SelectedPanelChanged(sender As Object, e As EventArgs)
    Protected Sub OnSelectedPanelChanged(e As EventArgs)
        RaiseEvent SelectedPanelChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Acts only when a panel is selected. Escape clears the selection, and Delete asks for
    ''' confirmation before removing the element. Key-ups arrive through the message filter while
    ''' the pointer is inside.
    ''' </summary>
    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
        If _SelectedPanel IsNot Nothing Then
            ' ESC: clear the selection
            If e.KeyCode = Keys.Escape Then
                ClearSelection()
            ElseIf e.KeyCode = Keys.Delete Then
                UserDeleteSelectedElement()
            End If
        End If
        MyBase.OnKeyUp(e)
    End Sub

#End Region

#Region " Ghost Panels (Board elements) "

    'The context menu used to populate and pick board elements
    Private Sub LoadBoardElementMenu()
        ' Removes earlier instantiator items so rebuilding never duplicates them; fixed items such
        ' as the delete entry stay.
        ClearBoardElementMenu()
        ' The sort key puts False, for data elements, or True in front of the display name, and
        ' sorts descending. Inserting each item at index 0 then reverses that order. The menu
        ' therefore lists data elements A to Z, then the other elements A to Z, above the fixed
        ' items.
        For Each elementInstantiator As BoardElementInstantiator In BoardElementProvider.Provider.Instantiators.OrderByDescending( _
                                                                Function(i) String.Format("{0}{1}", Not i.ElementType.IsDataElement, i.DisplayName))
            Dim mi As New ToolStripElementInstantiator With {
                .Instantiator = elementInstantiator
            }
            AddHandler mi.Click, AddressOf BoardElementMenuItem_Clicked
            ' Insert(0) keeps the instantiators ahead of the fixed menu items.
            BoardElementCM.Items.Insert(0, mi)
        Next
    End Sub

    ''' <summary>
    ''' ToArray snapshots the items, because removing from the collection while enumerating it would
    ''' fail.
    ''' </summary>
    Private Sub ClearBoardElementMenu()
        For Each mi As ToolStripElementInstantiator In BoardElementCM.Items.OfType(Of ToolStripElementInstantiator).ToArray
            BoardElementCM.Items.Remove(mi)
        Next
    End Sub

    'The location of the drop in the canvas reference(Prevents mouse move and deactivate issues)
    Private _DropElementLocation As CanvasLocation

    ''' <summary>
    ''' Defaults to the pointer position in screen coordinates. Without an explicit location, the
    ''' drop location is the cell under the menu point with up to 5 columns by 3 rows of free space.
    ''' It is stored so a later menu click still targets it after the pointer has moved.
    ''' </summary>
    Public Sub ShowBoardElementPicker(Optional MenuLocation As Point? = Nothing, Optional ElementLocation As CanvasLocation? = Nothing)

        ' Control.MousePosition is in screen coordinates, matching both PositionFromPoint and
        ' ContextMenuStrip.Show.
        If Not MenuLocation.HasValue Then MenuLocation = Control.MousePosition

        If ElementLocation.HasValue Then
            _DropElementLocation = ElementLocation.Value
        Else
            ' A point outside the grid's columns or rows gives Nothing here.
            Dim p As CanvasPosition = PositionFromPoint(MenuLocation.Value)
            ' An occupied cell yields an empty size, which AddElement still writes to the element.
            _DropElementLocation = New CanvasLocation(p, GetAvailableSpace(p, New CanvasSize(5, 3), Nothing))
        End If

        ' The delete entries are shown only with a selection, since UserDeleteSelectedElement acts
        ' on the selected panel.
        Dim Visible As Boolean = _SelectedPanel IsNot Nothing
        DeleteSeparator.Visible = Visible
        DeleteElementMI.Visible = Visible

        ' While this menu is visible, PreFilterMessage passes every message through without
        ' synthesizing events.
        BoardElementCM.Show(MenuLocation.Value)
    End Sub

    ' Instantiate the selected element and changes the appearance of the Canvas accordingly
    Private Sub BoardElementMenuItem_Clicked(sender As Object, e As EventArgs)
        ' With no selection, the new element goes to the stored drop location. With a selection,
        ' it takes the selected element's configuration and replaces it. Either way the new
        ' element is then selected, and failures are reported with the exception message.
        Try

            If Not TypeOf sender Is ToolStripElementInstantiator Then Exit Sub

            ' Add the element to the board
            Dim ToolStripInstantiator As ToolStripElementInstantiator = sender

            ' Create an element from the designated instantiator
            Dim Element As BoardElement = ToolStripInstantiator.Instantiator.CreateInstance

            ' The picker opened by a right press on a panel has already selected it, so that path
            ' replaces rather than adds.
            If SelectedPanel Is Nothing Then
                ' Add the element at the position of the right click
                AddElement(Element, _DropElementLocation)
            Else
                ' The new location is read from the new element's Position and Size after this
                ' copy. The old element is removed before the add, freeing its cells for the
                ' replacement.
                Element.CopyConfigurationFrom(SelectedPanel.Element)
                ' Delete the previous panel
                Board.Elements.Remove(SelectedPanel.Element)
                ' Add the new element at the same location and select it
                AddElement(Element, New CanvasLocation(Element.Position.X, Element.Position.Y, Element.Size.Width, Element.Size.Height))
            End If

            ' By the time this runs, the element's panel exists through the ListChanged handling
            ' of the add; if it does not, the selection stays as it was.
            SelectPanel(Element)
        Catch ex As Exception
            MessageBox.Show(String.Format("Element cannot be used: {0}", ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen parts of FromElement's style onto every other element of the board. A
    ''' Nothing result from the options form ends without changes.
    ''' </summary>
    Public Sub ApplyGlobalElementStyle(FromElement As BoardElement)

        If _Board Is Nothing Then Exit Sub

        ' Get the options
        Dim options As ApplyGlobalStyleOptions = ApplyGlobalStyleOptionsUF.GetOptions
        ' A Nothing options result leaves every element untouched.
        If options Is Nothing Then Exit Sub

        For Each e As BoardElement In _Board.Elements

            ' Reference identity, so only the exact source element is skipped.
            If e Is FromElement Then
                ' Source element is already styled properly
                Continue For
            End If

            If options.ApplyPanelStyle Then
                e.BackColor = FromElement.BackColor
                e.BorderColor = FromElement.BorderColor
                e.BorderWidth = FromElement.BorderWidth
            End If

            If options.ApplyTitleStyle Then
                e.TitleStyle.CopyApperanceFrom(FromElement.TitleStyle, options.ApplyTitleVisibility)
            End If

            If options.ApplySubTitleStyle Then
                e.SubTitleStyle.CopyApperanceFrom(FromElement.SubTitleStyle, options.ApplySubTitleVisibility)
            End If

            If options.ApplyInformationStyle Then
                e.InformationStyle.CopyApperanceFrom(FromElement.InformationStyle, options.ApplyInformationVisibility)
            End If

        Next

    End Sub

#End Region

#Region " Maximisation "

    ' The maximised element on the canvas
    Private _MaximisedPanel As CanvasPanel

    ' Tests whether the panel passed in argument is maximised
    ' Warns this method is reserved to CanvasPanel to properly show DockStyle.Fill
    Public Function IsMaximised(Panel As CanvasPanel) As Boolean
        ' Passing Nothing returns True when no panel is maximised.
        Return Equals(_MaximisedPanel, Panel)
    End Function

    ' Maximizes the designated panel by optimizing the splitting locations
    Public Sub Maximize(Panel As CanvasPanel)

        ' Toggles maximisation. Passing Nothing or the maximised panel restores every column and
        ' row to 100 and re-applies the board edges; any other panel collapses all columns and
        ' rows outside its span to 0. The panel must already be on the canvas, otherwise an
        ' ArgumentException is thrown.
        If Panel IsNot Nothing AndAlso Not GetPanels.Contains(Panel) Then Throw New ArgumentException("The panel must be on the canvas to be maximized.")

        ' Layout is suspended for all style changes, so the grid re-lays out once in the Finally.
        Try
            ' Suspended inside the Try so the Finally always pairs it with ResumeLayout.
            CanvasLayout.SuspendLayout()

            ' Switching from maximized to no maximized or direct maximized selection
            If IsMaximised(Panel) OrElse Panel Is Nothing Then

                ' Maximized panel: restore the row and column styles
                For i As Integer = 0 To CanvasLayout.ColumnCount - 1
                    ' A uniform 100 gives every percent column an equal share; SyncBoardEdges then
                    ' overrides the edge columns and rows.
                    CanvasLayout.ColumnStyles(i).Width = 100
                Next
                For i As Integer = 0 To CanvasLayout.RowCount - 1
                    CanvasLayout.RowStyles(i).Height = 100
                Next
                ' Must follow the uniform reset, or absolute edge sizes would be overwritten.
                SyncBoardEdges()
                _MaximisedPanel = Nothing

            Else

                ' Not the maximized panel, collapse all the other rows and columns
                Dim pnlLoc As CanvasLocation = GetPanelLocation(Panel)

                For i As Integer = 0 To CanvasLayout.ColumnCount - 1
                    ' Columns outside the panel's span collapse to zero, leaving only its span
                    ' visible.
                    If i < pnlLoc.Column OrElse i > pnlLoc.Right Then
                        CanvasLayout.ColumnStyles(i).Width = 0
                    Else
                        With CanvasLayout.ColumnStyles(i)
                            ' Spanned columns are forced to Percent, so even an absolute edge
                            ' column shares the width equally.
                            .SizeType = SizeType.Percent
                            .Width = 100
                        End With
                    End If
                Next
                For i As Integer = 0 To CanvasLayout.RowCount - 1
                    If i < pnlLoc.Row OrElse i > pnlLoc.Bottom Then
                        ' Rows outside the panel's span collapse to zero.
                        CanvasLayout.RowStyles(i).Height = 0
                    Else
                        CanvasLayout.RowStyles(i).Height = 100
                    End If
                Next

                _MaximisedPanel = Panel

            End If

            ' Shows/ hide panels
            UpdatePanelsMargins()
            ' Margins are recomputed first for the new mode. Then every panel is visible when
            ' nothing is maximised, and only the maximised panel otherwise.
            GetPanels.ForEach(Sub(p) p.Visible = (_MaximisedPanel Is Nothing OrElse Equals(_MaximisedPanel, p)))

        Finally
            ' ResumeLayout(True) forces the pending layout to run immediately.
            CanvasLayout.ResumeLayout(True)
        End Try

    End Sub

#End Region

#Region " Panels Locations "

    ' Checks is the panel takes the whole layout
    Public Function IsFullPagePanel(Panel As CanvasPanel) As Boolean
        ' True only when the panel starts at the top-left cell and spans every column and row.
        Dim location As CanvasLocation = GetPanelLocation(Panel)
        Return location.Position.Row = 0 AndAlso location.Position.Column = 0 AndAlso location.ColumnSpan = CanvasLayout.ColumnCount AndAlso location.RowSpan = CanvasLayout.RowCount
    End Function

    ''' <summary>
    ''' An empty target cell, or one holding the panel itself, moves the panel and first shrinks it
    ''' to what fits there, ignoring itself. An occupied cell swaps the two panels. Example: a 3×2
    ''' panel moved where only two free columns remain becomes 2×2. Failures are reported, not
    ''' thrown.
    ''' </summary>
    Private Sub MovePanel(panel As CanvasPanel, position As CanvasPosition)
        Try
            Dim target As Control = Nothing
            If position.IsValid Then
                target = CanvasLayout.GetControlFromPosition(position.Column, position.Row)
            End If
            ' An invalid position leaves the target as Nothing, so the move path runs, and
            ' SetPanelPosition then ignores negative positions.
            If target Is Nothing OrElse target Is panel Then
                ' Empty cell (or same cell) as a target: just resize and move
                Dim location As CanvasLocation = GetPanelLocation(panel)
                ' The size is fitted before the position changes, so the span never overlaps
                ' another panel at the new origin.
                Dim size As CanvasSize = GetAvailableSpace(position, location.Size, panel)
                If size <> location.Size Then SetPanelSize(panel, size)
                SetPanelPosition(panel, position)
            Else
                ' Square is taken: swap
                SwapPanels(panel, target)
            End If
        Catch ex As Exception
            MessageBox.Show("The panel cannot be moved there." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both locations are captured before anything changes. Each panel then takes the other's exact
    ''' size and top-left cell, with the size set before the position.
    ''' </summary>
    Private Sub SwapPanels(panel1 As CanvasPanel, panel2 As CanvasPanel)

        Dim location1 As CanvasLocation = GetPanelLocation(panel1)
        Dim location2 As CanvasLocation = GetPanelLocation(panel2)

        ' set the size of the second panel
        SetPanelSize(panel2, location1.Size)
        SetPanelPosition(panel2, location1.Position)
        ' Set the size and position of the first panel
        SetPanelSize(panel1, location2.Size)
        SetPanelPosition(panel1, location2.Position)

    End Sub

    ''' <summary>
    ''' Negative positions are ignored. Otherwise the grid cell is set, the element's Position is
    ''' updated to match, and margins are recomputed, because edge contact may have changed.
    ''' </summary>
    Private Sub SetPanelPosition(panel As CanvasPanel, position As CanvasPosition)
        Try
            ' Silently keeps the old position for out-of-grid origins.
            If position.Column < 0 OrElse position.Row < 0 Then Exit Sub
            CanvasLayout.SetCellPosition(panel, position.TableLayoutPosition)
            ' Keeps the element in step with the grid, so a later UpdateLayout reproduces the same
            ' cell.
            panel.Element.Position = New Point(position.Column, position.Row)
            SetPanelMargins(panel)
        Catch ex As Exception
            MessageBox.Show("The panel cannot be moved there." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets both spans, writes them back to the element's Size, and recomputes margins, because the
    ''' far edges may now touch the grid boundary.
    ''' </summary>
    Private Sub SetPanelSize(panel As CanvasPanel, size As CanvasSize)
        Try
            ' A zero or negative area leaves the current spans untouched.
            If size.Area <= 0 Then Exit Sub
            CanvasLayout.SetColumnSpan(panel, size.ColumnSpan)
            CanvasLayout.SetRowSpan(panel, size.RowSpan)
            panel.Element.Size = New Size(size.ColumnSpan, size.RowSpan)
            SetPanelMargins(panel)
        Catch ex As Exception
            MessageBox.Show("The panel cannot be resized this way." & vbCrLf & ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Gets the panel associated with the board element
    Private Function GetElementPanel(element As BoardElement) As Object
        ' Matches panels by Element.Equals and returns the first match, or Nothing when the
        ' element has no panel.
        Return CanvasLayout.Controls.OfType(Of CanvasPanel).FirstOrDefault(Function(p) p.Element.Equals(element))
    End Function

    Private Function MouseCanvasPosition() As CanvasPosition
        Return PositionFromPoint(Control.MousePosition)
    End Function

    Private Function MousePanel() As CanvasPanel
        Return PanelFromPoint(Control.MousePosition)
    End Function

    ''' <summary>
    ''' Converts a screen point to the grid's client space and accumulates column widths, then row
    ''' heights, until they pass the point. Example: widths 100, 120 and 80 with x = 150 give column
    ''' 1. A point past the last column or row returns Nothing.
    ''' </summary>
    Private Function PositionFromPoint(pt As Point) As CanvasPosition
        pt = CanvasLayout.PointToClient(pt)
        ' Search for columns
        Dim columnWidths As Integer() = CanvasLayout.GetColumnWidths
        Dim w As Integer = columnWidths(0)
        Dim c As Integer = 0
        ' The comparison is strict, so x = 100 still lands in column 0, and any point left of the
        ' grid also resolves to column 0.
        While w < pt.X
            c += 1
            ' Running past the last column means the point lies right of the grid.
            If c > columnWidths.Count - 1 Then Return Nothing
            w += columnWidths(c)
        End While
        ' Search for row columns
        Dim rowHeights As Integer() = CanvasLayout.GetRowHeights
        Dim h As Integer = rowHeights(0)
        Dim r As Integer = 0
        While h < pt.Y
            r += 1
            If r > rowHeights.Count - 1 Then Return Nothing
            h += rowHeights(r)
        End While
        ' Return the result
        Return New CanvasPosition(c, r)
    End Function

    ''' <summary>
    ''' Resolves the cell under a screen point, then the control occupying it, which can be Nothing
    ''' for an empty cell.
    ''' </summary>
    Private Function PanelFromPoint(pt As Point) As CanvasPanel
        Dim canvasCoordinates As CanvasPosition = PositionFromPoint(pt)
        Return CanvasLayout.GetControlFromPosition(canvasCoordinates.Column, canvasCoordinates.Row)
    End Function

    Private Function PanelHitTest(pt As Point) As CanvasPanelHitTestResults
        Dim p As CanvasPanel = PanelFromPoint(pt)
        ' With no panel under the point the result is Out; otherwise the panel's own hit test
        ' receives the screen point unchanged.
        If p Is Nothing Then Return CanvasPanelHitTestResults.Out Else Return p.HitTest(pt)
    End Function

#End Region

End Class
End Namespace
