' Builds a clickable row from a table-layout panel: column 0 holds an image button spanning two
' rows, and column 1 holds a title label above a description label. Mouse enter on the panel or
' any child shades the background. Mouse leave clears it only once the cursor is outside the
' panel's client area. Clicks on any child are raised again as the panel's own Click.
Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace DalbeTra.Api.Gui 
Public Class MultilineButton 
    Inherits TableLayoutPanel

    Private WithEvents _Button As Button
    Private WithEvents _Title As Label
    Private WithEvents _Description As Label

    Public Sub New()

        ' AutoSize lets the panel grow to fit the title and description text.
        AutoSize = True

        _Button = New Button
        With _Button
            .Text = ""
            .Width = 25
            .Dock = DockStyle.Left
            .FlatStyle = FlatStyle.Flat
            .BackgroundImage = New Bitmap(My.Resources.Go)
            .BackgroundImageLayout = ImageLayout.Zoom
        End With
        _Button.FlatAppearance.BorderSize = 0
        Me.Controls.Add(_Button)
        SetCellPosition(_Button, New TableLayoutPanelCellPosition(0, 0))
        ' Spanning both rows keeps the button beside the description as well as the title.
        SetRowSpan(_Button, 2)

        _Title = New Label With {.Text = "Title", .Font = New Font(Font.FontFamily, 12), .ForeColor = Color.Teal, .AutoSize = True, .TextAlign = ContentAlignment.MiddleLeft}
        Me.Controls.Add(_Title)
        SetCellPosition(_Title, New TableLayoutPanelCellPosition(1, 0))

        _Description = New Label With {.Text = "Description", .ForeColor = SystemColors.ControlDarkDark, .AutoSize = True, .TextAlign = ContentAlignment.MiddleLeft}
        Me.Controls.Add(_Description)
        SetCellPosition(_Description, New TableLayoutPanelCellPosition(1, 1))

    End Sub

    Public Property Title As String
        Get
            Return _Title.Text
        End Get
        Set(value As String)
            _Title.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Lets the designer edit the description as several lines.
    ''' </summary>
    <Editor(GetType(MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property Description As String
        Get
            Return _Description.Text
        End Get
        Set(value As String)
            _Description.Text = value
        End Set
    End Property

    Private Sub mybase_Enter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter, _Title.MouseEnter, _Description.MouseEnter, _Button.MouseEnter
        SetFocusState()
    End Sub

    Public Sub SetFocusState()
        Me.BackColor = System.Drawing.SystemColors.InactiveBorder
    End Sub

    Private Sub mybase_Leave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave, _Title.MouseLeave, _Description.MouseLeave, _Button.MouseLeave
        ResetFocusState()
    End Sub

    Public Sub ResetFocusState()
        ' Leaving one child for a sibling still finds the cursor inside, so the shading stays
        ' without flicker.
        If Not Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) Then
            ' New Color is Color.Empty, so BackColor falls back to the parent's color.
            Me.BackColor = New Color
        End If
    End Sub

    Private Sub Clicks(sender As Object, e As EventArgs) Handles _Title.Click, _Description.Click, _Button.Click
        ' Subscribers handle Click on the panel alone, whichever child was clicked.
        Me.OnClick(e)
    End Sub

End Class
End Namespace
