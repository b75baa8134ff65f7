' Declares the SourceCreatorControl class in the GUI namespace, with no members of its own here.
Namespace DalbeTra.Api.Gui
Public Class SourceCreatorControl

End Class
End Namespace
