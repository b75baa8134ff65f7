Namespace DalbeTra.Api.Gui
''' <summary>
''' Hosts a control in a tool strip and passes the mouse entering and leaving the item on to the
''' control when it reacts to hovering (IHoverReact).
''' </summary>
Public Class ToolStripHoverControlHost
    Inherits ToolStripControlHost

    Public Sub New(c As Control)
        MyBase.New(c)
        ' Mono's host does not pass its control's TextChanged on, as .NET's does.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then AddHandler c.TextChanged, Sub(s, e) OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' The text is the control's, as in .NET: Mono's host would raise TextChanged before the
    ''' control holds the new text.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Return Control.Text
        End Get
        Set(value As String)
            Control.Text = value
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        If TypeOf Control Is IHoverReact Then CType(Control, IHoverReact).MouseEnterAction()
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        If TypeOf Control Is IHoverReact Then CType(Control, IHoverReact).MouseLeaveAction()
    End Sub

End Class
End Namespace
