' Holds a column and row on the canvas grid. Positions can be offset by adding or subtracting
' another position field by field, and can be converted to a Windows Forms
' TableLayoutPanelCellPosition for placing controls in a table layout.
Namespace DalbeTra.Api.Gui
    Public Structure CanvasPosition
        Public Sub New(ByVal column As Integer, ByVal row As Integer)
            Me.Column = column
            Me.Row = row
        End Sub

        Public Property Column() As Integer
        Public Property Row() As Integer
        Public ReadOnly Property IsEmpty() As Boolean
            Get
                ' The origin (0,0) counts as empty, so this check cannot tell a real top-left cell
                ' apart from a position that was never set.
                Return (Me.Column = 0) AndAlso (Me.Row = 0)
            End Get
        End Property

        Public Function IsValid() As Boolean
            ' A position is invalid only when a coordinate is negative, as the - operator can
            ' produce. Nothing here checks an upper bound against the grid's size.
            Return (Me.Row >= 0) AndAlso (Me.Column >= 0)
        End Function

        Public Function TableLayoutPosition() As TableLayoutPanelCellPosition
            ' Column goes first, matching the argument order of the TableLayoutPanelCellPosition
            ' constructor.
            Dim cell As TableLayoutPanelCellPosition = New TableLayoutPanelCellPosition(Me.Column, Me.Row)
            Return cell
        End Function

        Public Shared Operator +(ByVal p1 As CanvasPosition, ByVal p2 As CanvasPosition) As CanvasPosition
            ' Adds field by field: (1,2) + (3,1) gives (4,3).
            Return New CanvasPosition(p1.Column + p2.Column, p1.Row + p2.Row)
        End Operator

        Public Shared Operator -(ByVal p1 As CanvasPosition, ByVal p2 As CanvasPosition) As CanvasPosition
            ' Subtracts field by field: (1,2) - (3,1) gives (-2,1), which IsValid rejects.
            Return New CanvasPosition(p1.Column - p2.Column, p1.Row - p2.Row)
        End Operator

        Public Overrides Function ToString() As String
            Return String.Format("({0},{1})", Me.Column, Me.Row)
        End Function

        Public Shared Operator =(ByVal v1 As CanvasPosition, ByVal v2 As CanvasPosition)
            Return v1.Column = v2.Column AndAlso v1.Row = v2.Row
        End Operator

        Public Shared Operator <>(ByVal v1 As CanvasPosition, ByVal v2 As CanvasPosition)
            Return Not (v1 = v2)
        End Operator
    End Structure
End Namespace
