' Pairs SuspendControlLayout with ResumeControlLayout, which takes an Apply flag, and exposes
' LayoutSuspensionLevel.
Namespace DalbeTra.Api.Gui
Public Interface IDelayControlLayout
    Sub SuspendControlLayout()
    Sub ResumeControlLayout(Apply As Boolean)
    ReadOnly Property LayoutSuspensionLevel As Integer
End Interface
End Namespace
