Namespace DalbeTra.Api.Gui
''' <summary>
''' Menu item of the board's element menu: it shows one element kind and keeps the instantiator that
''' creates it.
''' </summary>
Public Class ToolStripElementInstantiator
    Inherits ToolStripMenuItem

    Private _Instantiator As BoardElementInstantiator
    Public Property Instantiator As BoardElementInstantiator
        Get
            Return _Instantiator
        End Get
        Set(ByVal value As BoardElementInstantiator)
            _Instantiator = value
            Text = value?.DisplayName
            Image = value?.Icon
            ToolTipText = value?.Description
        End Set
    End Property

End Class
End Namespace
