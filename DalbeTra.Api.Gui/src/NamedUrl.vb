Namespace DalbeTra.Api.Gui
''' <summary>
''' A link and the text that shows it.
''' </summary>
Public Class NamedUrl

    Public Sub New(ByVal Url As String, ByVal Name As String)
        Me.Url = Url
        Me.Name = Name
    End Sub

    Public ReadOnly Property Url As String
    Public ReadOnly Property Name As String

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
End Namespace
