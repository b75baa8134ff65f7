Namespace DalbeTra.Api.Gui
''' <summary>
''' One recent file in a menu: its name (bold when the file is open), a pin toggle and a remove
''' button. Clicking the name asks to open the file.
''' </summary>
Public Class FileMenuItemControl
    Inherits UserControl

    Private WithEvents _NameLbl As New Label With {.AutoEllipsis = True, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft, .Cursor = Cursors.Hand}
    Private WithEvents _PinBtn As New CheckBox With {.Appearance = Appearance.Button, .Dock = DockStyle.Right, .Width = 24, .FlatStyle = FlatStyle.Flat, .Image = My.Resources.Resources.UnPin}
    Private WithEvents _RemoveBtn As New HoverButton With {.Dock = DockStyle.Right, .Width = 24, .FlatStyle = FlatStyle.Flat, .BackgroundImageLayout = ImageLayout.Center,
                                                          .StandardImage = My.Resources.Resources.Delete_Light, .HoverImage = My.Resources.Resources.Delete_Hot}
    Private ReadOnly _ToolTip As New ToolTip()

    Public Sub New()
        _PinBtn.FlatAppearance.BorderSize = 0
        _RemoveBtn.FlatAppearance.BorderSize = 0
        ' The Fill label comes first in the collection, so it is docked last and takes the width
        ' left after the two right-docked buttons; the remove button is docked first and so sits
        ' at the far right, with the pin button to its left.
        Controls.AddRange(New Control() {_NameLbl, _PinBtn, _RemoveBtn})
        ' The 24-pixel height matches the 24-pixel button widths, so each button is square.
        Size = New Size(300, 24)
        _ToolTip.SetToolTip(_PinBtn, "Pin the file to the list")
        _ToolTip.SetToolTip(_RemoveBtn, "Remove the file from the list")
    End Sub

    Public Event OpenFile(sender As Object, e As EventArgs)
    Public Event RemovingFile(sender As Object, e As EventArgs)
    Public Event FileRemoved(sender As Object, e As EventArgs)
    Public Event PinningChanged(sender As Object, e As EventArgs)

    Private _FilePath As String

    Public Property FilePath As String
        Get
            Return _FilePath
        End Get
        Set(value As String)
            _FilePath = value
            ' Null or empty shows a blank name; otherwise only the file name is shown, so a path
            ' ending in \reports\plan.dat shows plan.dat and the full path goes in the tooltip.
            _NameLbl.Text = If(String.IsNullOrEmpty(value), "", IO.Path.GetFileName(value))
            _ToolTip.SetToolTip(_NameLbl, value)
        End Set
    End Property

    Public Property IsFileOpen As Boolean
        Get
            ' The open state is kept only in the label's font, with no separate field, so it reads
            ' back whatever was last set.
            Return _NameLbl.Font.Bold
        End Get
        Set(value As Boolean)
            ' The new font is built from the control's own Font, so a font later assigned straight
            ' to the label is replaced here.
            _NameLbl.Font = New Font(Font, If(value, FontStyle.Bold, FontStyle.Regular))
        End Set
    End Property

    ''' <summary>
    ''' Setting it from code raises no PinningChanged: only the user's toggle does.
    ''' </summary>
    Public Property IsPinned As Boolean
        Get
            Return _PinBtn.Checked
        End Get
        Set(value As Boolean)
            ' The handler is detached while Checked changes, and the image is set here because the
            ' detached handler is what normally updates it.
            RemoveHandler _PinBtn.CheckedChanged, AddressOf PinBtn_CheckedChanged
            _PinBtn.Checked = value
            _PinBtn.Image = If(value, My.Resources.Resources.Pin, My.Resources.Resources.UnPin)
            AddHandler _PinBtn.CheckedChanged, AddressOf PinBtn_CheckedChanged
        End Set
    End Property

    Private Sub NameLbl_Click(sender As Object, e As EventArgs) Handles _NameLbl.Click
        RaiseEvent OpenFile(Me, e)
    End Sub

    Private Sub PinBtn_CheckedChanged(sender As Object, e As EventArgs) Handles _PinBtn.CheckedChanged
        _PinBtn.Image = If(_PinBtn.Checked, My.Resources.Resources.Pin, My.Resources.Resources.UnPin)
        RaiseEvent PinningChanged(Me, e)
    End Sub

    Private Sub RemoveBtn_Click(sender As Object, e As EventArgs) Handles _RemoveBtn.Click
        ' Both events are raised one after the other on one click, and plain EventArgs carries no
        ' way to cancel between them.
        RaiseEvent RemovingFile(Me, e)
        RaiseEvent FileRemoved(Me, e)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            ' The tooltip is not in Controls, so the base Dispose would not reach it.
            _ToolTip.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
