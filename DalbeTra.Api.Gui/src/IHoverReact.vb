' Two parameterless callbacks, one for the mouse entering and one for it leaving.
Namespace DalbeTra.Api.Gui
Public Interface IHoverReact
    Sub MouseEnterAction()
    Sub MouseLeaveAction()
End Interface
End Namespace
