' Event data that carries the SensLayout passed to its constructor in a read-only field.
Namespace DalbeTra.Api.Gui
    Public Class SensLayoutAppliedEventArgs
        Inherits EventArgs

        Public Sub New(layout As SensLayout)
            Me.Layout = layout
        End Sub

        Public ReadOnly Layout As SensLayout

    End Class
End Namespace
