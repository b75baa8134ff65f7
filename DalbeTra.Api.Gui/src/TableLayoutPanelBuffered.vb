' Enables double buffering on a table-layout panel to reduce flicker during repaints.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui 
<ToolboxItem(True)>
Public Class TableLayoutPanelBuffered 
    Inherits TableLayoutPanel

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

End Class
End Namespace
