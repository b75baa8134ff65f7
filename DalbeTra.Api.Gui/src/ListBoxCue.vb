' Paints a centred grey placeholder and a dashed grey outline over a borderless list box whenever
' it has no items. This drawing runs after the native WM_PAINT handling, and setting PlaceHolder
' to a new value forces a repaint so the new text shows at once.
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.ComponentModel.Design

Namespace DalbeTra.Api.Gui
''' <summary>
''' provides a listbox with placeholder text
''' </summary>
Public Class ListBoxCue
    Inherits ListBox
    Const DEFAULT_PLACEHOLDER = "Drag an item here..."

    Private _PlaceHolder As String = DEFAULT_PLACEHOLDER

    <Category("Cue")>
    <DefaultValue(DEFAULT_PLACEHOLDER)>
    <Description("The text displayed as a cue when the textbox is empty")>
    <Editor(GetType(MultilineStringEditor), GetType(UITypeEditor))>
    Public Property PlaceHolder As String
        Get
            Return _PlaceHolder
        End Get
        Set(value As String)
            ' Repaints only on a real change, since Invalidate causes a full WM_PAINT pass.
            If _PlaceHolder <> value Then
                _PlaceHolder = value
                Invalidate()
            End If
        End Set
    End Property

    Public Sub New()
        BorderStyle = BorderStyle.None
    End Sub

    Private Const WM_PAINT As Integer = &HF

    ''' <summary>
    ''' The dash and gap are 3 each, in multiples of the pen width, which gives a dotted outline.
    ''' </summary>
    Private ReadOnly DASH_PATTERN As Single() = {3, 3}
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Native painting runs first, so the cue drawn here lands on top of it instead of being
        ' painted over.
        MyBase.WndProc(m)
        If m.Msg = WM_PAINT Then
            ' Subtracting 1 keeps the outline's right and bottom edges visible; a 100 by 50 box is
            ' outlined from 0 to 99 and 0 to 49.
            Dim rect = New Rectangle(0, 0, Width - 1, Height - 1)

            Using g = CreateGraphics()
                ' Draw string

                If Items.Count = 0 Then

                    ' A null or empty placeholder skips only the text; the dashed outline is still
                    ' drawn.
                    If Not String.IsNullOrEmpty(PlaceHolder) Then
                        TextRenderer.DrawText(g, PlaceHolder, Font, rect,
                        SystemColors.GrayText, BackColor, TextFormatFlags.HorizontalCenter Or
                    TextFormatFlags.WordBreak Or TextFormatFlags.WordEllipsis Or
                    TextFormatFlags.VerticalCenter)
                    End If

                    Using p As New Pen(SystemColors.GrayText)
                        p.DashStyle = DashStyle.Custom
                        p.DashPattern = DASH_PATTERN
                        g.DrawRectangle(p, rect)
                    End Using
                Else
                End If
            End Using
        End If
    End Sub


End Class

End Namespace
