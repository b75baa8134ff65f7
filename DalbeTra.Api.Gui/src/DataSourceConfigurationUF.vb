Namespace DalbeTra.Api.Gui
''' <summary>
''' Edits a source: its name and, for a source that offers one, the settings of its own
''' configuration control. OK keeps the edits; Cancel restores the source as it was.
''' </summary>
Public Class DataSourceConfigurationUF

    Public Sub New(ByVal Source As SensDataSource)
        InitializeComponent()
        EditableObject = Source
        Text = String.Format("Source configuration - {0}", Source.TypeName)
        NameTB.Text = Source.Name
        GuiUtils.Bind(NameTB, "Text", Source, "Name", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        If TypeOf Source Is IUserConfigurable Then HostConfigurationControl(Me, ControlHostPnl, DirectCast(Source, IUserConfigurable).GetConfigurationControl())
    End Sub

    ''' <summary>
    ''' Docks the object's configuration control in the host panel, the form growing or shrinking by
    ''' the size difference, within 400 x 300 and 1000 x 900.
    ''' </summary>
    Friend Shared Sub HostConfigurationControl(ByVal Form As Form, ByVal Host As Panel, ByVal Configuration As Control)
        If Configuration Is Nothing Then Return
        Form.Width = Math.Max(400, Math.Min(1000, Form.Width + Configuration.Width - Host.ClientSize.Width + Host.Padding.Horizontal))
        Form.Height = Math.Max(300, Math.Min(900, Form.Height + Configuration.Height - Host.ClientSize.Height + Host.Padding.Vertical))
        Configuration.Dock = DockStyle.Fill
        Host.Controls.Add(Configuration)
    End Sub

    Private Sub OKBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBtn.Click
        ' Pushes the pending edits of the hosted controls into the source before it is kept.
        ValidateChildren()
    End Sub

End Class
End Namespace
