Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

''' <summary>
''' Configures the workbook that the OLE DB driver opens; the Excel format follows its extension.
''' </summary>
Public Class OleDBExcelDataSourceControl

  Private _Source As OleDBExcelDataSource

  Public Sub New(ByVal Source As OleDBExcelDataSource)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    _Source = Source
    WorkbookTB.Text = _Source.WorkbookPath
    GuiUtils.Bind(WorkbookTB, "Text", _Source, "WorkbookPath", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
  End Sub

  Private Sub BrowseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseBtn.Click
    Using ofd As New OpenFileDialog
      ofd.Filter = "Excel files|*.xls;*.xlt;*.xlsx;*.xlsm;*.xlsb|All files|*.*"
      ofd.FileName = _Source.WorkbookPath
      ' On cancel the current path stays as it was.
      If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then WorkbookTB.Text = ofd.FileName
    End Using
  End Sub

  Private Sub OleDBExcelDataSourceControl_HelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested
    HelpMap.HelpMe(Me, HelpMap.HLP_CONFIG_SOURCE_XLOLEDB)
  End Sub
End Class
