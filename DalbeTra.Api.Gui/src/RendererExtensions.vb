' Gives a ToolStrip professional render mode and then a new DalbeTraToolStripRenderer.
Namespace DalbeTra.Api.Gui
Public Module RendererExtensions

    <Runtime.CompilerServices.Extension()>
    Public Sub ApplyDalbeTraStyle(strip As ToolStrip)
        strip.RenderMode = ToolStripRenderMode.Professional
        strip.Renderer = New DalbeTraToolStripRenderer
    End Sub

End Module

End Namespace
