' Describes a rectangular block of grid cells as a top-left CanvasPosition plus a CanvasSize, and
' answers edge and hit-test queries from those two parts. Column, Row, ColumnSpan and RowSpan only
' read through to the parts. Right and Bottom give inclusive last indices that Contains compares
' against, and equality defers to the parts' own operators.
Namespace DalbeTra.Api.Gui
    Public Structure CanvasLocation
        Public Sub New(ByVal column As Integer, ByVal row As Integer, ByVal columnSpan As Integer, ByVal rowSpan As Integer)
            Me.Position = New CanvasPosition(column, row)
            Me.Size = New CanvasSize(columnSpan, rowSpan)
        End Sub

        Public Sub New(ByVal position As CanvasPosition, ByVal size As CanvasSize)
            Me.Position = position
            Me.Size = size
        End Sub

        ''' <summary>
        ''' Position and Size are structures, so to move or resize a location, assign a whole new
        ''' value rather than changing a member of the copy that the getter returns.
        ''' </summary>
        Public Property Position() As CanvasPosition
        Public Property Size() As CanvasSize
        Public ReadOnly Property Column() As Integer
            Get
                Return Me.Position.Column
            End Get
        End Property

        Public ReadOnly Property Row() As Integer
            Get
                Return Me.Position.Row
            End Get
        End Property

        Public ReadOnly Property ColumnSpan() As Integer
            Get
                Return Me.Size.ColumnSpan
            End Get
        End Property

        Public ReadOnly Property RowSpan() As Integer
            Get
                Return Me.Size.RowSpan
            End Get
        End Property

        Public ReadOnly Property Right() As Integer
            Get
                ' This is the last column covered, counted inclusively: column 2 with span 3
                ' covers columns 2, 3 and 4, so Right is 2 + 3 - 1 = 4. A span of 0 gives Right =
                ' Column - 1.
                Return Me.Column + Me.Size.ColumnSpan - 1
            End Get
        End Property

        Public ReadOnly Property Bottom() As Integer
            Get
                Return Me.Row + Me.Size.RowSpan - 1
            End Get
        End Property

        Public ReadOnly Property IsEmpty() As Boolean
            Get
                ' The location is empty only when it sits at (0,0) and both spans are 0, so a zero
                ' size at any other position is not empty.
                Return Me.Position.IsEmpty AndAlso Me.Size.IsEmpty
            End Get
        End Property

        Public ReadOnly Property Area() As Integer
            Get
                Return Me.Size.Area
            End Get
        End Property

        Public Function Contains(ByVal position As CanvasPosition) As Boolean
            Return Me.Contains(position.Column, position.Row)
        End Function

        Public Function Contains(ByVal column As Integer, ByVal row As Integer) As Boolean
            ' Every bound is inclusive, so a block at (2,1) spanning 3 by 2 contains cell (4,2)
            ' but not (5,2). With a zero span, Right falls below Column or Bottom falls below Row,
            ' and then no cell matches.
            Return (Me.Column <= column) AndAlso (Me.Right >= column) AndAlso (Me.Row <= row) AndAlso (Me.Bottom >= row)
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("({0},{1},{2},{3})", Me.Column, Me.Row, Me.ColumnSpan, Me.RowSpan)
        End Function

        Public Shared Operator =(ByVal v1 As CanvasLocation, ByVal v2 As CanvasLocation)
            Return v1.Position = v2.Position AndAlso v1.Size = v2.Size
        End Operator

        Public Shared Operator <>(ByVal v1 As CanvasLocation, ByVal v2 As CanvasLocation)
            Return Not (v1 = v2)
        End Operator
    End Structure
End Namespace
