' Describes one table read from the parent source's workbook: either a whole worksheet or a
' user-written query, along with the header and mixed-type flags. Setters raise change
' notifications for the values that derive from them. SelectQuery chooses between the user query
' and the worksheet query. ConnectionString combines the parent's driver, path and format with
' this view's HDR and IMEX values. RefreshData uses both to fill a DataTable through OLE DB, and
' the XML methods save and restore each setting as an attribute.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Public Class OleDBExcelDataView
  Inherits SensDataView
  Implements IUserConfigurable

#Region "Constructors"
  Public Sub New()
    MyBase.New()
  End Sub
  Public Sub New(ByVal Parent As OleDBExcelDataSource)
    MyBase.New(Parent)
  End Sub
  Public Sub New(ByVal Parent As OleDBExcelDataSource,
                 ByVal Name As String)
    MyBase.New(Parent, Name)
  End Sub
#End Region

#Region "Properties"
  Private _WorksheetName As String = "Sheet1"
  Public Property WorksheetName As String
    Get
      WorksheetName = _WorksheetName
    End Get
    Set(ByVal value As String)
      ' Both SystemQuery and SelectQuery derive from the worksheet name, so their change is
      ' signalled too. SelectQuery only changes while the view is not using the user query.
      If _WorksheetName <> value Then
        _WorksheetName = value
        OnPropertyChanged(NameOf(WorksheetName))
        OnPropertyChanged(NameOf(SystemQuery))
        If Not IsUserQuery Then OnPropertyChanged(NameOf(SelectQuery))
      End If
    End Set
  End Property
  Private _IsUserQuery As Boolean = False
  Public Property IsUserQuery As Boolean
    Get
      IsUserQuery = _IsUserQuery
    End Get
    Set(ByVal value As Boolean)
      If value <> _IsUserQuery Then
        _IsUserQuery = value
        OnPropertyChanged(NameOf(IsUserQuery))
        ' Switching modes changes the effective query only when the user text differs from the
        ' worksheet query, so the notification is skipped otherwise.
        If UserSelectQuery <> SystemQuery Then OnPropertyChanged(NameOf(SelectQuery))
      End If
    End Set
  End Property
  Private Overloads ReadOnly Property SystemQuery As String
    Get
      ' The trailing $ addresses a worksheet in the Excel OLE DB provider; for example, "Data"
      ' gives "Select * From [Data$]".
      SystemQuery = String.Format("Select * From [{0}$]", WorksheetName)
    End Get
  End Property
  ''' <summary>
  ''' Field initializers run in declaration order, so _WorksheetName is already "Sheet1" and this
  ''' becomes "Select * From [Sheet1$B2:D]", a range that starts at cell B2 and runs to column D.
  ''' The text is not updated later when WorksheetName changes.
  ''' </summary>
  Private _UserSelectQuery As String = "Select * From [" + WorksheetName + "$B2:D]"
  Public Property UserSelectQuery As String
    Get
      UserSelectQuery = _UserSelectQuery
    End Get
    Set(ByVal value As String)
      ' The stored text is used only while IsUserQuery is True.
      SetProperty(_UserSelectQuery, value)
    End Set
  End Property
  Public ReadOnly Property SelectQuery As String
    Get
      If IsUserQuery Then
        Return _UserSelectQuery
      Else
        Return SystemQuery
      End If
    End Get
  End Property
  Private _HasHeaders As Boolean = True
  Public Property HasHeaders As Boolean
    Get
      HasHeaders = _HasHeaders
    End Get
    Set(ByVal value As Boolean)
      If value <> _HasHeaders Then SetProperty(_HasHeaders, value)
    End Set
  End Property

  Private _MixedDataTypes As Boolean = True
  Public Property MixedDataTypes As Boolean
    Get
      MixedDataTypes = _MixedDataTypes
    End Get
    Set(ByVal value As Boolean)
      If value <> _MixedDataTypes Then SetProperty(_MixedDataTypes, value)
    End Set
  End Property

#End Region

#Region "Methods"
  Public Function HDR() As String
    ' YES makes the provider take the first row as column names; NO gives it generated column
    ' names instead.
    If HasHeaders Then
      Return "YES"
    Else
      Return "NO"
    End If
  End Function
  Public Function IMEX() As Byte
    ' IMEX=1 makes the provider read columns with intermixed types as text.
    If MixedDataTypes Then
      Return 1
    Else
      Return 0
    End If
  End Function
  Public Function ConnectionString() As String
    ' The Extended Properties value is wrapped in quotes because it holds semicolons. For example,
    ' an .xlsx path with both flags on gives Extended Properties="Excel 12.0 Xml;HDR=YES;IMEX=1".
    ' ParentSource must be an OleDBExcelDataSource, or the DirectCast fails.
    Return String.Format("Provider={0};Data Source={1};Extended Properties=""{2};HDR={3};IMEX={4}""",
                         ParentSource.Driver,
                         ParentSource.WorkbookPath,
                         ParentSource.ExtendedFormat,
                         Me.HDR, Me.IMEX)
  End Function

  ''' <summary>
  ''' Reads the sheet or the query through the OLE DB driver, as the OLE DB source's views do.
  ''' </summary>
  Protected Overrides Sub RefreshData(table As DataTable)
    ' The adapter opens and closes the connection itself during Fill, and Using disposes both
    ' objects even if the query throws. Rows are added to the table that was passed in.
    Using conn As New OleDb.OleDbConnection(ConnectionString()),
          adapter As New OleDb.OleDbDataAdapter(SelectQuery, conn)
      adapter.Fill(table)
    End Using
  End Sub

  Public ReadOnly Property ParentSource As OleDBExcelDataSource
    Get
      ParentSource = DirectCast(Me.Parent, OleDBExcelDataSource)
    End Get
  End Property
  Public Sub SetParent(ByVal source As OleDBExcelDataSource)
    MyBase.SetParent(source)
  End Sub
#End Region

#Region "Properties (from SensDataView)"
  Public Overrides ReadOnly Property Info As String
    Get
      If IsUserQuery Then
        ' Mid keeps at most the first 50 characters; a shorter query is shown whole.
        Return "Query: " + Mid(SelectQuery, 1, 50)
      Else
        Return "Sheet: " + Me.WorksheetName
      End If
    End Get
  End Property
#End Region

#Region "Properties (from IUserConfigurable)"
  Public Function GetConfigurationControl() As Windows.Forms.UserControl Implements IUserConfigurable.GetConfigurationControl
    Return New OleDBExcelViewControl(Me)
  End Function

  Private _IsConfigured As Boolean = True
  Public ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
    Get
      IsConfigured = _IsConfigured
    End Get
  End Property
#End Region

#Region "XML Configuration"
  Public Const XML_OXLADP_WORKSHEETNAME As String = "WorkSheet"
  Public Const XML_OXLADP_IS_USER_QUERY As String = "IsUserQuery"
  Public Const XML_OXLADP_USER_SELECT_QUERY As String = "UserSelectQuery"
  Public Const XML_OXLADP_HAS_HEADERS As String = "HasHeaders"
  Public Const XML_OXLADP_MIXED_DATA As String = "MixedDataTypes"

  Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As Xml.XmlElement
    Dim Result As Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
    Result.SetAttribute(XML_OXLADP_WORKSHEETNAME, Me.WorksheetName)
    ' Boolean.ToString writes "True" or "False", which Boolean.Parse reads back when loading.
    Result.SetAttribute(XML_OXLADP_IS_USER_QUERY, Me.IsUserQuery.ToString())
    Result.SetAttribute(XML_OXLADP_USER_SELECT_QUERY, Me.UserSelectQuery)
    Result.SetAttribute(XML_OXLADP_HAS_HEADERS, Me.HasHeaders.ToString())
    Result.SetAttribute(XML_OXLADP_MIXED_DATA, Me.MixedDataTypes.ToString())
    Return Result
  End Function

  Protected Overrides Sub LoadXmlElementData(ByVal Elt As Xml.XmlElement)
    MyBase.LoadXmlElementData(Elt)
    ' Attributes are applied in document order through the setters, so each one raises its change
    ' notifications. Boolean.Parse throws FormatException on any value other than true or false,
    ' ignoring case and surrounding spaces.
    For Each att As Xml.XmlAttribute In Elt.Attributes
      Select Case att.Name
        Case XML_OXLADP_WORKSHEETNAME  'current
          Me.WorksheetName = att.Value

        Case XML_OXLADP_IS_USER_QUERY
          Me.IsUserQuery = Boolean.Parse(att.Value)

        Case XML_OXLADP_USER_SELECT_QUERY   ' SELECT QUERY
          Me.UserSelectQuery = att.Value

        Case XML_OXLADP_HAS_HEADERS
          Me.HasHeaders = Boolean.Parse(att.Value)

        Case XML_OXLADP_MIXED_DATA
          Me.MixedDataTypes = Boolean.Parse(att.Value)

        Case Else

      End Select
    Next
  End Sub

#End Region
End Class
