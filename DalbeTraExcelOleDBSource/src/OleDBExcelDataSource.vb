' Describes an Excel workbook that is read through the OLE DB provider. It holds the workbook path
' and works out, from the path's extension, the Extended Properties format that each
' OleDBExcelDataView uses when it builds its connection string. A path can arrive through
' LoadSourceFile, through the saved XML attribute, or through the configuration control. Each of
' these routes goes through the WorkbookPath setter, so ExtendedFormat stays in step with the
' path. Views are created by NewView and kept in DataViews, and initialization fails if the
' workbook file does not exist.
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

<SensDataSource("Excel OleDB", EmbeddedIcon:="ExcelOleDB_Icon.png", ToolTip:="OleDB (Database-like) connection to an Excel workbook. Fast connection but that require matching bit between the 3D viewer and Excel. For instance if you are using Navisworks 64 bit you need Excel OleDB drivers 64 bit."), ConfigureFromFile(".xls", ".xlt", ".xlsx", ".xlsm", ".xlsb")>
Public Class OleDBExcelDataSource
  Inherits SensDataSource
  Implements IUserConfigurable
  Implements IConfigureFromFile

#Region "Constructors"
  Public Sub New()
    MyBase.New()
    ' Placeholder entropy; supply the product's own 21 entropy bytes here.
    Me.EncryptionEntropy = New Byte(20) {}
  End Sub
#End Region

#Region "Properties (from IUserConfigurable, IConfigureFromFile, ...)"
  ''' <summary>
  ''' Each call builds a new editing control bound to this source.
  ''' </summary>
  Public Function GetConfigurationControl() As Windows.Forms.UserControl Implements IUserConfigurable.GetConfigurationControl
    Return New OleDBExcelDataSourceControl(Me)
  End Function

  ''' <summary>
  ''' Nothing in this class changes this flag, so IsConfigured reports True.
  ''' </summary>
  Private _IsConfigured As Boolean = True
  Public ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
    Get
      IsConfigured = _IsConfigured
    End Get
  End Property
#End Region

#Region "Properties"
  Private _WorkbookPath As String
  Public Property WorkbookPath As String
    Get
      WorkbookPath = _WorkbookPath
    End Get
    Set(ByVal value As String)
      ' ExtendedFormat is recomputed only when SetProperty returns True, so it stays Nothing until
      ' a path is first assigned through this property.
      If SetProperty(_WorkbookPath, value) Then
        SetExtendedFormat()
      End If
    End Set
  End Property
  Private Sub SetExtendedFormat()
    Dim ext As String
    ' Uppercasing makes the match case-insensitive: "Book.Xlsx" gives ".XLSX" and so "Excel 12.0
    ' Xml", while a path with no extension or an unlisted one falls through to "Excel 12.0".
    Select Case UCase(IO.Path.GetExtension(WorkbookPath))
      Case ".XLS", ".XLT"
        ext = "Excel 8.0"
      Case ".XLSX"
        ext = "Excel 12.0 Xml"
      Case ".XLSM"
        ext = "Excel 12.0 Macro"
      Case ".XLSB"
        ext = "Excel 12.0"
      Case Else
        ext = "Excel 12.0"
    End Select

    ' Views place this value first inside the quoted Extended Properties of their connection
    ' string.
    SetProperty(_ExtendedFormat, ext, "ExtendedFormat")
  End Sub
  ''' <summary>
  ''' The ACE 12.0 provider serves every extension, old .xls and .xlt files included; only the
  ''' Extended Properties format changes.
  ''' </summary>
  Private _Driver As String = "Microsoft.ACE.OLEDB.12.0"
  Public ReadOnly Property Driver As String
    Get
      Driver = _Driver
    End Get
  End Property
  Private _ExtendedFormat As String
  Public ReadOnly Property ExtendedFormat As String
    Get
      ExtendedFormat = _ExtendedFormat
    End Get
  End Property
#End Region

#Region "Methods (from SensDataSource)"
  Public Overrides Function NewView() As SensDataView
    ' The default name counts the existing views, so with two views present the new one is "Sheet
    ' 3". The view is not added to DataViews here.
    Return New OleDBExcelDataView(Me, "Sheet " + (Me.DataViews.Count + 1).ToString)
  End Function
#End Region

#Region "Properties (from SensDataSource)"
  Public Overrides ReadOnly Property Info As String
    Get
      Return "File: " + Me.WorkbookPath
    End Get
  End Property
#End Region

#Region "Methods (overriding SensDataSource)"
  Protected Overrides Sub OnSourceInitializing(e As SensDataSourceEventArgs)
    MyBase.OnSourceInitializing(e)

    ' The check runs at initialization because a path assigned through the property or loaded from
    ' XML is not checked when it is set.
    If Not IO.File.Exists(WorkbookPath) Then Throw New ArgumentException("File """ + WorkbookPath + """ was not found.")
  End Sub
#End Region

#Region "XML"

  Public Const XML_OXLLDS_WORKBOOK As String = "Workbook"
  Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx,
                                                  ByVal rootName As String) As Xml.XmlElement
    Dim Elt As Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
    ' Writes the path under the Workbook attribute, which is the name LoadXmlElementData looks
    ' for.
    Elt.SetAttribute(XML_OXLLDS_WORKBOOK, WorkbookPath)
    Return Elt
  End Function

  Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
    MyBase.LoadXmlElementData(Elt)

    For Each att As Xml.XmlAttribute In Elt.Attributes
      Select Case att.Name
        Case XML_OXLLDS_WORKBOOK  'current
          ' Setting the property rather than the field recomputes ExtendedFormat. Attributes with
          ' other names are ignored.
          WorkbookPath = att.Value

        Case Else

      End Select
    Next
  End Sub
#End Region

  Public Sub LoadSourceFile(ByVal FilePath As String) Implements IConfigureFromFile.LoadSourceFile

    ' Both checks run before any state changes, so a rejected file leaves the name, path and views
    ' as they were.
    If Not IO.File.Exists(FilePath) Then Throw New IO.IOException("File not found: " + FilePath)
    Dim ext As String = IO.Path.GetExtension(FilePath)
    If Not Me.SupportsConfigurationFromFile(ext) Then Throw New IO.IOException("OleDB Excel Sources cannot be configured automatically from this file type: " + ext)

    ' For "C:\data\Pipes.xlsx" the source is named "Pipes".
    Me.Name = IO.Path.GetFileNameWithoutExtension(FilePath)
    WorkbookPath = FilePath

    ' Any existing views are discarded and replaced by one default view.
    DataViews.Clear()

    Dim view As OleDBExcelDataView = DirectCast(Me.NewView(), OleDBExcelDataView)
    ' NewView would name this view "Sheet 1" because the list is now empty. The view is then set
    ' to read the worksheet "Sheet1" as a whole, with its first row as headers and IMEX=1.
    view.Name = "Sheet1"
    view.WorksheetName = "Sheet1"
    view.IsUserQuery = False
    view.MixedDataTypes = True
    view.HasHeaders = True
    Me.DataViews.Add(view)
  End Sub

End Class
