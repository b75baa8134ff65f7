' Windows Forms control for editing the settings of an ExcelNPOIDataSource. The constructor keeps
' the source, copies each setting into its control, then binds the two through GuiUtils.Bind with
' OnPropertyChanged update modes in both directions. A browse dialog fills the workbook path, and
' help requests open the NPOI connection page.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class ExcelNPOIDataSourceControl

    Private _DataSource As ExcelNPOIDataSource

    Public Sub New(ByRef Source As ExcelNPOIDataSource)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _DataSource = Source

        ' Each control gets the source's current value before its Bind call, so it shows that
        ' value from the start.
        WorkbookTB.Text = _DataSource.WorkbookPath
        GuiUtils.Bind(WorkbookTB, "Text", _DataSource, "WorkbookPath",
                      DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        EvaluateCbx.Checked = _DataSource.EvaluateFormulas
        GuiUtils.Bind(EvaluateCbx, "Checked", _DataSource, "EvaluateFormulas",
                      DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        BackupCbx.Checked = _DataSource.BackupFile
        GuiUtils.Bind(BackupCbx, "Checked", _DataSource, "BackupFile",
                      DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        NotifyDataChangesCBx.Checked = _DataSource.NotifyDataChanges
        GuiUtils.Bind(NotifyDataChangesCBx, "Checked", _DataSource, "NotifyDataChanges",
                        DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ' Assigning a NumericUpDown a value outside its Minimum to Maximum range throws
        ' ArgumentOutOfRangeException.
        TimeoutNud.Value = _DataSource.FileReadTimeout
        GuiUtils.Bind(TimeoutNud, "Value", _DataSource, "FileReadTimeout",
                      DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
    End Sub

    ''' <summary>
    ''' Both the button click and a double-click on the path box open the picker.
    ''' </summary>
    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click, WorkbookTB.DoubleClick

        Using ofd As New OpenFileDialog

            ofd.Filter = "Excel files|*.xl*|All files|*.*"


            ' The dialog starts in the current path's folder only when that folder exists;
            ' otherwise it opens at its default location.
            If WorkbookTB.Text <> "" Then
                'Verify if the path exists.
                Dim dir As String = IO.Path.GetDirectoryName(WorkbookTB.Text)
                If IO.Directory.Exists(dir) Then
                    ofd.InitialDirectory = dir
                End If
            End If

            If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The chosen file passes through FileUtils.GetUNCPath before being written to the
                ' bound path box.
                WorkbookTB.Text = FileUtils.GetUNCPath(ofd.FileName)
            End If
        End Using
    End Sub

    Private Sub ExcelNPOIDataSourceControl_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, "NPOIConnection.html")
    End Sub
End Class
