' A board element tied to a data view that shows a fixed template image in place of live data,
' while view, layout and XML handling come from BoardDataElement.
Imports System.Drawing
Imports System.Windows.Forms

Namespace DalbeTra.Api
Public NotInheritable Class BoardTemplateElement
    Inherits BoardDataElement

#Region "Constructors"

    Sub New()
        ' Title, subtitle and information styles all start visible.
        MyBase.New(True, True, True)
    End Sub


#End Region

#Region "Properties"

    ''' <summary>
    ''' Created once per element, so every GetCanvasControl call returns this same zoomed picture
    ''' box.
    ''' </summary>
    Private _Control As PictureBox = New PictureBox With {.Image = My.Resources.ElementTemplate, .SizeMode = PictureBoxSizeMode.Zoom}
    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Returns control for this BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Overrides Function GetCanvasControl() As System.Windows.Forms.Control
        Return Me._Control
    End Function


#End Region

End Class
End Namespace
