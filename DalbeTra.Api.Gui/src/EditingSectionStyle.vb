Namespace DalbeTra.Api.Gui
''' <summary>
''' How the headers of the board editing sections of one level look, and how far the sections
''' inside them are indented.
''' </summary>
Public Class EditingSectionStyle
    Public Property HeaderFont As Font
    Public Property HeaderForeColor As Color
    Public Property SectionsIndent As Integer
End Class
End Namespace
