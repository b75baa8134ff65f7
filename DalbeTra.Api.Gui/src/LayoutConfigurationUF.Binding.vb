' Sets up a form for editing a SensLayout: the constructor styles the controls, fills drop-down
' lists with enum values and then passes the layout to BindLayout. BindLayout keeps the layout in
' _Layout and calls BeginEditObject on it. It gives each control the layout's current value, binds
' that control to the matching property in both directions, and points the columns grid at the
' layout's Columns list. Event handlers added last keep the grouping controls in step with later
' layout changes.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Partial Public Class LayoutConfigurationUF
    Inherits DalbeTraLicensedForm

#Region "Fields"

    Private _IsSyncingFreezing As Boolean = False
    Private _isBindingRows As Boolean = False
    Private _isResetingColors As Boolean = False
    Private _SingleLineTextBoxHeight As Integer = -1

#End Region

#Region "Controls"

#End Region

    Public Sub New(ByVal layout As SensLayout)

        InitializeComponent()

        TopTS.ApplyDalbeTraStyle()
        TCController.ApplyDalbeTraStyle(True)
        HelpFormatBtn.HelpTopic = "Formatting.html"
        HelpAutoSizeBtn.HelpTopic = "Layouts.html#AutoSize"

        ' fill the list of autosize columns modes.
        AutoSizeCB.DataSource = [Enum].GetValues(GetType(DataGridViewAutoSizeColumnMode))

        ' fill the list of alignment modes.
        AlignmentCb.DataSource = [Enum].GetValues(GetType(DataGridViewContentAlignment))

        ' fill the list of colorlayout modes.
        ColorLayoutCB.DataSource = [Enum].GetValues(GetType(CellColorLayout))

        ' Binding runs last, so the styling and enum lists above are already in place.
        BindLayout(layout)
    End Sub

    Private Sub BindLayout(ByVal Layout As SensLayout)

        _Layout = Layout
        ' Called before any control is bound, so every edit made through the bindings below comes
        ' after it.
        _Layout.BeginEditObject()

        ' Each control is given the current value directly and then bound; the same two steps
        ' repeat for every property below.
        NameLE.Text = _Layout.Name
        GuiUtils.Bind(NameLE, "Text", _Layout, "Name", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        AutosizeRowsCBx.Checked = _Layout.AutosizeRows
        GuiUtils.Bind(AutosizeRowsCBx, "Checked", _Layout, "AutosizeRows", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        MinimumHeightNud.Value = _Layout.MinimumRowHeight
        GuiUtils.Bind(MinimumHeightNud, "Value", _Layout, "MinimumRowHeight", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        PreferredHeightNud.Value = _Layout.PreferredRowHeight
        GuiUtils.Bind(PreferredHeightNud, "Value", _Layout, "PreferredRowHeight", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        AutoSizeHeadersCBx.Checked = _Layout.ColumnHeadersAutoSize
        GuiUtils.Bind(AutoSizeHeadersCBx, "Checked", _Layout, "ColumnHeadersAutoSize", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ColumnHeaderHeightNud.Value = _Layout.ColumnHeadersHeight
        GuiUtils.Bind(ColumnHeaderHeightNud, "Value", _Layout, "ColumnHeadersHeight", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ColumnsDG.ApplyDalbeTraStyle()
        ' Set before DataSource so the grid keeps its designer-defined columns instead of
        ' generating one per public property of the column items.
        ColumnsDG.AutoGenerateColumns = False
        ColumnsDG.DataSource = _Layout.Columns

        GroupBordersCBx.Checked = Layout.GroupBordersVisible
        GuiUtils.Bind(GroupBordersCBx, "Checked", Layout, "GroupBordersVisible", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ' fill the list of rowgroup label visibilities.
        GroupedValuesVisibilityCB.DataSource = [Enum].GetValues(GetType(RowGroupLabelVisibility))
        ' SelectedItem can only match an entry once DataSource holds the enum values, so the list
        ' is filled first.
        GroupedValuesVisibilityCB.SelectedItem = Layout.GroupValueVisibility
        GuiUtils.Bind(GroupedValuesVisibilityCB, "SelectedItem", Layout, "GroupValueVisibility", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' Run once here for the initial state; later runs come from Layout_PropertyChanged.
        SyncGroupingVisibility()

        ' Subscribed only after all seeding and binding, so the handlers respond to changes made
        ' once the form is set up.
        AddHandler Layout.PropertyChanged, AddressOf Layout_PropertyChanged
        AddHandler Layout.Columns.ListChanged, AddressOf Layout_ColumnsListChanged
    End Sub

    Public Sub Layout_PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        ' Exact string match; a change to any other property, for example Name, does nothing here.
        If e.PropertyName = "GroupingColumns" Then
            SyncGroupingVisibility()
        End If
    End Sub

End Class
End Namespace
