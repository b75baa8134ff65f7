Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks for the header that groups the selected layout columns.
''' </summary>
Public Class LayoutColumnGroupUF

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property GroupName As String
        Get
            Return GroupNameTB.Text
        End Get
        Set(ByVal value As String)
            GroupNameTB.Text = value
        End Set
    End Property

End Class
End Namespace
