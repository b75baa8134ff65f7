' A flat, borderless hover button with help images; a click opens its help topic through
' HelpMap.HelpMe, and hover text comes from a tooltip that the button owns and disposes.
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
Public Class HelpButton
    Inherits HoverButton

    Private ToolTip As New ToolTip()

    Public Sub New()
        Me.SyncFlatAppearanceBackColors = True
        Me.FlatAppearance.BorderSize = 0
        ' Border, pressed and hover colours all equal BackColor, so the flat style adds no visible
        ' border or colour change.
        Me.FlatAppearance.BorderColor = Me.BackColor
        Me.FlatAppearance.MouseDownBackColor = Me.BackColor
        Me.FlatAppearance.MouseOverBackColor = Me.BackColor
        Me.FlatStyle = FlatStyle.Flat
        Me.Margin = New Padding(0)
        Me.HoverImage = My.Resources.Resources.Help
        Me.StandardImage = My.Resources.Resources.Help_Light
        Me.BackgroundImage = My.Resources.Resources.Help_Light
        Me.BackgroundImageLayout = ImageLayout.Center
        Me.Cursor = Cursors.Hand
    End Sub

    Public Property HelpTopic As String

    ''' <summary>
    ''' This text is not stored on the button: reads and writes go straight to the button's own
    ''' tooltip.
    ''' </summary>
    Public Property HelpDescription As String
        Get
            Return Me.ToolTip.GetToolTip(Me)
        End Get
        Set(value As String)
            Me.ToolTip.SetToolTip(Me, value)
        End Set
    End Property

    Protected Overrides Sub OnClick(e As EventArgs)
        ' When a topic is set, the click opens help and Click subscribers are not raised. Without
        ' a topic, the base handler passes the click to them.
        If Not String.IsNullOrEmpty(Me.HelpTopic) Then
            HelpMap.HelpMe(Me, Me.HelpTopic)
        Else
            MyBase.OnClick(e)
        End If
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            Me.ToolTip.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
