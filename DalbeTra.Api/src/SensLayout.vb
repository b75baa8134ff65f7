' Holds one named grid layout for a parent SensDataView: per-column settings in Columns, row and
' header sizing, grouping display options, and a list of column styles used when the parent view
' is pivoted. Property setters pass through the base class's SetProperty, mostly keyed by the same
' constant used as the XML attribute name. Any change to Columns raises change notifications for
' the derived Info and GroupingColumns values. SynchronizeColumns reconciles the layout with the
' parent view's current columns and cannot run without a parent. GetXmlNamedElement writes the
' attributes, styles and columns, and LoadXmlElementData reads them back, replacing the existing
' columns and styles.
Imports System.Xml
Namespace DalbeTra.Api
Public Class SensLayout
    Inherits XmlSerializable
    Implements IVirtualizeStructure

    ''' <summary>
    ''' Random for each new instance; the value from XML replaces it on load, and CloneBase gives
    ''' every clone a new one, so a copy never keeps its source's id.
    ''' </summary>
    Private _LayoutId As Guid = Guid.NewGuid
    Private _Parent As SensDataView
    Private _Name As String
    Private _VirtualPath As String
    ''' <summary>
    ''' Declared WithEvents so that SyncInfo can handle its ListChanged event.
    ''' </summary>
    Private WithEvents _Columns As New SensLayoutColumnsList
    ''' <summary>
    ''' Styles named after pivot data fields. SynchronizeColumns fills this list only while the
    ''' parent is pivoted and clears it otherwise; LoadXmlElementData restores it from the
    ''' ParentStyles element.
    ''' </summary>
    Private _ParentStyles As New List(Of ColumnStyle)
    Private _PreferredRowHeight As Integer = -1
    Private _MinimumRowHeight As Integer = -1
    Private _AutosizeRows As Boolean = False
    Private _GroupBordersVisible As Boolean = False
    Private _GroupValueVisibility As RowGroupLabelVisibility = RowGroupLabelVisibility.Top
    Private _ColumnHeadersAutoSize As Boolean = False
    Private _ColumnHeadersHeight As Integer = 35


    Public Const XML_LYT_ROOT As String = "SensLayout"
    Public Const XML_LYT_ID As String = "LayoutId"
    Public Const XML_LYT_NAME As String = "LayoutName"
    Public Const XML_LYT_COLUMNS As String = "LayoutColumns"
    Private Const XML_LYT_PREFERRED_HEIGHT As String = "PreferredRowHeight"
    Private Const XML_LYT_MINIMUM_ROW_HEIGHT As String = "MinimumRowHeight"
    Private Const XML_LYT_AUTOSIZE_ROWS As String = "AutosizeRows"
    Private Const XML_LYT_VIRTUAL_PATH As String = "VirtualPath"
    Private Const XML_LYT_GROUP_BORDERS_VISIBLE As String = "GroupBordersVisible"
    Private Const XML_LYT_GROUP_VALUES_VISIBILITY As String = "GroupValueVisibility"
    Private Const XML_LYT_COLUMN_HEADER_AUTOSIZE As String = "ColumnHeadersAutoSize"
    Private Const XML_LYT_COLUMN_HEADER_HEIGHT As String = "ColumnHeadersHeight"
    Private Const XML_LYT_PARENT_STYLES As String = "ParentStyles"

    ''' <summary>
    ''' Leaves Parent as Nothing, so IsOrphan is True and SynchronizeColumns throws until SetParent
    ''' is called.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(Parent As SensDataView)
        SetParent(Parent)
    End Sub

    Public Sub New(Parent As SensDataView, LayoutName As String)
        SetParent(Parent)
        _Name = LayoutName
    End Sub

    ''' <summary>
    ''' The parent is assigned before LoadXmlElement, so the setters called while loading already
    ''' run with the view set as EditingLockContext.
    ''' </summary>
    Public Sub New(Parent As SensDataView, xmlElt As XmlElement)
        SetParent(Parent)
        LoadXmlElement(xmlElt)
    End Sub

    Public ReadOnly Property LayoutId As Guid
        Get
            Return _LayoutId
        End Get
    End Property

    Public ReadOnly Property Parent As SensDataView
        Get
            Return _Parent
        End Get
    End Property

    ''' <summary>
    ''' EditingLockContext follows the new view only when SetUnlockedProperty returns True.
    ''' </summary>
    Public Sub SetParent(view As SensDataView)
        If SetUnlockedProperty(_Parent, view, "Parent") Then
            MyBase.EditingLockContext = view
        End If
    End Sub

    Public ReadOnly Property IsOrphan As Boolean
        Get
            Return _Parent Is Nothing
        End Get
    End Property

    Public Property Name As String Implements IVirtualizeStructure.Name
        Get
            Return _Name
        End Get
        Set(value As String)
            SetProperty(_Name, value, "Name")
        End Set
    End Property

    Public Property VirtualPath As String Implements IVirtualizeStructure.VirtualPath
        Get
            Return _VirtualPath
        End Get
        Set(value As String)
            SetProperty(_VirtualPath, value, XML_LYT_VIRTUAL_PATH)
        End Set
    End Property

    Public ReadOnly Property FullPath As String
        Get
            ' VirtualPath is joined to Name without a separator, so it must carry its own trailing
            ' one. In VB a Nothing string equals "", so a missing path yields just Name. Example:
            ' VirtualPath "Sales\", Name "Q1" and parent FullPath "Views\Main" give
            ' "Views\Main\Sales\Q1".
            Dim fp As String = IIf(VirtualPath <> "", VirtualPath & Name, Name)
            If Parent IsNot Nothing Then fp = Parent.FullPath & "\" & fp
            Return fp
        End Get
    End Property
    Public ReadOnly Property Columns As SensLayoutColumnsList
        Get
            Return _Columns
        End Get
    End Property

    ''' <summary>
    ''' Info and GroupingColumns are computed from Columns, so both are reported as changed on every
    ''' list change.
    ''' </summary>
    Private Sub SyncInfo(sender As Object, e As System.ComponentModel.ListChangedEventArgs) Handles _Columns.ListChanged
        OnPropertyChanged("Info")
        OnPropertyChanged("GroupingColumns")
    End Sub
    Public ReadOnly Property Info As String Implements IVirtualizeStructure.Info
        Get
            ' lyc is a lazy query, so each Count call enumerates the columns again. Example: 3 of
            ' 5 shown gives "Showing 3 of 5 columns". An empty list fails the test (0 < 0) and
            ' reports "Showing all columns".
            Dim lyc As IEnumerable(Of SensLayoutColumn) = _Columns.Where(Function(c) c.Show)
            Dim inf As String = Nothing
            If lyc.Count < _Columns.Count Then
                inf = $"Showing {lyc.Count} of {_Columns.Count} column"
                If _Columns.Count > 1 Then inf = inf & "s"
            Else
                inf = $"Showing all columns"
            End If
            Return inf
        End Get
    End Property
    Public Property PreferredRowHeight As Integer
        Get
            Return _PreferredRowHeight
        End Get
        Set(value As Integer)
            SetProperty(_PreferredRowHeight, value, XML_LYT_PREFERRED_HEIGHT)
        End Set
    End Property

    Public Property MinimumRowHeight As Integer
        Get
            Return _MinimumRowHeight
        End Get
        Set(value As Integer)
            SetProperty(_MinimumRowHeight, value, XML_LYT_MINIMUM_ROW_HEIGHT)
        End Set
    End Property

    Public Property AutosizeRows As Boolean
        Get
            Return _AutosizeRows
        End Get
        Set(value As Boolean)
            SetProperty(_AutosizeRows, value, XML_LYT_AUTOSIZE_ROWS)
        End Set
    End Property

    Public Property GroupBordersVisible As Boolean
        Get
            Return _GroupBordersVisible
        End Get
        Set(value As Boolean)
            SetProperty(_GroupBordersVisible, value, XML_LYT_GROUP_BORDERS_VISIBLE)
        End Set
    End Property

    Public Property GroupValueVisibility As RowGroupLabelVisibility
        Get
            Return _GroupValueVisibility
        End Get
        Set(value As RowGroupLabelVisibility)
            SetProperty(_GroupValueVisibility, value, XML_LYT_GROUP_VALUES_VISIBILITY)
        End Set
    End Property

    ''' <summary>
    ''' Names of columns whose GroupValues is set, in list order.
    ''' </summary>
    Public ReadOnly Property GroupingColumns As String()
        Get
            Return Columns.Where(Function(c) c.GroupValues).Select(Function(c) c.Name).ToArray
        End Get
    End Property

    Public Property ColumnHeadersAutoSize As Boolean
        Get
            Return _ColumnHeadersAutoSize
        End Get
        Set(value As Boolean)
            SetProperty(_ColumnHeadersAutoSize, value, XML_LYT_COLUMN_HEADER_AUTOSIZE)
        End Set
    End Property

    Public Property ColumnHeadersHeight As Integer
        Get
            Return _ColumnHeadersHeight
        End Get
        Set(value As Integer)
            SetProperty(_ColumnHeadersHeight, value, XML_LYT_COLUMN_HEADER_HEIGHT)
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing for an orphan layout. Otherwise there is one entry per column with a filter
    ''' name, so columns that share a filter name yield repeated entries.
    ''' </summary>
    Public ReadOnly Property ColorFilters As ColorFilter()
        Get
            If Parent Is Nothing Then Return Nothing
            Return Columns.Where(Function(c) Not String.IsNullOrEmpty(c.ColorFilterName)) _
                          .Select(Function(c) Parent.GetColorFilter(c.ColorFilterName)) _
                          .ToArray
        End Get
    End Property
    ''' <summary>
    ''' The column lookup ignores case, as GetLayoutColumn does.
    ''' </summary>
    Public Function GetColumnColorFilter(ColumnName As String) As ColorFilter
        If Parent Is Nothing Then Return Nothing
        Dim lyc As SensLayoutColumn = GetLayoutColumn(ColumnName)
        If lyc Is Nothing Then Return Nothing
        If String.IsNullOrEmpty(lyc.ColorFilterName) Then Return Nothing
        Return Parent.GetColorFilter(lyc.ColorFilterName)
    End Function

    ''' <summary>
    ''' The base clone is given a new LayoutId so it can sit beside the original without a clashing
    ''' id.
    ''' </summary>
    Protected Overrides Function CloneBase() As Object
        Dim lyt = DirectCast(MyBase.CloneBase, SensLayout)
        lyt.RegenerateBranchGuids()
        Return lyt
    End Function

    Public Sub RegenerateBranchGuids()
        _LayoutId = Guid.NewGuid
    End Sub

    ''' <summary>
    ''' The first column whose name matches under invariant, case-insensitive comparison; Nothing
    ''' when none matches.
    ''' </summary>
    Public Function GetLayoutColumn(Name As String) As SensLayoutColumn
        Return Columns.FirstOrDefault(
            Function(lyc)
                Return String.Equals(lyc.Name, Name,
                    StringComparison.InvariantCultureIgnoreCase)
            End Function)
    End Function

    ''' <summary>
    ''' With usedOnly True, only columns with Show set are returned; otherwise all names are
    ''' returned, in list order.
    ''' </summary>
    Public Function GetColumnsNames(usedOnly As Boolean) As String()
        Return Columns.Where(
            Function(lyc)
                Return Not usedOnly OrElse lyc.Show
            End Function).Select(Function(lyc) lyc.Name).ToArray
    End Function


    Public Sub SynchronizeColumns()
        If Parent Is Nothing Then Throw New ArgumentNullException("Layout without Parent View cannot be normalized")
        If Parent.IsPivoted Then
            ' When pivoted, styles for data fields no longer in the pivot are dropped, then a
            ' default style is added for each field without one. ToArray takes a snapshot first,
            ' because removing from _ParentStyles while the query still enumerates it would throw.
            Dim remStyles = _ParentStyles.Where(Function(s) Not Parent.Pivot.DataFields.Any(Function(f) f.FieldName = s.Name)).ToArray
            For Each remstyle In remStyles
                _ParentStyles.Remove(remstyle)
            Next
            For Each f In Parent.Pivot.DataFields.Where(Function(df) Not _ParentStyles.Any(Function(c) c.Name = df.FieldName))
                _ParentStyles.Add(New ColumnStyle(f.FieldName))
            Next
        Else
            _ParentStyles.Clear()
        End If
        ' Drops layout columns the parent no longer provides. ToList takes a snapshot so removal
        ' does not disturb the enumeration.
        For Each colToRem In Columns.Where(Function(c) Not Parent.HasExtendedColumn(c.Name)).ToList
            Columns.Remove(colToRem)
        Next
        ' The scan runs backwards so RemoveAt never shifts an index not yet visited, and the first
        ' occurrence survives. Example: names [A, B, A] remove index 2 and then find A unique at
        ' index 0.
        For i = Columns.Count - 1 To 0 Step -1
            Dim col = Columns(i).Name
            If Columns.Where(Function(c) c.Name = col).Count > 1 Then
                Columns.RemoveAt(i)
            End If
        Next
        ' Each parent column without a layout column gets a new one. A column whose stored type
        ' differs from the parent's DataType is reset from the parent column.
        For Each col In Parent.Columns
            Dim layCol = Me.GetLayoutColumn(col.ColumnName)
            If layCol Is Nothing Then
                layCol = New SensLayoutColumn(col.ColumnName, False, col.DataType)
                Columns.Add(layCol)
            ElseIf layCol.FrameworkType <> col.DataType Then
                layCol.ResetType(col)
            End If
            ' The style list is non-empty only for pivoted views. The pivoted column is mapped
            ' back to its base column, and the style with that name is attached; FirstOrDefault
            ' passes Nothing when no style matches.
            If Not _ParentStyles.IsNullOrEmpty Then
                Dim baseCol As DataColumn = Parent.Pivot.GetBaseColumnByPivotedName(col.ColumnName)
                If baseCol IsNot Nothing Then
                    layCol.SetParentStyle(_ParentStyles.FirstOrDefault(Function(s) s.Name = baseCol.ColumnName))
                End If
            End If

        Next
        ' Each action group needs a layout column named by GetActionColumnName. An empty group
        ' name gets " " as its label. Example: group "Edit" adds "Actions\Edit" when that column
        ' is missing.
        Dim actCols = Parent.ActionsColumnGroupsNames
        If Not actCols.IsNullOrEmpty Then
            For Each actCol In actCols
                Dim actColName = GetActionColumnName(actCol)
                Dim actLayoutCol = GetLayoutColumn(actColName)
                If actLayoutCol Is Nothing Then
                    Columns.Add(New SensLayoutColumn(actColName, IIf(String.IsNullOrEmpty(actCol), " ", actCol), True))
                End If
            Next
        End If
        ' Renumbers DisplayIndex to 0..n-1 while keeping the current relative order. OrderBy is
        ' stable, so ties keep list order. Example: indexes 2, 5, 5, 9 become 0, 1, 2, 3.
        Dim orderedCols = (From c In Columns Order By c.DisplayIndex Select c).ToList
        For i = 0 To orderedCols.Count - 1
            orderedCols(i).DisplayIndex = i
        Next
    End Sub

    ''' <summary>
    ''' Prepends the group name as a first alias line. Example: group "Totals" and DisplayName "Qty"
    ''' give "Totals" &amp; vbCrLf &amp; "Qty".
    ''' </summary>
    Public Sub GroupColumnsHeaders(Columns As IEnumerable(Of SensLayoutColumn), GroupName As String)
        Columns.ToList.ForEach(Sub(c) c.ColumnAlias = GroupName & vbCrLf & c.DisplayName)
    End Sub

    ''' <summary>
    ''' Removes only the first alias line. Example: "Totals" &amp; vbCrLf &amp; "Qty" becomes "Qty",
    ''' but a one-line alias "Qty" becomes "" because nothing is left after Skip(1).
    ''' </summary>
    Public Sub UngroupColumnsHeaders(Columns As IEnumerable(Of SensLayoutColumn))
        Columns.ToList.ForEach(Sub(c)
                                   c.ColumnAlias = String.Join(vbCrLf, Split(c.ColumnAlias, vbCrLf).Skip(1))
                               End Sub)
    End Sub

    ''' <summary>
    ''' Keeps only the last alias line, however many group levels were stacked. Example: "A" &amp;
    ''' vbCrLf &amp; "B" &amp; vbCrLf &amp; "Qty" becomes "Qty".
    ''' </summary>
    Public Sub ClearColumnsHeadersGrouping(Columns As IEnumerable(Of SensLayoutColumn))
        Columns.ToList.ForEach(Sub(c) c.ColumnAlias = Split(c.ColumnAlias, vbCrLf).Last)
    End Sub

    Public Shared Function GetActionColumnName(GroupName As String) As String
        Return $"Actions\{GroupName}"
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function

    ''' <summary>
    ''' MakeSharingSafe is applied to the columns of the copy returned by Clone, and that copy is
    ''' what SaveAsUnsecured writes.
    ''' </summary>
    Friend Sub GenerateShareFile(filepath As String)
        Dim cLayout As SensLayout = Me.Clone
        cLayout.Columns.ToList.ForEach(Sub(p) p.MakeSharingSafe())

        cLayout.SaveAsUnsecured(filepath)
    End Sub

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_LYT_ROOT
        End Get
    End Property

    ''' <summary>
    ''' Writes the settings as attributes on the root element, then appends a ParentStyles child and
    ''' a LayoutColumns child in that order. LoadXmlElementData reads back exactly these names.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim xmlLayout As XmlElement = xmlDoc.CreateElement(rootName, XML_LYT_NAME, Name)
        xmlLayout.SetAttribute(XML_LYT_ID, LayoutId.ToString)
        xmlLayout.SetAttribute(XML_LYT_NAME, Name)
        xmlLayout.SetAttribute(XML_LYT_PREFERRED_HEIGHT, PreferredRowHeight.ToString)
        xmlLayout.SetAttribute(XML_LYT_MINIMUM_ROW_HEIGHT, MinimumRowHeight.ToString)
        xmlLayout.SetAttribute(XML_LYT_AUTOSIZE_ROWS, AutosizeRows.ToString)
        xmlLayout.SetAttribute(XML_LYT_VIRTUAL_PATH, VirtualPath)
        xmlLayout.SetAttribute(XML_LYT_GROUP_BORDERS_VISIBLE, GroupBordersVisible.ToString)
        xmlLayout.SetAttribute(XML_LYT_GROUP_VALUES_VISIBILITY, GroupValueVisibility.ToString)
        xmlLayout.SetAttribute(XML_LYT_COLUMN_HEADER_AUTOSIZE, ColumnHeadersAutoSize.ToString)
        xmlLayout.SetAttribute(XML_LYT_COLUMN_HEADER_HEIGHT, ColumnHeadersHeight.ToString)
        Dim xmlLayoutCols As XmlElement = xmlDoc.CreateElement(XML_LYT_PARENT_STYLES)
        For Each cst In _ParentStyles
            xmlLayoutCols.AppendChild(cst.ToXmlDefaultElement(xmlDoc))
        Next
        xmlLayout.AppendChild(xmlLayoutCols)
        Dim xmlLayoutColumns As XmlElement = xmlDoc.CreateElement(XML_LYT_COLUMNS)
        For Each col In Columns
            xmlLayoutColumns.AppendChild(col.ToXmlDefaultElement(xmlDoc))
        Next
        xmlLayout.AppendChild(xmlLayoutColumns)
        Return xmlLayout
    End Function

    ''' <summary>
    ''' Columns and styles are cleared first, so loading replaces the current content instead of
    ''' appending to it. Only child elements named "Style" or "Column" are kept.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        Columns.Clear()
        _ParentStyles.Clear()
        For Each xmlChildElt As XmlNode In Elt.ChildNodes
            Select Case xmlChildElt.Name
                Case XML_LYT_PARENT_STYLES
                    For Each xmlLayoutColElt As XmlElement In xmlChildElt.ChildNodes
                        If xmlLayoutColElt.Name = "Style" Then _ParentStyles.Add(New ColumnStyle(xmlLayoutColElt))
                    Next
                Case XML_LYT_COLUMNS
                    For Each xmlLayoutColElt As XmlElement In xmlChildElt.ChildNodes
                        If xmlLayoutColElt.Name = "Column" Then Columns.Add(New SensLayoutColumn(xmlLayoutColElt))
                    Next

            End Select
        Next
        ' Attributes missing from the element leave the current values in place. Bad numeric,
        ' Boolean or Guid text throws from the Parse calls. LayoutId goes straight into the field;
        ' every other value goes through its property setter.
        For Each xmlAttr As XmlAttribute In Elt.Attributes
            Select Case xmlAttr.Name
                Case XML_LYT_ID : _LayoutId = Guid.Parse(xmlAttr.Value)
                Case XML_LYT_NAME : Name = xmlAttr.Value
                Case XML_LYT_PREFERRED_HEIGHT : PreferredRowHeight = Integer.Parse(xmlAttr.Value)
                Case XML_LYT_MINIMUM_ROW_HEIGHT : MinimumRowHeight = Integer.Parse(xmlAttr.Value)
                Case XML_LYT_AUTOSIZE_ROWS : AutosizeRows = Boolean.Parse(xmlAttr.Value)
                Case XML_LYT_VIRTUAL_PATH : VirtualPath = xmlAttr.Value
                Case XML_LYT_GROUP_BORDERS_VISIBLE : GroupBordersVisible = Boolean.Parse(xmlAttr.Value)
                ' The enum text produced by GroupValueVisibility.ToString is converted back with
                ' ConvertUtils.EnumFromString.
                Case XML_LYT_GROUP_VALUES_VISIBILITY : GroupValueVisibility = ConvertUtils.EnumFromString(Of RowGroupLabelVisibility)(xmlAttr.Value)
                Case XML_LYT_COLUMN_HEADER_AUTOSIZE : ColumnHeadersAutoSize = Boolean.Parse(xmlAttr.Value)
                Case XML_LYT_COLUMN_HEADER_HEIGHT : ColumnHeadersHeight = Integer.Parse(xmlAttr.Value)
            End Select
        Next
    End Sub
End Class
End Namespace
