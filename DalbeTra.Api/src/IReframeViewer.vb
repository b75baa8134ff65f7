' Contract for reframing a viewer on its selection with a ReframeMode and ratio.
Namespace DalbeTra.Api
Public Interface IReframeViewer
    Sub ReframeOnSelection(ByVal FitMode As ReframeMode, ByVal FitRatio As Double)
End Interface
End Namespace
