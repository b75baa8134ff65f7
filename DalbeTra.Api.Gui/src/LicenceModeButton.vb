Namespace DalbeTra.Api.Gui
''' <summary>
''' A panel that works as a button for one licence mode: its title and description, highlighted
''' under the mouse; a click anywhere on it is the button's Click.
''' </summary>
Public Class LicenceModeButton
    Inherits TableLayoutPanel

    Private ReadOnly _TitleLbl As New Label With {.AutoSize = True, .ForeColor = Color.Teal, .Margin = New Padding(0)}
    Private ReadOnly _DescriptionLbl As New Label With {.AutoSize = True, .ForeColor = SystemColors.GrayText, .Margin = New Padding(0, 3, 0, 0)}

    Public Sub New()
        ColumnCount = 2
        RowCount = 2
        Cursor = Cursors.Hand
        _TitleLbl.Font = New Font(Font.FontFamily, Font.Size * 1.2F, FontStyle.Bold)
        Controls.Add(_TitleLbl, 1, 0)
        Controls.Add(_DescriptionLbl, 1, 1)
        For Each c As Control In {_TitleLbl, _DescriptionLbl}
            AddHandler c.Click, Sub(s, e) OnClick(e)
            AddHandler c.MouseEnter, Sub(s, e) SetHover(True)
            AddHandler c.MouseLeave, Sub(s, e) SetHover(ClientRectangle.Contains(PointToClient(MousePosition)))
        Next
    End Sub

    Public Property LicenceMode As LicenceMode

    Public Property Title As String
        Get
            Return _TitleLbl.Text
        End Get
        Set(value As String)
            _TitleLbl.Text = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _DescriptionLbl.Text
        End Get
        Set(value As String)
            _DescriptionLbl.Text = value
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        SetHover(True)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        SetHover(ClientRectangle.Contains(PointToClient(MousePosition)))
    End Sub

    Private Sub SetHover(hover As Boolean)
        BackColor = If(hover, Color.FromArgb(229, 243, 255), Color.Transparent)
    End Sub

    ''' <summary>
    ''' Drops the highlight, as when the panels are shown again.
    ''' </summary>
    Public Sub ResetFocusState()
        SetHover(False)
    End Sub

End Class
End Namespace
