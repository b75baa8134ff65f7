Namespace DalbeTra.Api.Gui
Partial Public Class SourceAuthenticationPicker
    Inherits System.Windows.Forms.FlowLayoutPanel

End Class
End Namespace
