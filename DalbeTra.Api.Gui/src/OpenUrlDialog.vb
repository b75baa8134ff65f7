Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks for the URL of a project to open.
''' </summary>
Public Class OpenUrlDialog

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property FileName As String
        Get
            Return UrlTB.Text.Trim()
        End Get
        Set(ByVal value As String)
            UrlTB.Text = value
        End Set
    End Property

End Class
End Namespace
