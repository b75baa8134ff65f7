Imports System.Windows.Forms
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

''' <summary>
''' Configuration of an inventory view: the export's address (on the source) and the filters and
''' options the view sends to it. Projects and types are typed as ids separated by commas.
''' </summary>
Public Class RALLEREXInventoryMonitorViewControl

    Private _View As RALLEREXInventoryMonitorDataView

    Public Sub New(View As RALLEREXInventoryMonitorDataView)
        InitializeComponent()
        BindView(View)
    End Sub

    Private Sub BindView(View As RALLEREXInventoryMonitorDataView)
        _View = View

        GuiUtils.Bind(UrlTB, "Text", _View.ParentSource, "Url", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(ActionAsColumnsCB, "Checked", _View, "ActionAsColumns", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(IncludeAttributesCB, "Checked", _View, "IncludeAttributes", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(FilterByDateCB, "Checked", _View, "FilterByDate", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(DateFilterDTP, "Value", _View, "DateFilter", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(DateFilterDTP, "Enabled", FilterByDateCB, "Checked", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ProjectsTB.Text = String.Join(", ", _View.Projects)
        TypesTB.Text = String.Join(", ", _View.Types)
    End Sub

    ''' <summary>
    ''' Replaces the ids of the list with those typed; a text that is not a whole number is refused
    ''' and the box keeps the focus.
    ''' </summary>
    Private Sub IdsTB_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ProjectsTB.Validating, TypesTB.Validating
        Dim tb As TextBox = DirectCast(sender, TextBox)
        Dim list = If(tb Is ProjectsTB, _View.Projects, _View.Types)
        Dim ids As New List(Of Integer)
        For Each part In tb.Text.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim id As Integer
            If Not Integer.TryParse(part.Trim, id) Then
                MessageBox.Show("""" & part.Trim & """ is not a whole number.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
                Return
            End If
            ids.Add(id)
        Next
        list.Clear()
        For Each id In ids
            list.Add(id)
        Next
    End Sub

    Private Sub Me_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, HelpMap.HLP_CONFIG_SOURCE_RALLEREX_INVENTORY_MON)
    End Sub
End Class
