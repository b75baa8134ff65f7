' Event data carrying the RowFilterChangeSources value given at construction.
Namespace DalbeTra.Api
Public Class RowFilterChangeEventArgs
    Inherits EventArgs
    Sub New(ByVal SourceType As RowFilterChangeSources)
        _SourceType = SourceType
    End Sub
    Public ReadOnly Property SourceType As RowFilterChangeSources
End Class
End Namespace
