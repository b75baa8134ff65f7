Namespace DalbeTra.Api.Gui
''' <summary>
''' Edits a view: its name and, for a view that offers one, the settings of its own configuration
''' control (such as its query or its actions). OK keeps the edits; Cancel restores the view as it
''' was.
''' </summary>
Public Class DataViewConfigurationUF

    Public Sub New(ByVal View As SensDataView)
        InitializeComponent()
        EditableObject = View
        Text = String.Format("View configuration - {0}", View.Parent?.Name)
        NameTB.Text = View.Name
        GuiUtils.Bind(NameTB, "Text", View, "Name", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        If TypeOf View Is IUserConfigurable Then DataSourceConfigurationUF.HostConfigurationControl(Me, ControlHostPnl, DirectCast(View, IUserConfigurable).GetConfigurationControl())
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        ' Pushes the pending edits of the hosted controls into the view before it is kept.
        ValidateChildren()
    End Sub

End Class
End Namespace
