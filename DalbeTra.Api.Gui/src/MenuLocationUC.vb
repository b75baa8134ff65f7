Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
''' <summary>
''' One row that edits where a transfer is listed in the transfers menu (its MenuLocation).
''' </summary>
Public Class MenuLocationUC
    Inherits UserControl

    Private ReadOnly PathLbl As New Label With {.Text = "Menu location:", .AutoSize = True, .Anchor = AnchorStyles.Left}
    Private ReadOnly PathTB As New TextBox With {.Dock = DockStyle.Fill}

    Public Sub New()
        Dim row As New TableLayoutPanel With {.ColumnCount = 2, .RowCount = 1, .Dock = DockStyle.Top, .AutoSize = True}
        row.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.AutoSize))
        row.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(SizeType.Percent, 100))
        row.Controls.Add(PathLbl, 0, 0)
        row.Controls.Add(PathTB, 1, 0)
        Controls.Add(row)
    End Sub

    ''' <summary>
    ''' The box then shows and edits the location's sub-menu path.
    ''' </summary>
    Public Sub BindLocation(location As MenuLocation)
        PathTB.DataBindings.Clear()
        GuiUtils.Bind(PathTB, "Text", location, "Path")
    End Sub

End Class
End Namespace
