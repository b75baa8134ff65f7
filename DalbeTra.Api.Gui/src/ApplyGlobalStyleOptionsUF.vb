Namespace DalbeTra.Api.Gui
''' <summary>
''' Asks which parts of an element's style go to the other elements of the board.
''' </summary>
Public Class ApplyGlobalStyleOptionsUF
    Inherits Form

    Private ReadOnly _Grid As New PropertyGrid With {.Dock = DockStyle.Fill, .ToolbarVisible = False, .HelpVisible = True, .PropertySort = PropertySort.NoSort}
    Private ReadOnly _OKBtn As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK}
    Private ReadOnly _CancelBtn As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}

    Private Sub New(options As ApplyGlobalStyleOptions)
        Text = "Apply the style to all the elements"
        Icon = My.Resources.Resources.DalbeTra
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(380, 320)
        _Grid.SelectedObject = options
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Padding = New Padding(6)}
        buttons.Controls.AddRange(New Control() {_CancelBtn, _OKBtn})
        Controls.Add(_Grid)
        Controls.Add(buttons)
        AcceptButton = _OKBtn
        CancelButton = _CancelBtn
    End Sub

    ''' <summary>
    ''' The options the user chose, or Nothing when the user cancels.
    ''' </summary>
    Public Shared Function GetOptions() As ApplyGlobalStyleOptions
        Dim options As New ApplyGlobalStyleOptions()
        Using uf As New ApplyGlobalStyleOptionsUF(options)
            If uf.ShowDialog() <> DialogResult.OK Then Return Nothing
        End Using
        Return options
    End Function

End Class
End Namespace
