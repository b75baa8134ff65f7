' Lets the user edit a SiteSenseDataView: the constructor builds the designer controls, then binds
' each one to a view property so that changes pass both ways as properties change, and a help
' request opens the SiteSense web API page.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class SiteSenseViewControl

    Private _View As SiteSenseDataView

    Public Sub New(View As SiteSenseDataView)

        ' Das ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Must come after InitializeComponent, which creates the controls that are bound here.
        BindView(View)

    End Sub

    Private Sub BindView(view As SiteSenseDataView)
        _View = view

        DefaultRBtn.Checked = _View.UseDefaultProject
        ' Only DefaultRBtn is bound to the view, so the project ID option gets its starting state
        ' here as the inverse.
        ProjectIdRBtn.Checked = Not _View.UseDefaultProject
        GuiUtils.Bind(DefaultRBtn, "Checked", _View, "UseDefaultProject", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ' The project ID box can be edited only while the project ID option is selected.
        GuiUtils.Bind(ProjectIDTB, "Enabled", ProjectIdRBtn, "Checked", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ProjectIDTB.Text = _View.ProjectId
        GuiUtils.Bind(ProjectIDTB, "Text", _View, "ProjectId", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        DataQueryCB.SelectedItem = _View.DataQuery
        GuiUtils.Bind(DataQueryCB, "SelectedItem", _View, "DataQuery", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        SchemaIdTB.Text = _View.SchemaId
        GuiUtils.Bind(SchemaIdTB, "Text", _View, "SchemaId", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

    End Sub

    Private Sub SiteSenseViewControl_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "SiteSenseWebAPI.html")
    End Sub
End Class
