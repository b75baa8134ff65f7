Public Class DalbeTraDataViewer
    Inherits DalbeTra.Api.DalbeTraViewer

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "DalbeTra"
        End Get
    End Property

    Public Shared Sub ExecuteCommands(viewerName As String, Args() As String)
        Application.EnableVisualStyles()

        ' The form is shown modally, so this call returns only after the window closes, and Using
        ' then disposes it.
        Using MainUF As New MainUF
            Try
                MainUF.ShowDialog()
            Catch ex As ObjectDisposedException When MainUF.IsDisposed
                ' Under Mono, Application.Exit (command -x) closes and disposes the dialog before
                ' ShowDialog returns, which then throws.
            End Try
        End Using

    End Sub

    Public Shared Function CheckViewerEnabled(viewerName As String)
        Return True
    End Function
End Class
