Namespace DalbeTra.Api.Gui
''' <summary>
''' Shows the help of a board element: its text as HTML, or the page or file it names, a relative
''' file path being taken from the project's folder.
''' </summary>
Public Class HelpUF

    Private Sub New()
        InitializeComponent()
    End Sub

    Public Shared Sub ShowHelp(ByVal Project As SensDispatcher, ByVal Help As TextResource)
        Dim uf As New HelpUF()
        Select Case Help.ResourceType
            Case TextResourceType.Url
                uf.HelpWB.Navigate(Help.Text)
            Case TextResourceType.File
                uf.HelpWB.Navigate(If(Project Is Nothing, Help.Text, Project.ResolveRelativePath(Help.Text)))
            Case Else
                uf.HelpWB.DocumentText = Help.Text
        End Select
        uf.Show()
    End Sub

End Class
End Namespace
