' Maps each node host level to the level directly beneath it, forming the chain Dispatcher,
' DataSource, View, Layout.
Namespace DalbeTra.Api.Gui
Public Module NodeHostTypeExtensions

    Public Function ChildType(t As NodeHostType) As NodeHostType 
        Select case t
            Case NodeHostType.Dispatcher
            Return NodeHostType.DataSource
            
            Case NodeHostType.DataSource
                Return NodeHostType.View
            
            Case NodeHostType.View
                Return NodeHostType.Layout
            
            ' Layout and every other value have no child level, so they map to None, which ends
            ' the chain.
            Case Else
                Return NodeHostType.None
            End Select
    End Function

End Module
End Namespace
