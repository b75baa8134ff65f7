' Wraps a single string in an object that raises change notifications and compares by value, and
' describes one updatable column: which target column, table and key columns it writes to, or a
' custom query, and which query supplies its allowed values. The class's setters go through
' SetProperty, which notifies only on a real change, and some setters also raise notifications for
' read-only properties derived from them. GetSystemValues runs the allowed-values query against a
' SQL view and records the query text, so that SystemValuesNeedReload can tell when it has been
' edited since. Settings round-trip through XML attributes.
Imports DalbeTra.Api
Imports System.Runtime.CompilerServices
Public Class StringValue
   Implements ComponentModel.INotifyPropertyChanged

   Private _Value As String
   Sub New()

   End Sub

   Sub New(value As String)
      Me.Value = value
   End Sub
   Public Property Value As String
      Get
         Return _Value
      End Get
      Set(ByVal value As String)
         SetProperty(_Value, value)
      End Set
   End Property

   Public Overrides Function ToString() As String
      Return _Value
   End Function

   ''' <summary>
   ''' Matches both a raw String and another StringValue. The String case uses Object.Equals, so a
   ''' Nothing value equals only a Nothing string. The StringValue case uses the VB = operator,
   ''' where Nothing and "" compare equal.
   ''' </summary>
   Public Overrides Function Equals(obj As Object) As Boolean
      If IsNothing(obj) Then Return False
      If TypeOf obj Is String Then Return Object.Equals(_Value, obj)
      ' obj is typed Object, so .value here is resolved late-bound at run time.
      If TypeOf obj Is StringValue Then Return _Value = obj.value
      Return False
   End Function

   ''' <summary>
   ''' The comparison operators dereference both operands, so a Nothing StringValue on either side
   ''' throws. The result is a Boolean boxed as Object. The &gt; and &lt; operators follow the
   ''' file's Option Compare setting.
   ''' </summary>
   Public Shared Operator =(ByVal v1 As StringValue, ByVal v2 As StringValue) As Object
      Return v1.Value = v2.Value
   End Operator

   Public Shared Operator <>(ByVal v1 As StringValue, ByVal v2 As StringValue) As Object
      Return v1.Value <> v2.Value
   End Operator

   Public Shared Operator >(ByVal v1 As StringValue, ByVal v2 As StringValue) As Object
      Return v1.Value > v2.Value
   End Operator

   Public Shared Operator <(ByVal v1 As StringValue, ByVal v2 As StringValue) As Object
      Return v1.Value < v2.Value
   End Operator

   Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged

   ''' <summary>
   ''' Object.Equals tolerates Nothing on either side. CallerMemberName supplies the calling
   ''' property's name, so the Value setter raises "Value". It returns True only when the value was
   ''' actually stored and announced.
   ''' </summary>
   Protected Function SetProperty(Of T)(ByRef storage As T, value As T, <CallerMemberName> Optional PropertyName As String = Nothing) As Boolean

      If Object.Equals(storage, value) Then Return False
      storage = value
      OnPropertyChanged(PropertyName)
      Return True
   End Function

   Protected Overridable Sub OnPropertyChanged(<CallerMemberName> Optional PropertyName As String = Nothing)
      RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(PropertyName))
   End Sub

End Class

''' <summary>
''' Holds where and how one column's edits are written back. This is either a target column in
''' TableName, keyed by IDColumnsNames, or a custom update query. Allowed values come from the
''' inherited loader.
''' </summary>
Public Class UpdatableColumnInfo
   Inherits AllowedValuesLoader

   Private _ColumnName As String
   Private _OverrideTargetColumnName As String
   Private _TableName As String
   Private _IDColumnsNames As String
   Public Const ID_COLUMN_DELIMITER As String = ","

   Private _CustomUpdateQuery As String
   Private _CachedSystemValuesQuery As String

   Public Sub New()

   End Sub

   Public Sub New(xmlElt As Xml.XmlElement)
      LoadXmlElement(xmlElt)
   End Sub

   Public Property ColumnName As String
      Get
         Return _ColumnName
      End Get
      Set(ByVal value As String)
         ' The XML attribute name is passed as the notified property name; it matches the property
         ' name. TargetColumnName depends on ColumnName only while no override is set, so it is
         ' notified only then.
         If SetProperty(_ColumnName, value, XML_UCI_NAME) Then
            If String.IsNullOrEmpty(OverrideTargetColumnName) Then OnPropertyChanged("TargetColumnName")
         End If
      End Set
   End Property

   Public Property OverrideTargetColumnName As String
      Get
         Return _OverrideTargetColumnName
      End Get
      Set(ByVal value As String)
         If SetProperty(_OverrideTargetColumnName, value, XML_UCI_OVERRIDE_TARGET_NAME) Then OnPropertyChanged("TargetColumnName")
      End Set
   End Property

   ''' <summary>
   ''' With ColumnName "Qty" and no override, this returns "Qty". With the override set to
   ''' "Quantity", it returns "Quantity".
   ''' </summary>
   Public ReadOnly Property TargetColumnName As String
      Get
         If String.IsNullOrEmpty(_OverrideTargetColumnName) Then
            Return ColumnName
         Else
            Return OverrideTargetColumnName
         End If
      End Get
   End Property

   Public Property TableName As String
      Get
         Return _TableName
      End Get
      Set(ByVal value As String)
         SetProperty(_TableName, value)
      End Set
   End Property

   Public Property IDColumnsNames As String
      Get
         Return _IDColumnsNames
      End Get
      Set(ByVal value As String)
         SetProperty(_IDColumnsNames, value)
      End Set
   End Property

   Public Property CustomUpdateQuery As String
      Get
         Return _CustomUpdateQuery
      End Get
      Set(ByVal value As String)

         ' Emptiness is captured before storage changes. This lets HasCustomQuery and
         ' CustomQueryInfo be notified only when the query flips between blank and non-blank.
         ' Whitespace-only text counts as blank.
         Dim bPrevEmpty = String.IsNullOrWhiteSpace(_CustomUpdateQuery)
         If SetProperty(_CustomUpdateQuery, value, XML_UCI_CUSTOM_UPDATE_QUERY) Then
            If (Not bPrevEmpty) <> HasCustomQuery Then
               OnPropertyChanged("HasCustomQuery")
               OnPropertyChanged("CustomQueryInfo")
            End If
         End If
      End Set
   End Property

   Public ReadOnly Property HasCustomQuery As Boolean
      Get
         Return Not String.IsNullOrWhiteSpace(CustomUpdateQuery)
      End Get
   End Property

   Public ReadOnly Property CustomQueryInfo As String
      Get
         If Not HasCustomQuery Then Return "<Default>"
         ' This keeps at most 25 characters. "..." is appended even when the query is shorter than
         ' that.
         Return Left(CustomUpdateQuery, 25) & "..."
      End Get
   End Property

   ''' <summary>
   ''' A custom query is enough by itself. Otherwise both the table and the key columns must be
   ''' non-blank.
   ''' </summary>
   Public Function IsValidColumnInfo() As Boolean
      If HasCustomQuery Then Return True
      If String.IsNullOrWhiteSpace(TableName) Then Return False
      If String.IsNullOrWhiteSpace(IDColumnsNames) Then Return False
      Return True
   End Function

   Public Function GetIDColumnsNames() As String()
      ' Each piece is trimmed, so "ID, Sub" becomes {"ID", "Sub"}.
      Dim IDs As String() = Split(IDColumnsNames, ID_COLUMN_DELIMITER)
      Return IDs.Select(Function(c As String) Trim(c)).ToArray
   End Function

   Public Property SystemValuesQuery As String
      Get
         Return _SystemValuesQuery
      End Get
      Set(value As String)
         SetProperty(_SystemValuesQuery, value)
      End Set
   End Property

   ''' <summary>
   ''' This is True once the query text differs from the one last run. VB string &lt;&gt; treats
   ''' Nothing and "" as equal, so a never-set query on a never-loaded object reports no reload.
   ''' </summary>
   Public Overrides ReadOnly Property SystemValuesNeedReload As Boolean
      Get
         Return (_SystemValuesQuery <> _CachedSystemValuesQuery)
      End Get
   End Property

   Private _SystemValuesQuery As String

   ''' <summary>
   ''' Column 0 becomes the value and column 1 an optional description, where DBNull or empty text
   ''' gives Nothing. Every further column becomes a named attribute. For example, columns Code,
   ''' Name, Color yield value Code, description Name and attribute "Color".
   ''' </summary>
   Protected Overrides Function GetSystemValues(view As SensDataView) As List(Of FieldAllowedValue)
      If Not TypeOf view Is SqlDataView Then Throw New ArgumentException("The view must be a SQL Data View.")
      Dim sqlview As SqlDataView = view

      Dim tbl As New DataTable
      Dim sql As String = view.ResolveParams(SystemValuesQuery, Nothing)

      sqlview.FillTableTransaction(tbl, sql)

      Dim ret As New List(Of FieldAllowedValue)
      For Each row As DataRow In tbl.Rows
         Dim srcDesc As String = Nothing
         If tbl.Columns.Count > 1 Then
            Dim descVal = row.Item(1)
            If Not (IsDBNull(descVal) OrElse String.IsNullOrEmpty(descVal.ToString)) Then srcDesc = descVal
         End If
         Dim fv As New FieldAllowedValue(row(0), srcDesc)
         For i As Integer = 2 To tbl.Columns.Count - 1
            fv.Attributes.Add(tbl.Columns(i).ColumnName, row(i))
         Next
         ret.Add(fv)
      Next

      ' The cache is updated only after the fill returns. If the query throws,
      ' SystemValuesNeedReload stays True.
      _CachedSystemValuesQuery = SystemValuesQuery

      Return ret
   End Function

   Public Overrides Function ToString() As String
      Return $"{ColumnName} => [{TargetColumnName}] in [{TableName}] id:[{IDColumnsNames}]"
   End Function

   Public Const XML_UCI_ROOT As String = "UpdatableColumnInfo"
   Public Const XML_UCI_NAME As String = "ColumnName"
   Public Const XML_UCI_OVERRIDE_TARGET_NAME As String = "OverrideTargetColumnName"
   Public Const XML_UCI_TABLE_NAME As String = "Table"
   Public Const XML_UCI_IDCOLUMN As String = "IDColumn"
   Public Const XML_UCI_CUSTOM_UPDATE_QUERY As String = "CustomUpdateQuery"
   Public Const XML_UCI_VALUES_QUERY As String = "AllowedValuesQuery"

   Public Overrides ReadOnly Property XML_ROOT As String
      Get
         Return XML_UCI_ROOT
      End Get
   End Property

   ''' <summary>
   ''' All six settings are added as attributes on the element built by the base class.
   ''' </summary>
   Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
      Dim xe As Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
      xe.SetAttribute(XML_UCI_NAME, ColumnName)
      xe.SetAttribute(XML_UCI_OVERRIDE_TARGET_NAME, OverrideTargetColumnName)
      xe.SetAttribute(XML_UCI_TABLE_NAME, TableName)
      xe.SetAttribute(XML_UCI_IDCOLUMN, IDColumnsNames)
      xe.SetAttribute(XML_UCI_CUSTOM_UPDATE_QUERY, CustomUpdateQuery)
      xe.SetAttribute(XML_UCI_VALUES_QUERY, SystemValuesQuery)
      Return xe
   End Function

   ''' <summary>
   ''' Base data is loaded first. Unrecognised attributes are skipped. Each match goes through its
   ''' property setter, so change notifications fire during loading.
   ''' </summary>
   Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
      MyBase.LoadXmlElementData(Elt)
      For Each att As Xml.XmlAttribute In Elt.Attributes
         Select Case att.Name
            Case XML_UCI_NAME : ColumnName = att.Value
            Case XML_UCI_OVERRIDE_TARGET_NAME : OverrideTargetColumnName = att.Value
            Case XML_UCI_TABLE_NAME : TableName = att.Value
            Case XML_UCI_IDCOLUMN : IDColumnsNames = att.Value
            Case XML_UCI_VALUES_QUERY : SystemValuesQuery = att.Value
            Case XML_UCI_CUSTOM_UPDATE_QUERY : CustomUpdateQuery = att.Value
         End Select
      Next
   End Sub
End Class
