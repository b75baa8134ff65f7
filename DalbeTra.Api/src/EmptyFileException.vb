Namespace DalbeTra.Api

    ''' <summary>
    ''' Exception raised when a file is empty.
    ''' </summary>
    Public Class EmptyFileException
        Inherits System.IO.IOException

        Public Sub New()
            MyBase.New("Empty file.")
        End Sub

        Public Sub New(ByVal FilePath As String)
            MyBase.New("Empty file '" & FilePath & "'")
        End Sub

    End Class

End Namespace
