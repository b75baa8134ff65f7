' Shows one board's appearance settings in controls and writes edits back to it. BindBoard is the
' entry point: it detaches from the previous board, clears old control bindings, seeds each
' control from the new board and binds it, then listens to the board's PropertyChanged so the icon
' and margin displays refresh. Margins use a free-text box that is parsed on every edit instead of
' a data binding. The custom icon is picked from a dialog built over the board's Parent.
Namespace DalbeTra.Api.Gui
''' <summary>
''' Provides an edit interface for boards associated to <see cref="BoardView"/>s.
''' </summary>
Public Class BoardAppearanceEditor

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        StyleTS.ApplyDalbeTraStyle()
    End Sub
#Region "Boilerplate"
    ''' <summary>
    ''' The board currently being edited. It is Nothing when unbound, and every handler below checks
    ''' for that.
    ''' </summary>
    Private _Board As SensBoard

    Public Sub BindBoard(ByVal Board As SensBoard)

        ' Unbind old board
        If _Board IsNot Nothing Then RemoveHandler _Board.PropertyChanged, AddressOf Board_PropertyChanged

        ' Bindings are cleared before _Board is replaced so that no control stays bound to the
        ' previous board's properties.
        BackColorBtn.DataBindings.Clear()
        ElementsSpacingNud.NumericUpDownControl.DataBindings.Clear()
        HeaderCbx.DataBindings.Clear()
        HeaderExtentNud.DataBindings.Clear()
        LeftSideBarCBx.DataBindings.Clear()
        LeftSideBarExtentNud.DataBindings.Clear()
        RightSideBarCBx.DataBindings.Clear()
        RightSideBarExtentNud.DataBindings.Clear()
        FooterCBx.DataBindings.Clear()
        FooterExtentNud.DataBindings.Clear()
        IgnoreIdMatchWarningsCBX.DataBindings.Clear()


        _Board = Board

        If _Board IsNot Nothing Then
            ' The value is copied in before binding, so the control starts out showing the board's
            ' value.
            BackColorBtn.Color = _Board.BackColor
            GuiUtils.Bind(BackColorBtn, "Color", _Board, "BackColor")
            ElementsSpacingNud.NumericUpDownControl.Value = _Board.ElementsSpacing
            GuiUtils.Bind(ElementsSpacingNud.NumericUpDownControl, "Value", _Board, "ElementsSpacing")

            BindEdgeStyle(_Board.Header, HeaderCbx, HeaderExtentNud)
            BindEdgeStyle(_Board.SideBarLeft, LeftSideBarCBx, LeftSideBarExtentNud)
            BindEdgeStyle(_Board.SideBarRight, RightSideBarCBx, RightSideBarExtentNud)
            BindEdgeStyle(_Board.Footer, FooterCBx, FooterExtentNud)
            IgnoreIdMatchWarningsCBX.Checked = _Board.IgnoreIdMatchWarnings
            GuiUtils.Bind(IgnoreIdMatchWarningsCBX, "Checked", _Board, "IgnoreIdMatchWarnings")

            AddHandler _Board.PropertyChanged, AddressOf Board_PropertyChanged
        End If

        FetchCustomIcon()
        ReadMargins()
    End Sub

    ''' <summary>
    ''' Binds the checkbox to the edge's Absolute flag and the spinner to its Extent, updating on
    ''' each property change in both directions.
    ''' </summary>
    Private Shared Sub BindEdgeStyle(ByVal Style As SensBoardEdgeStyle, ByVal Cbx As CheckBox, ByVal Nud As NumericUpDown)
        Cbx.Checked = Style.Absolute
        GuiUtils.Bind(Cbx, "Checked", Style, "Absolute", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        Nud.Value = Style.Extent
        GuiUtils.Bind(Nud, "Value", Style, "Extent", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    End Sub

    Private Sub Board_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        ' A change to CustomIconId or Parent refetches the icon and returns; only a Margins change
        ' rereads the text box.
        If e.PropertyName = "CustomIconId" OrElse e.PropertyName = "Parent" Then FetchCustomIcon() : Exit Sub
        If e.PropertyName = "Margins" Then ReadMargins()
    End Sub

#End Region

#Region "Margins"
    Private Sub ReadMargins()
        ' With no board bound, the box shows zero margins.
        If _Board Is Nothing Then BoardMarginsTB.Text = "0, 0, 0, 0" : Exit Sub
        With _Board.Margins
            BoardMarginsTB.Text = String.Format("{0}, {1}, {2}, {3}", .Left, .Top, .Right, .Bottom)
        End With
    End Sub

    ''' <summary>
    ''' Every edit tries a parse, including the text set by ReadMargins, which pushes the same
    ''' values back.
    ''' </summary>
    Private Sub BoardMarginsTB_TextChanged(sender As Object, e As System.EventArgs) Handles BoardMarginsTB.TextChanged
        PushMargins()
    End Sub

    Private Sub PushMargins()
        If _Board Is Nothing Then Exit Sub
        Try
            ' For example, "4, 8,4 ,8" becomes "4,8,4,8", giving Padding(4, 8, 4, 8) as left, top,
            ' right, bottom. Fewer than four parts or a non-integer part throws, leaving Margins
            ' unchanged and tinting the box. Any parts beyond the fourth are ignored.
            Dim s = BoardMarginsTB.Text.Replace(" ", "")
            Dim d As Integer() = s.Split(",").Select(Function(x) Integer.Parse(x)).ToArray
            _Board.Margins = New Padding(d(0), d(1), d(2), d(3))
            BoardMarginsTB.BackColor = Color.White
        Catch ex As Exception
            BoardMarginsTB.BackColor = Color.PapayaWhip
        End Try
    End Sub
#End Region

#Region "Custom Icon"
    Private Sub FetchCustomIcon()
        ' With no board, the null-conditional leaves the picture empty.
        CustomIconPB.Image = _Board?.GetCustomIcon
    End Sub

    ''' <summary>
    ''' Both the link and the picture box open the picker, which needs the board's Parent as its
    ''' resource catalogue.
    ''' </summary>
    Private Sub BrowseIconBtn_LinkClicked(sender As Object, e As EventArgs) Handles BrowseIconBtn.LinkClicked, CustomIconPB.Click
        If _Board?.Parent Is Nothing Then
            MessageBox.Show("The project resource catalogue has not been initialised.", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Using s = New ResourcesPickerUF(_Board.Parent)
            If s.ShowDialog = DialogResult.OK Then
                ' A cancel or an empty selection leaves the icon id unchanged.
                If s.SelectedResource IsNot Nothing Then _Board.CustomIconId = s.SelectedResource.ImageId
            End If
        End Using

    End Sub
#End Region

    ''' <summary>
    ''' The extent spinner is shown only while the edge is absolute.
    ''' </summary>
    Private Sub HeaderCbx_CheckedChanged(sender As Object, e As EventArgs) Handles HeaderCbx.CheckedChanged
        HeaderExtentNud.Visible = HeaderCbx.Checked
    End Sub

    Private Sub LeftSideBarCBx_CheckedChanged(sender As Object, e As EventArgs) Handles LeftSideBarCBx.CheckedChanged
        LeftSideBarExtentNud.Visible = LeftSideBarCBx.Checked
    End Sub

    Private Sub RightSideBarCBx_CheckedChanged(sender As Object, e As EventArgs) Handles RightSideBarCBx.CheckedChanged
        RightSideBarExtentNud.Visible = RightSideBarCBx.Checked
    End Sub

    Private Sub FooterCBx_CheckedChanged(sender As Object, e As EventArgs) Handles FooterCBx.CheckedChanged
        FooterExtentNud.Visible = FooterCBx.Checked
    End Sub

    Protected Overrides Sub OnBackColorChanged(e As EventArgs)
        MyBase.OnBackColorChanged(e)
        ' Keeps the tool strip's background matching the editor's.
        StyleTS.BackColor = BackColor

    End Sub
End Class
End Namespace
