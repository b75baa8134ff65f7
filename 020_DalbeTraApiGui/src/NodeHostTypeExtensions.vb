Namespace DalbeTra.Api.Gui
Public Module NodeHostTypeExtensions

    Public Function ChildType(t As IxleRel.Api.NodeHostType) As IxleRel.Api.NodeHostType 
        Select case t
            Case IxleRel.Api.NodeHostType.Dispatcher
            Return IxleRel.Api.NodeHostType.DataSource
            
            Case IxleRel.Api.NodeHostType.DataSource
                Return IxleRel.Api.NodeHostType.View
            
            Case IxleRel.Api.NodeHostType.View
                Return IxleRel.Api.NodeHostType.Layout
            
            ' Layout and every other kind fall here, so they hold no child nodes and None is
            ' returned.
            Case Else
                Return IxleRel.Api.NodeHostType.None
            End Select
    End Function

End Module
End Namespace
