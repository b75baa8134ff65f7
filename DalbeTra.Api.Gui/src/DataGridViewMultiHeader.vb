Namespace DalbeTra.Api.Gui
''' <summary>
''' Multi-level merged headers above a grid, whose rebuilding can be put off while the grid's
''' columns are being changed.
''' </summary>
Public Class DataGridViewMultiHeader
    Inherits DataGridViewHeaderGroup

    Private _SuspendLevel As Integer
    Private _ParsePending As Boolean

    Public Sub SuspendHeadersLayout()
        _SuspendLevel += 1
    End Sub

    ''' <summary>
    ''' Ends one suspension; the last one rebuilds the headers when asked or when a rebuild was
    ''' put off meanwhile.
    ''' </summary>
    Public Sub ResumeHeadersLayout(parse As Boolean)
        _SuspendLevel = Math.Max(_SuspendLevel - 1, 0)
        If _SuspendLevel = 0 AndAlso (parse OrElse _ParsePending) Then
            _ParsePending = False
            ParseHeaders()
        End If
    End Sub

    Public Overrides Sub ParseHeaders()
        If _SuspendLevel > 0 Then
            _ParsePending = True
        Else
            MyBase.ParseHeaders()
        End If
    End Sub

End Class
End Namespace
