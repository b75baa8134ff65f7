' Draws tool strips with the professional renderer over a CheckedColorTable, with square corners
' and no outer border.
Namespace DalbeTra.Api.Gui
Public Class DalbeTraToolStripRenderer
    Inherits ToolStripProfessionalRenderer

    Public Sub New()
        MyBase.New(New CheckedColorTable)
        RoundedEdges = False
    End Sub

    Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
        'Do not render the borders
    End Sub

    ''' <summary>
    ''' Casts the base renderer's ColorTable back to the CheckedColorTable passed to the base
    ''' constructor.
    ''' </summary>
    Public ReadOnly Property CheckedColorTable As CheckedColorTable
        Get
            Return DirectCast(ColorTable, CheckedColorTable)
        End Get
    End Property

End Class
End Namespace
