' Holds a Windows Forms control together with a position and a size.
Namespace DalbeTra.Api

    Public Class DataPresenter

        Property Control As Windows.Forms.Control

        Property Position As Point

        Property Size As Size

        ''' <summary>
        ''' Leaves Control as Nothing and Position and Size at zero.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ctrl As Windows.Forms.Control, pos As Point, s As Size)
            Me.Control = ctrl
            Me.Position = pos
            Me.Size = s
        End Sub

    End Class


End Namespace
