Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' A text box that shows a grey placeholder while it is empty.
''' </summary>
Public Class TextBoxCue
    Inherits TextBox

    ''' <summary>
    ''' The empty default matches DefaultValue(""), and while the placeholder is empty or Nothing,
    ''' PaintCue draws nothing.
    ''' </summary>
    Private _PlaceHolder As String = ""

    <Category("Cue"), DefaultValue(""), Description("The text displayed as a cue when the textbox is empty")>
    Public Property PlaceHolder As String
        Get
            Return _PlaceHolder
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing and "" as equal, so switching between those two
            ' does not repaint.
            If _PlaceHolder <> value Then
                _PlaceHolder = value
                ' The repaint sends WM_PAINT, which WndProc follows with PaintCue, so the new text
                ' shows at once.
                Invalidate()
            End If
        End Set
    End Property

    <Category("Cue"), DefaultValue(True), Description("Keep showing the cue while the empty textbox has the focus")>
    Public Property PlaceHolderOnFocus As Boolean = True

    Private Const WM_PAINT As Integer = &HF

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Base painting runs first so the cue drawn next is not painted over.
        MyBase.WndProc(m)
        ' PaintCue runs after every paint, whatever caused it, so the cue survives each redraw of
        ' the empty box.
        If m.Msg = WM_PAINT Then PaintCue()
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        ' Typing the first character or clearing the box changes whether the cue shows, so the box
        ' must repaint.
        Invalidate()
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        ' Focus matters when PlaceHolderOnFocus is False, so gaining and losing focus both
        ' repaint.
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        Invalidate()
    End Sub

    Private Sub PaintCue()
        ' For example, an empty focused box with PlaceHolderOnFocus False returns here and stays
        ' blank, while the same box unfocused shows the cue.
        If TextLength > 0 OrElse String.IsNullOrEmpty(PlaceHolder) OrElse (Focused AndAlso Not PlaceHolderOnFocus) Then Return
        Using g = CreateGraphics()
            ' The cue fills the client area on BackColor, and EndEllipsis cuts a placeholder that
            ' is too wide.
            TextRenderer.DrawText(g, PlaceHolder, Font, ClientRectangle, SystemColors.GrayText, BackColor,
                                  TextFormatFlags.Left Or TextFormatFlags.Top Or TextFormatFlags.EndEllipsis)
        End Using
    End Sub

End Class
End Namespace
