Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' Button whose BackgroundImage follows the mouse and the Enabled state, switching between the
''' standard, hover and disabled images.
''' </summary>
Public Class HoverButton
    Inherits StillFlatButton

    ''' <summary>
    ''' Unlike the other two image setters, this one does not call SetHoverState, so a new hover
    ''' image is shown only when the next mouse enter calls SetHoverState(True).
    ''' </summary>
    Private _HoverImage As Image
    <Category("Appearance - Custom"), Description("The image being displayed when the mouse is hovering the control")>
    Public Property HoverImage As Image
        Get
            Return _HoverImage
        End Get
        Set(value As Image)
            SetProperty(_HoverImage, value)
        End Set
    End Property

    Private _StandardImage As Image
    <Category("Appearance - Custom"), Description("The image being displayed when the mouse is NOT hovering the control")>
    Public Property StandardImage As Image
        Get
            Return _StandardImage
        End Get
        Set(value As Image)
            ' When SetProperty returns True, the state is reapplied as not hovered, even if the
            ' pointer is over the button at that moment.
            If SetProperty(_StandardImage, value) Then SetHoverState(False)
        End Set
    End Property

    Private _DisabledImage As Image
    <Category("Appearance - Custom"), Description("The image being displayed when the button is disabled")>
    Public Property DisabledImage As Image
        Get
            Return _DisabledImage
        End Get
        Set(value As Image)
            If SetProperty(_DisabledImage, value) Then SetHoverState(False)
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        SetHoverState(True)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        SetHoverState(False)
    End Sub

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Enabling or disabling always resets to the not-hovered state. That shows DisabledImage
        ' if it is set, or StandardImage otherwise.
        SetHoverState(False)
    End Sub

    ''' <summary>
    ''' This is public, so callers can force a state. For example, with Enabled False, DisabledImage
    ''' Nothing and Hover True, the first test fails and HoverImage is shown.
    ''' </summary>
    Public Sub SetHoverState(Hover As Boolean)
        ' DisabledImage takes over only when it is set.
        If DisabledImage IsNot Nothing AndAlso Not Enabled Then
            BackgroundImage = DisabledImage
        ElseIf Hover Then
            BackgroundImage = HoverImage
        Else
            ' If StandardImage is Nothing, the button is left with no background image.
            BackgroundImage = StandardImage
        End If
    End Sub

End Class
End Namespace
