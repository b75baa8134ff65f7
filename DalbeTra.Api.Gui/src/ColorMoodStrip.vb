Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' Status strip that shows a message in the colour of its mood, and a primary label at its left
''' that raises PrimaryLabelClick when clicked.
''' </summary>
Public Class ColorMoodStrip
    Inherits StatusStrip

    Private ReadOnly _PrimaryLbl As New ToolStripStatusLabel With {.IsLink = True, .Visible = False}
    Private ReadOnly _MoodLbl As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}

    Public Sub New()
        Items.AddRange(New ToolStripItem() {_PrimaryLbl, _MoodLbl})
        AddHandler _PrimaryLbl.Click, Sub(s, e) RaiseEvent PrimaryLabelClick(Me, e)
    End Sub

    Public Event PrimaryLabelClick(sender As Object, e As EventArgs)

    <Category("Mood")> Public Property DaytoDay As Color = SystemColors.Control
    <Category("Mood")> Public Property Winning As Color = Color.FromArgb(198, 239, 206)
    <Category("Mood")> Public Property DidYouKnow As Color = Color.FromArgb(221, 235, 247)
    <Category("Mood")> Public Property OnEdge As Color = Color.FromArgb(255, 235, 156)
    <Category("Mood")> Public Property BadDay As Color = Color.FromArgb(255, 199, 206)

    Private _Mood As Mood = Mood.DaytoDay

    <Category("Mood")>
    Public Property Mood As Mood
        Get
            Return _Mood
        End Get
        Set(value As Mood)
            _Mood = value
            BackColor = MoodColor(value)
        End Set
    End Property

    Public Function MoodColor(value As Mood) As Color
        Select Case value
            Case Mood.Winning : Return Winning
            Case Mood.DidYouKnow : Return DidYouKnow
            Case Mood.OnEdge : Return OnEdge
            Case Mood.BadDay : Return BadDay
            Case Else : Return DaytoDay
        End Select
    End Function

    Public Sub SetMoodMessage(message As String, value As Mood)
        _MoodLbl.Text = message
        Mood = value
    End Sub

    Public Sub SetPrimaryMessage(message As String)
        _PrimaryLbl.Text = message
        _PrimaryLbl.Visible = Not String.IsNullOrEmpty(message)
    End Sub

End Class
End Namespace
