' Lets the user edit an AsiteDataSource's URL through a bound text box and run its initialization
' from a button, reporting any failure in a message box.
Imports System.Windows.Forms
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class AsiteDataSourceControl
    Private _DataSource As AsiteDataSource
    Public Sub New(Source As AsiteDataSource)
        Me.InitializeComponent()
        _DataSource = Source
        ApiUrlTB.Text = _DataSource.Url
        ' Both update modes are OnPropertyChanged, so edits reach Url as they are typed and Url
        ' changes refresh the box.
        GuiUtils.Bind(ApiUrlTB, "Text", _DataSource, "Url", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    End Sub

    Private Sub LoginBtn_Click(sender As Object, e As EventArgs) Handles LoginBtn.Click
        Try
            Cursor = Cursors.WaitCursor
            _DataSource.Initialize()

        Catch ex As Exception
            ' Any exception from Initialize is reported here rather than propagated.
            MessageBox.Show(ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs in Finally so the wait cursor is cleared even when Initialize throws.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub AsiteDataSourceControl_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        DalbeTra.Api.Gui.HelpMap.HelpMe(Me, HelpMap.HLP_CONFIG_SOURCE_ASITE)
    End Sub

End Class
