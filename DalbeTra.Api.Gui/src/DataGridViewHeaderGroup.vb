' Builds stacked header rows above a DataGridView by splitting each visible column's
' DataPropertyName on a separator, so that adjacent columns sharing the same upper segments appear
' under one merged header cell. Each extra level is a DataGridViewHeader control hosted here, and
' each merged cell is a column tracked by a HeaderGroup that keeps its width equal to the
' displayed width of the columns beneath it. Setting the grid or separator, or a change to the
' grid's columns, data source or visibility, rebuilds every level through ParseHeaders, which
' first releases and disposes the previous levels.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.ComponentModel.Design
Imports System.Drawing.Design

Namespace DalbeTra.Api.Gui
Public Class DataGridViewHeaderGroup
    Private WithEvents _Grid As DataGridView
    Private _HeaderGrids As New List(Of DataGridViewHeader)
    Private _HeaderGroups As New List(Of HeaderGroup)

    Private _HeadersSeparator As String = "_"

    ''' <summary>
    ''' Set while ParseHeaders runs so that grid events raised during a rebuild do not start a
    ''' nested rebuild.
    ''' </summary>
    Private _IsParsingHeaders As Boolean = False


    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' In the designer the instruction label is shown at a fixed size; at run time the control
        ' sizes itself to the header levels it holds.
        If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then
            Me.InstructionLabel.Visible = True
            Me.AutoSize = False
        Else
            Me.InstructionLabel.Visible = False
            Me.AutoSize = True
            Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink


        End If
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    <Category("Headers")>
    <Description("The datagridview that is used to parse headers into multi level merged headers")> _
    Public Property Grid() As DataGridView
        Get
            Return Me._Grid
        End Get
        Set(value As DataGridView)
            Me._Grid = value
            ' Reparses on every assignment, even when the same grid is assigned again.
            Me.ParseHeaders()
        End Set
    End Property

    <Category("Headers")>
    <Description("The string separator to split headers of the grid into multi level merged headers")>
    Public Property HeadersSeparator As String
        Get
            Return Me._HeadersSeparator
        End Get
        Set(value As String)
            If CStr(value) <> Me._HeadersSeparator Then
                Me._HeadersSeparator = value
                Me.ParseHeaders()
            End If
        End Set
    End Property


    Public Overridable Sub ParseHeaders()
        Try
            Me._IsParsingHeaders = True

            Me.ClearHeaders()

            ' Returning here still runs the Finally block, so the parsing flag is cleared.
            If Me._Grid Is Nothing OrElse Me._Grid.ColumnCount = 0 Then Return

            Dim cols = (From c As DataGridViewColumn In Me._Grid.Columns Where c.Visible Order By c.DisplayIndex Select c)

            Dim maxN As Integer
            If cols.Count > 0 Then
                ' maxN is the number of levels above the grid: "Year_Q1_Sales" has 3 segments,
                ' giving 2 header levels.
                maxN = cols.Max(Function(c) c.DataPropertyName.Split({HeadersSeparator}, StringSplitOptions.None).Count) - 1
            Else
                maxN = 0
            End If

            For i As Integer = 0 To maxN - 1
                Me.AddHeaderLevel()
            Next

            Dim headerColsGrouped(maxN) As HeaderGroup

            For Each col In cols
                ' Reversed so index 0 is the leaf name; ReDim pads shorter names with Nothing at
                ' the top levels, which then get empty header text.
                Dim headerNames() As String = col.DataPropertyName.Split({HeadersSeparator}, StringSplitOptions.None).Reverse.ToArray
                ReDim Preserve headerNames(maxN)

                col.HeaderText = headerNames(0)

                ' The level 0 group wraps the grid's own column so that level 1 can take it as a
                ' child.
                headerColsGrouped(0) = New HeaderGroup(col, GetKey(headerNames, 0))

                For i As Integer = 1 To headerNames.Count - 1
                    ' The key is the path from level i upward: "Year_Q1_Sales" followed by
                    ' "Year_Q1_Cost" gives "Q1_Year" at level 1 and "Year" at level 2 for both, so
                    ' the second column joins the existing cells.
                    Dim key As String = GetKey(headerNames, i)

                    ' Only the last group at each level is compared, so equal keys on non-adjacent
                    ' columns produce separate cells.
                    If headerColsGrouped(i) Is Nothing OrElse headerColsGrouped(i).GroupingKey <> key Then
                        Dim dgCol As New DataGridViewTextBoxColumn
                        dgCol.HeaderText = headerNames(i)
                        ' The column is attached to its header grid before it becomes a group,
                        ' because AddChildColumn at the next level throws for a column with no
                        ' DataGridView.
                        Me._HeaderGrids(i - 1).Columns.Add(dgCol)

                        headerColsGrouped(i) = New HeaderGroup(dgCol, key)
                        Me._HeaderGroups.Add(headerColsGrouped(i))
                    End If

                    headerColsGrouped(i).AddChildColumn(headerColsGrouped(i - 1).HeaderColumn)
                Next
            Next
        Finally
            Me._IsParsingHeaders = False
        End Try
    End Sub

    Private Function GetKey(ByVal headersNames() As String, ByVal lvl As Integer) As Object
        ' Joins the names from lvl to the end; padding elements that are Nothing join as empty
        ' text.
        Return String.Join(Me.HeadersSeparator, headersNames, lvl, headersNames.Count - lvl)
    End Function

    Private Sub AddHeaderLevel()
        Dim dg As New DataGridViewHeader(Me.Grid)
        Me.Controls.Add(dg)
        dg.SendToBack()
        Me._HeaderGrids.Add(dg)
    End Sub

    Private Sub ClearHeaders()
        ' Releasing first stops each group handling events from a grid that is about to be
        ' disposed.
        For Each g In Me._HeaderGroups
            g.Release()
        Next
        Me._HeaderGroups.Clear()
        For Each dg In Me._HeaderGrids
            Me.Controls.Remove(dg)
            dg.Dispose()
        Next
        Me._HeaderGrids.Clear()
    End Sub

    Private Class HeaderGroup
        Public Sub New(headerColumn As DataGridViewColumn, groupKey As String)
            Me.HeaderColumn = headerColumn
            Me.GroupingKey = groupKey
        End Sub

        Private Const COL_MIN_WIDTH As Integer = 2

        Property HeaderColumn As DataGridViewColumn
        Property GroupingKey As String

        Private _ChildColumns As New List(Of DataGridViewColumn)

        Function GetChildColumns() As List(Of DataGridViewColumn)
            ' Returns a copy, so callers cannot change the group's membership.
            Return Me._ChildColumns.ToList
        End Function

        Sub Release()
            ' Clearing the WithEvents field detaches all four grid event handlers below.
            Me._ChildColumnsGrid = Nothing
        End Sub

        ReadOnly Property Width As Integer
            Get
                Return Me.HeaderColumn.Width
            End Get
        End Property

        Private Sub SyncWidth()
            ' Sums only the displayed part of each child header, so a column partly scrolled out
            ' of view narrows the merged cell above it.
            Dim w = Me._ChildColumns.Where(Function(c) c.DataGridView IsNot Nothing).Select(Function(c) c.DataGridView.GetCellDisplayRectangle(c.Index, -1, True).Width).Sum

            ' Below 2 pixels the header column is hidden instead of being given a near-zero width.
            If w < COL_MIN_WIDTH Then
                Me.HeaderColumn.Visible = False
            Else
                Me.HeaderColumn.Visible = True

                Me.HeaderColumn.Width = w
            End If
        End Sub

        Private WithEvents _ChildColumnsGrid As DataGridView

        Sub AddChildColumn(c As DataGridViewColumn)
            ' A duplicate is ignored; the first child fixes the grid whose events drive width
            ' syncing, and later children must share it.
            If Me._ChildColumns.Contains(c) Then Return
            If c.DataGridView Is Nothing Then Throw New ArgumentException("The column is not attached to a DataGridView")

            If Me._ChildColumns.Count = 0 Then
                Me._ChildColumnsGrid = c.DataGridView
            Else
                If Not Object.Equals(Me._ChildColumnsGrid, c.DataGridView) Then Throw New ArgumentException("All Columns of a header group must belong to the same DataGridView")
            End If

            Me._ChildColumns.Add(c)

            Me.SyncWidth()
        End Sub


        Private Sub ColumnStateChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewColumnStateChangedEventArgs) Handles _ChildColumnsGrid.ColumnStateChanged
            If Me.GetChildColumns.Contains(e.Column) Then
                Me.SyncWidth()
            End If
        End Sub

        Private Sub ColumnWidthChanged(sender As Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles _ChildColumnsGrid.ColumnWidthChanged
            If Me.GetChildColumns.Contains(e.Column) Then
                Me.SyncWidth()
            End If
        End Sub

        ''' <summary>
        ''' Scrolling and resizing change displayed widths without any column width changing, so
        ''' these events resync unconditionally.
        ''' </summary>
        Private Sub GridScroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles _ChildColumnsGrid.Scroll
            Me.SyncWidth()
        End Sub

        Private Sub GridSizeChanged(sender As Object, e As System.EventArgs) Handles _ChildColumnsGrid.SizeChanged
            Me.SyncWidth()
        End Sub

        Overrides Function ToString() As String
            Return String.Format("{0} [{1}]", Me.GroupingKey, Me.GetChildColumns.Count)
        End Function
    End Class

    Private Sub Grid_VisibleChanged(sender As Object, e As System.EventArgs) Handles _Grid.VisibleChanged
        ' Each handler rebuilds only when both the grid and this control are visible;
        ' VisibleChanged rebuilds when they become visible.
        If Me._IsParsingHeaders Then Return

        If Me._Grid.Visible AndAlso Me.Visible Then Me.ParseHeaders()
    End Sub

    Private Sub Grid_ColumnsChanged(sender As Object, e As System.EventArgs) Handles _Grid.ColumnAdded, _Grid.ColumnDisplayIndexChanged, _Grid.ColumnRemoved
        If Me._IsParsingHeaders Then Return
        ' This check applies only when Grid is a DalbeTraSearchGridView. Changes made while its data
        ' source is changing are skipped, and DataSourceChanged reparses.
        If TypeOf Me._Grid Is DalbeTraSearchGridView AndAlso CType(Me._Grid, DalbeTraSearchGridView).IsDataSourceChanging Then Return

        If Me._Grid.Visible AndAlso Me.Visible Then Me.ParseHeaders()
    End Sub

    Private Sub Grid_DataSourceChanged(sender As Object, e As System.EventArgs) Handles _Grid.DataSourceChanged
        If Me._IsParsingHeaders Then Return
        If Me._Grid.Visible AndAlso Me.Visible Then Me.ParseHeaders()
    End Sub
End Class

End Namespace
