Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' The grid of a view: it marks the cells that hold the searched text, shows empty values in
''' their own colour, draws hyperlink columns as links, shows a value of a grouping column once
''' for a run of equal values and marks the headers of filtered columns.
''' </summary>
Public Class DalbeTraSearchGridView
    Inherits DalbeTraGridView

#Region "Search"

    Private _SearchValue As String

    <Category("Search")>
    Public Property SearchValue As String
        Get
            Return _SearchValue
        End Get
        Set(value As String)
            If SetProperty(_SearchValue, value) Then Invalidate()
        End Set
    End Property

    <Category("Search")> Public Property SearchMatchColor As Color = Color.BurlyWood
    <Category("Search")> Public Property SearchSelectedMatchColor As Color = Color.DarkGoldenrod

    Private Function MatchesSearch(value As Object) As Boolean
        If String.IsNullOrEmpty(_SearchValue) OrElse value Is Nothing Then Return False
        Return value.ToString().IndexOf(_SearchValue, StringComparison.CurrentCultureIgnoreCase) >= 0
    End Function

#End Region

#Region "Empty values and hyperlinks"

    <Category("Appearance")> Public Property NullValue As Object = ""
    <Category("Appearance")> Public Property NullForeColor As Color = Color.WhiteSmoke
    <Category("Appearance")> Public Property SelectedNullForeColor As Color = Color.SteelBlue
    <Category("Appearance")> Public Property HyperlinkForeColor As Color = Color.Teal
    <Category("Appearance")> Public Property HyperlinkUnderline As Boolean = True

    ''' <summary>
    ''' The names of the columns whose values are links.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property HyperlinkColumns As New List(Of String)

    Public Function IsHyperlinkColumn(columnName As String) As Boolean
        Return HyperlinkColumns.Contains(columnName)
    End Function

#End Region

#Region "Grouping"

    ''' <summary>
    ''' The columns that show a value once for a run of equal values, in RowGroupCellStyle.
    ''' </summary>
    <Category("Grouping")> Public Property GroupingColumns As String()
    <Category("Grouping")> Public Property RowGroupCellStyle As DataGridViewCellStyle
    <Browsable(False)> Public Property Pivot As Pivot

    Private Function IsGroupingColumn(columnName As String) As Boolean
        Return GroupingColumns IsNot Nothing AndAlso GroupingColumns.Contains(columnName)
    End Function

#End Region

#Region "Filtered columns"

    Private _FilteredColumns As String() = New String() {}

    ''' <summary>
    ''' Marks the headers of the filtered columns, and unmarks the others.
    ''' </summary>
    Public Sub SetFilteredColumns(columnNames As String())
        _FilteredColumns = If(columnNames, New String() {})
        For Each c As DataGridViewColumn In Columns
            Dim filtered = _FilteredColumns.Contains(c.DataPropertyName) OrElse _FilteredColumns.Contains(c.Name)
            c.HeaderCell.Style.ForeColor = If(filtered, HyperlinkForeColor, Color.Empty)
            c.HeaderCell.Style.Font = If(filtered, New Font(Font, FontStyle.Bold), Nothing)
        Next
    End Sub

#End Region

    Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
        MyBase.OnCellFormatting(e)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim column = Columns(e.ColumnIndex)
        If IsGroupingColumn(column.DataPropertyName) Then
            If RowGroupCellStyle IsNot Nothing Then e.CellStyle.ApplyStyle(RowGroupCellStyle)
            If e.RowIndex > 0 AndAlso Object.Equals(Rows(e.RowIndex - 1).Cells(e.ColumnIndex).Value, e.Value) Then
                e.Value = ""
                e.FormattingApplied = True
                Return
            End If
        End If
        If e.Value Is Nothing OrElse IsDBNull(e.Value) Then
            If TypeOf column Is DataGridViewImageColumn Then Return
            e.Value = NullValue
            e.CellStyle.ForeColor = NullForeColor
            e.CellStyle.SelectionForeColor = SelectedNullForeColor
            e.FormattingApplied = True
            Return
        End If
        If IsHyperlinkColumn(column.Name) Then
            e.CellStyle.ForeColor = HyperlinkForeColor
            If HyperlinkUnderline Then e.CellStyle.Font = New Font(If(e.CellStyle.Font, Font), FontStyle.Underline)
        End If
        If MatchesSearch(e.Value) Then
            e.CellStyle.BackColor = SearchMatchColor
            e.CellStyle.SelectionBackColor = SearchSelectedMatchColor
        End If
    End Sub

#Region "Data source"

    Private _IsDataSourceChanging As Boolean

    <Browsable(False)>
    Public ReadOnly Property IsDataSourceChanging As Boolean
        Get
            Return _IsDataSourceChanging
        End Get
    End Property

    ''' <summary>
    ''' While the grid is rebound, IsDataSourceChanging is set.
    ''' </summary>
    Public Shadows Property DataSource As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(value As Object)
            Try
                _IsDataSourceChanging = True
                MyBase.DataSource = value
            Finally
                _IsDataSourceChanging = False
            End Try
        End Set
    End Property

    ''' <summary>
    ''' When set, an image column whose bytes are no image shows nothing instead of an error.
    ''' </summary>
    <Category("Behavior")> Public Property IgnoreByteImageFormattingExceptions As Boolean

    Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
        If IgnoreByteImageFormattingExceptions AndAlso e.ColumnIndex >= 0 AndAlso TypeOf Columns(e.ColumnIndex) Is DataGridViewImageColumn Then
            e.ThrowException = False
            Return
        End If
        MyBase.OnDataError(displayErrorDialogIfNoHandler, e)
    End Sub

#End Region

End Class
End Namespace
