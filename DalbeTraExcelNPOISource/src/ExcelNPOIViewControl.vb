Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

''' <summary>
''' Configures a sheet view: the sheet, the row where the data starts and its headers, whether rows
''' can be added or deleted, and how each sheet column is loaded (type, editing, allowed values).
''' </summary>
Public Class ExcelNPOIViewControl

    Private _View As ExcelNPOIDataView

    Public Sub New(view As ExcelNPOIDataView)

        ' This call is required by the designer.
        InitializeComponent()

        _View = view

        ' The sheet names are offered once the workbook is open; any name can still be typed.
        Dim wb = _View.ParentSource?.Workbook
        If wb IsNot Nothing Then
            For i = 0 To wb.NumberOfSheets - 1
                WorksheetCB.Items.Add(wb.GetSheetName(i))
            Next
        End If
        WorksheetCB.Text = _View.WorksheetName
        GuiUtils.Bind(WorksheetCB, "Text", _View, "WorksheetName", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        ' Only FirstSheetRBtn is bound, the other button follows it through the radio group.
        FirstSheetRBtn.Checked = _View.FirstSheet
        SheetNameRBtn.Checked = Not _View.FirstSheet
        GuiUtils.Bind(FirstSheetRBtn, "Checked", _View, "FirstSheet", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(WorksheetCB, "Enabled", SheetNameRBtn, "Checked", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        FirstDataRowNud.Value = _View.FirstDataRowIndex
        GuiUtils.Bind(FirstDataRowNud, "Value", _View, "FirstDataRowIndex", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        HasHeadersCbx.Checked = _View.HasHeaders
        GuiUtils.Bind(HasHeadersCbx, "Checked", _View, "HasHeaders", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        HeadersOffsetNud.Value = _View.HeadersOffset
        GuiUtils.Bind(HeadersOffsetNud, "Value", _View, "HeadersOffset", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        GuiUtils.Bind(HeadersOffsetNud, "Enabled", HasHeadersCbx, "Checked", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        CanAddRowsCbx.Checked = _View.CanAddRows
        GuiUtils.Bind(CanAddRowsCbx, "Checked", _View, "CanAddRows", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)
        CanDeleteRowsCbx.Checked = _View.CanDeleteRows
        GuiUtils.Bind(CanDeleteRowsCbx, "Checked", _View, "CanDeleteRows", DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged)

        TypeMappingCol.DataSource = [Enum].GetValues(GetType(ExcelColumnTypeMapping))
        TypeMappingCol.ValueType = GetType(ExcelColumnTypeMapping)
        MappingsDgv.AutoGenerateColumns = False
        MappingsDgv.DataSource = _View.ColumnsMappings
    End Sub

    ''' <summary>
    ''' Reads the header row of the sheet again. Columns already mapped keep their settings.
    ''' </summary>
    Private Sub ReadColumnsBtn_Click(sender As Object, e As EventArgs) Handles ReadColumnsBtn.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            _View.Initialize()
        Catch ex As Exception
            MessageBox.Show("The columns of the sheet cannot be read: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ExcelNPOIViewControl_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        HelpMap.HelpMe(Me, HelpMap.HLP_CONFIG_VIEW_XLNPOI)
    End Sub
End Class
