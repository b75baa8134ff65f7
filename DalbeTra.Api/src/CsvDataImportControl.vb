Imports System.Windows.Forms

Namespace DalbeTra.Api
''' <summary>
''' Edits a CsvDataImport through data bindings: the file, its delimiter, and the mappings of the
''' file's columns to the view's.
''' </summary>
Public Class CsvDataImportControl
    Private ReadOnly _Import As CsvDataImport

    Sub New(ByVal Import As CsvDataImport, ByVal View As SensDataView)
        InitializeComponent()
        _Import = Import

        GuiUtils.Bind(Me.FilePathTB, "Text", _Import, "FilePath", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        ' Filled before the SelectedItem binding, so the stored delimiter has an item to select.
        DelimiterCB.DisplayMember = "Name"
        DelimiterCB.DataSource = FieldsDelimiter.PossibleDelimiters()
        GuiUtils.Bind(Me.DelimiterCB, "SelectedItem", _Import, "Delimiter", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ' The view's columns, and the ones already mapped, are the targets offered.
        TargetDGC.Items.AddRange(View.ColumnsNames().Union(_Import.Mappings.Select(Function(m) m.TargetName)).Where(Function(n) Not String.IsNullOrEmpty(n)).ToArray())
        MappingsDGV.DataSource = _Import.Mappings
    End Sub

    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click
        Dim SelectDialog As New OpenFileDialog() With {.Filter = "Text files|*.csv;*.txt|All Files|*.*"}
        ' The text box binding carries the path into FilePath; Cancel leaves it unchanged.
        If SelectDialog.ShowDialog() = DialogResult.OK Then Me.FilePathTB.Text = SelectDialog.FileName
    End Sub

End Class
End Namespace
