' Holds how many columns and rows a block spans, along with its cell count and a test for a size
' with both spans at zero.
Namespace DalbeTra.Api.Gui
    Public Structure CanvasSize
        Public Sub New(ByVal columnSpan As Integer, ByVal rowSpan As Integer)
            Me.ColumnSpan = columnSpan
            Me.RowSpan = rowSpan
        End Sub

        Public Property ColumnSpan() As Integer
        Public Property RowSpan() As Integer
        Public ReadOnly Property Area() As Integer
            Get
                ' This is the number of cells covered: 3 columns by 2 rows gives 6. A single zero
                ' span makes Area 0 even though IsEmpty stays false, as for (0,5).
                Return Me.RowSpan * Me.ColumnSpan
            End Get
        End Property

        Public ReadOnly Property IsEmpty() As Boolean
            Get
                Return (Me.ColumnSpan = 0) AndAlso (Me.RowSpan = 0)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return String.Format("({0},{1})", Me.ColumnSpan, Me.RowSpan)
        End Function

        Public Shared Operator =(ByVal v1 As CanvasSize, ByVal v2 As CanvasSize)
            ' Equality compares spans field by field, so (2,3) and (3,2) differ even though they
            ' have the same Area.
            Return (v1.ColumnSpan = v2.ColumnSpan) AndAlso (v1.RowSpan = v2.RowSpan)
        End Operator

        Public Shared Operator <>(ByVal v1 As CanvasSize, ByVal v2 As CanvasSize)
            Return Not (v1 = v2)
        End Operator
    End Structure
End Namespace
