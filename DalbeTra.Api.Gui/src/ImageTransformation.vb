Imports System.Drawing

Namespace DalbeTra.Api.Gui
''' <summary>
''' Pairs a name and string settings with a result image. The image is owned here and disposed along
''' with this object.
''' </summary>
Public Class ImageTransformation
    Implements IDisposable

    Public Sub New(ByVal name As String, ByVal result As Image)
        _Name = name
        _Result = result
    End Sub

    Public ReadOnly Property Name As String
    Public ReadOnly Property Settings As New Dictionary(Of String, String)
    Public ReadOnly Property Result As Image

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Me._Result IsNot Nothing Then
                    Me._Result.Dispose()
                End If
            End If

            ' The reference is cleared even on the finalizer path, so Result always reads Nothing
            ' after disposal.
            Me._Result = Nothing
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
End Namespace
