' Shows sample data in a grid, bound either to a view that is refreshed first or to any source
' object. Both constructors style the grid before binding, then toggle the empty panel and stretch
' the last column. A form built from a view terminates the view's parent if loading fails or when
' the form closes.
Namespace DalbeTra.Api.Gui
Partial Public Class SampleDataUF
  Dim _View As SensDataView

  ''' <summary> Constructor </summary>
  Public Sub New(ByVal View As SensDataView)

    InitializeComponent()

    Me.Init()

    Me._View = View

    'Đọc dữ liệu
    Try
      ' If refreshing or binding fails, the view's parent is terminated and the exception is
      ' passed back to the caller.
      Me._View.Refresh(RefreshReason.AllData)
      Me.SampleDataDG.DataSource = Me._View.BaseView
      SetWarningMode()
      Me.FitLast()
    Catch
      Me._View.Parent.Terminate()
      Throw
    End Try

  End Sub

  ''' <summary> Constructor </summary>
  Public Sub New(ByVal source As Object)

    InitializeComponent()

    Me.Init()

    Me.SampleDataDG.DataSource = source
    SetWarningMode()
    Me.FitLast()

  End Sub

  Private Sub Init()
    Me.SampleDataDG.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
    Me.SampleDataDG.ColumnHeadersHeight = 35
    DalbeTra.Api.Style.ApplyDalbeTraStyle(Me.SampleDataDG)
  End Sub

  Private Sub SetWarningMode()
    ' With no data source, the empty panel fills the form and is shown; otherwise it is hidden.
    If Me.SampleDataDG.DataSource Is Nothing Then
      Me.EmptyPnl.Dock = DockStyle.Fill
      Me.EmptyPnl.Show()
      Return
    End If
    Me.EmptyPnl.Hide()
  End Sub

  Private Sub FitLast()
    If Me.SampleDataDG.ColumnCount > 0 Then
      ' Récupère la dernière colonne et la met en fill
      Dim column = Me.SampleDataDG.Columns.GetLastColumn(DataGridViewElementStates.None, DataGridViewElementStates.None)
      If column IsNot Nothing Then
        ' The last column stays at least as wide as its widest cell and stretches into any
        ' leftover width.
        column.MinimumWidth = column.GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True)
        column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
      End If
    End If
  End Sub

  Public Sub SetFeatureColumns(names() As String)
    For Each n In names
      ' Columns are matched by bound property name; names with no match are skipped.
      Dim column = (From c In CType(Me.SampleDataDG.Columns, IEnumerable) Select col = CType(c, DataGridViewColumn) Where col.DataPropertyName = n).FirstOrDefault
      If column IsNot Nothing Then
        column.DefaultCellStyle.Font = New Drawing.Font(Me.SampleDataDG.DefaultCellStyle.Font, FontStyle.Bold)
        column.HeaderCell.Style.Font = New Drawing.Font(Me.SampleDataDG.DefaultCellStyle.Font, FontStyle.Bold)
      End If
    Next
  End Sub

  Private Sub SampleDataUF_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Errors from terminating are swallowed so they cannot interrupt the close.
    Try : If Me._View IsNot Nothing Then Me._View.Parent.Terminate()
    Catch : End Try
  End Sub
End Class
End Namespace
