Namespace DalbeTra.Api.Gui
''' <summary>
''' A label that shows a StyledText: its text, colours, size, weight, alignment and, when asked,
''' its visibility; it follows the style's later changes.
''' </summary>
Public Class StyledLabel
    Inherits Label

    Private _Style As StyledText
    Private _BindVisibility As Boolean

    Public Sub BindStyle(style As StyledText, Optional bindVisibility As Boolean = True)
        ' Detach from the previous style first, so it stops updating this label and rebinding the
        ' same style never adds a second handler.
        If _Style IsNot Nothing Then RemoveHandler _Style.PropertyChanged, AddressOf Style_PropertyChanged
        _Style = style
        _BindVisibility = bindVisibility
        ' Passing Nothing only detaches; the label keeps the last values applied.
        If _Style Is Nothing Then Return
        AddHandler _Style.PropertyChanged, AddressOf Style_PropertyChanged
        ApplyStyle()
    End Sub

    Private Sub Style_PropertyChanged(sender As Object, e As ComponentModel.PropertyChangedEventArgs)
        If InvokeRequired Then
            ' Changes raised off the UI thread are queued to the control's thread without waiting,
            ' since control properties must be set there.
            BeginInvoke(Sub() ApplyStyle())
        Else
            ApplyStyle()
        End If
    End Sub

    Private Sub ApplyStyle()
        If _Style Is Nothing Then Return
        Text = _Style.Text
        ForeColor = _Style.ForeColor
        BackColor = _Style.BackColor
        ' Regular is zero, so Or keeps whichever of Bold and Italic is set.
        Dim fs As FontStyle = If(_Style.Bold, FontStyle.Bold, FontStyle.Regular) Or If(_Style.Italic, FontStyle.Italic, FontStyle.Regular)
        ' The style's Height is the font size, raised to at least 1 because a font needs a
        ' positive size.
        Font = New Font(Font.FontFamily, Math.Max(1, _Style.Height), fs)
        Select Case _Style.Alignment
            Case HorizontalAlignment.Center : TextAlign = ContentAlignment.MiddleCenter
            Case HorizontalAlignment.Right : TextAlign = ContentAlignment.MiddleRight
            Case Else : TextAlign = ContentAlignment.MiddleLeft
        End Select
        If _BindVisibility Then Visible = _Style.Visible
        ' With AutoSize off, the height is refitted to the new font.
        If Not AutoSize Then Height = PreferredHeight
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Unbinding stops the style from calling into a disposed control.
        If disposing Then BindStyle(Nothing)
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
