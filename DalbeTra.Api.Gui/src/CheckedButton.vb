' Makes StillFlatButton a two-state button whose image and back color follow a Checked flag. Four
' appearance properties hold an image and a color for each state. Their setters, like the Checked
' setter, call SetCheckedState when SetProperty returns True, so the shown look is reapplied after
' a change. When CheckedOnClick is set, a click flips Checked through that same setter.
Imports System.ComponentModel
Imports DalbeTra.Api.Gui

Namespace DalbeTra.Api.Gui
    Public Class CheckedButton
        Inherits StillFlatButton

        Private _CheckedImage As Image
        Private _CheckedBackColor As Color
        Private _StandardImage As Image
        Private _StandardBackColor As Color

        <Category("Check Appearance")>
        <Description("The image being displayed when the button is checked")>
        Public Property CheckedImage As Image
            Get
                Return _CheckedImage
            End Get
            Set(value As Image)
                If Me.SetProperty(_CheckedImage, value, "CheckedImage") Then SetCheckedState()
            End Set
        End Property


        <Category("Check Appearance")>
        <Description("The image being displayed when the button is checked")>
        Public Property CheckedBackColor As Color
            Get
                Return _CheckedBackColor
            End Get
            Set(value As Color)
                If Me.SetProperty(_CheckedBackColor, value, "CheckedBackColor") Then SetCheckedState()
            End Set
        End Property

        <Category("Check Appearance")>
        <Description("The image being displayed when the button is not checked")>
        Public Property StandardImage As Image
            Get
                Return _StandardImage
            End Get
            Set(value As Image)
                If Me.SetProperty(_StandardImage, value, "StandardImage") Then SetCheckedState()
            End Set
        End Property


        <Category("Check Appearance")>
        <Description("The image being displayed when the button is not checked")>
        Public Property StandardBackColor As Color
            Get
                Return _StandardBackColor
            End Get
            Set(value As Color)
                If Me.SetProperty(_StandardBackColor, value, "StandardBackColor") Then SetCheckedState()
            End Set
        End Property

        Public Property CheckedOnClick As Boolean

        ''' <summary>
        ''' The base click is raised before the toggle, so Click handlers still see the previous
        ''' Checked value.
        ''' </summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If CheckedOnClick Then Checked = Not Checked
        End Sub

        ''' <summary>
        ''' Starts False, but the standard image and color reach the control only once one of the
        ''' setters here triggers SetCheckedState.
        ''' </summary>
        Private _Checked As Boolean = False

        Public Property Checked As Boolean
            Get
                Return _Checked
            End Get
            Set(value As Boolean)
                If Me.SetProperty(_Checked, value, "Checked") Then SetCheckedState()
            End Set
        End Property

        ''' <summary>
        ''' Copies the image and color that match Checked onto the inherited Image and BackColor,
        ''' overwriting whatever was set there directly.
        ''' </summary>
        Private Sub SetCheckedState()
            If Checked Then
                MyBase.Image = CheckedImage
                BackColor = CheckedBackColor
            Else
                MyBase.Image = StandardImage
                BackColor = StandardBackColor
            End If
        End Sub
    End Class
End Namespace
