Imports DalbeTra.Api

Public Class SiteSenseDataView
  Inherits SensDataView
  Implements Gui.IUserConfigurable

  ''' <summary>
  ''' Attribute names for the saved view settings, written by GetXmlNamedElement and matched in
  ''' LoadXmlElementData.
  ''' </summary>
  Public Const XML_ADPSS_QUERY As String = "DataQuery"
  Public Const XML_ADPSS_SCHEMAID As String = "SchemaId"
  Public Const XML_ADPSS_PROJECTID As String = "ProjectId"
  Public Const XML_ADPSS_DEFAULT_PROJECT As String = "UseDefaultProject"

  ''' <summary>
  ''' _Format goes into the request path and into Info but is not among the saved attributes, so it
  ''' stays "Xml".
  ''' </summary>
  Private _Format As String = "Xml"
  Private _DataQuery As String = "GetResourceProgress"
  Private _SchemaId As String = "17"
  Private _UseDefaultProject As Boolean = True
  ''' <summary>
  ''' Stays Nothing until set; while UseDefaultProject is True its value is not sent.
  ''' </summary>
  Private _ProjectId As String
  Private _IsConfigured As Boolean = True

  ''' <summary>
  ''' No argument constructor required for xml Deserialize.
  ''' </summary>
  Public Sub New()
    ' Nothing to do here.
  End Sub

  Public Sub New(Parent As SiteSenseDataSource, name As String)
    MyBase.New(Parent, name)
  End Sub

  Public Sub New(ByVal Parent As SiteSenseDataSource)
    MyBase.New(Parent)
  End Sub

  Public Property DataQuery As String
    Set(Value As String)
      SetProperty(_DataQuery, Value, XML_ADPSS_QUERY)
    End Set
    Get
      Return _DataQuery
    End Get
  End Property

  Public Property SchemaId As String
    Set(ByVal Value As String)
      SetProperty(_SchemaId, Value, XML_ADPSS_SCHEMAID)
    End Set
    Get
      Return _SchemaId
    End Get
  End Property

  Public Property UseDefaultProject As Boolean
    Set(ByVal Value As Boolean)
      SetProperty(_UseDefaultProject, Value, XML_ADPSS_DEFAULT_PROJECT)
    End Set
    Get
      Return _UseDefaultProject
    End Get
  End Property

  Public Property ProjectId As String
    Set(ByVal Value As String)
      SetProperty(_ProjectId, Value, XML_ADPSS_PROJECTID)
    End Set
    Get
      Return _ProjectId
    End Get
  End Property

  Public Shadows ReadOnly Property ParentSource As SiteSenseDataSource
    Get
      ' DirectCast fails with InvalidCastException when the parent is another source type; a
      ' Nothing parent gives Nothing.
      Return DirectCast(MyBase.Parent, SiteSenseDataSource)
    End Get
  End Property

  ''' <summary>
  ''' Specifies the parent for a view that has been
  '''   created through the no argument constructor.
  ''' </summary>
  Public Shadows Sub SetParent(source As SiteSenseDataSource)

    ' Typed as SiteSenseDataSource so the cast in ParentSource holds for views built with the
    ' no-argument constructor.
    MyBase.SetParent(source)
  End Sub

  ''' <summary>
  ''' Gets the description of the data view within
  '''   the source connection.  For example data query.
  ''' </summary>
  Public Overrides ReadOnly Property Info As String
    Get
      Return String.Format("Data: {0}, Format {1}",
                           DataQuery,
                           _Format)
    End Get
  End Property

  ''' <summary>
  ''' Throws an exception if the query doesn't produce a valid table.
  ''' </summary>
  Protected Overrides Sub RefreshData(table As DataTable)
    ' ReadXml fills this existing schema, taking each element named after the table as a row, so
    ' the name "r" and the five column names must match the response's elements; the declared
    ' types make it convert the GUIDs, dates and percentages.
    table.TableName = "r"
    Dim c As DataColumnCollection = table.Columns
    c.Add("ssguid", GetType(Guid))
    c.Add("assm", GetType(String))
    c.Add("date", GetType(Date))
    c.Add("percent", GetType(Double))
    c.Add("step", GetType(String))

    ' With UseDefaultProject True, Nothing is passed and GetDataStream adds no ProjectID segment.
    Using stream As IO.MemoryStream = ParentSource.GetDataStream(
      DataQuery,
      _Format,
      IIf(UseDefaultProject, Nothing, ProjectId),
      SchemaId
      )
      Try
        ' Rewinds the stream, which GetDataStream returns positioned at its end.
        stream.Seek(0, IO.SeekOrigin.Begin)
        table.ReadXml(stream)

        ' This ArgumentException is raised inside the Try, so the Catch still looks for a server
        ' error in the body and rethrows this one only when none is found.
        If table.Rows.Count = 0 Then
          Throw New ArgumentException("Response was empty or not of the expected format.")
        End If

        AddCleanMarkColumn(table)

      Catch e As Exception

        Dim xmlText As String
        ' Reads the raw body again from its start, whatever part ReadXml consumed, and prepends an
        ' XML declaration before parsing it.
        stream.Position = 0
        Using r As New IO.StreamReader(stream)
          xmlText = "<?xml version = ""1.0""?>" & r.ReadToEnd

        End Using
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(xmlText)

        ' Example: message "Authentication failed" and detail "Invalid API key." give
        ' "Authentication failed: Invalid API key."; with no message the text starts with ": ",
        ' and with neither the ArgumentException is given Nothing.
        If doc.GetElementsByTagName("error").Count > 0 Then
          Dim msg As String = Nothing

          Dim tagList As Xml.XmlNodeList = doc.GetElementsByTagName("message")
          If tagList.Count > 0 Then msg = tagList.Item(0).InnerText
          tagList = doc.GetElementsByTagName("detail")
          If tagList.Count > 0 Then msg &= ": " & tagList.Item(0).InnerText
          Throw New ArgumentException(msg)

        End If
        ' Without an error element the original exception is rethrown with its stack trace.
        Throw

      End Try
    End Using

  End Sub

  ''' <summary>
  ''' Add column named clean assm which doesn't have
  '''   SiteSense prefix and is in HD format.
  ''' </summary>
  Private Sub AddCleanMarkColumn(table As DataTable)
    ' Rows whose assm is DBNull or blank (DBNull.ToString gives "") keep DBNull in this column.
    table.Columns.Add("clean assm", GetType(String))
    For Each r As DataRow In table.Rows
      Dim s As String = r("assm").ToString()
      If Not String.IsNullOrWhiteSpace(s) Then r("clean assm") = CleanMark(s)
    Next

  End Sub

  Private Function CleanMark(OriginalMark As String) As String
    ' Worked: "RH3-SD-123456ABC-SM01" loses the prefix, is cut before "-SM0" at index 9 to
    ' "123456ABC", and gets dashes to "123456-AB-C"; "RH3-SD-654321 XYZ-ST02" is cut before "-ST0"
    ' and loses its space, giving "654321-XY-Z". Replace removes the prefix wherever it occurs,
    ' not only at the start.
    Dim s As String = Replace(OriginalMark, "RH3-SD-", "")

    Dim i As Integer = s.IndexOf("-SM0")
    ' Only i > 0 counts, so a marker at index 0 is not cut; "-ST0" is looked for only when "-SM0"
    ' is absent or at index 0.
    If i > 0 Then
      s = Left(s, i)
    Else

      i = s.IndexOf("-ST0")
      If i > 0 Then s = Left(s, i)

    End If

    ' Separators are removed before the dashes are inserted, so the result's only dashes come from
    ' the two inserts.
    s = s.Replace(" ", "").Replace("-", "").Replace("_", "").Replace(".", "")

    ' The second index counts the first inserted dash: 6 original characters, a dash, 2 more, a
    ' dash, then the rest; "1234567" gives "123456-7" and "12AB" stays as it is.
    If s.Length > 6 Then s = s.Insert(6, "-")
    If s.Length > 9 Then s = s.Insert(9, "-")

    Return s
  End Function

  Public Function GetConfigurationControl() As Windows.Forms.UserControl Implements Gui.IUserConfigurable.GetConfigurationControl
    Return New SiteSenseViewControl(Me)
  End Function

  Public ReadOnly Property IsConfigured As Boolean Implements Gui.IUserConfigurable.IsConfigured
    Get
      Return Me._IsConfigured
    End Get
  End Property

  ''' <summary>
  ''' Create a standard element for XML configuration of the data source.
  ''' </summary>
  ''' <returns>The root node of the data type.</returns>
  Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx,
                                                  rootName As String) As Xml.XmlElement
    GetXmlNamedElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
    GetXmlNamedElement.SetAttribute(XML_ADPSS_QUERY, DataQuery)
    GetXmlNamedElement.SetAttribute(XML_ADPSS_SCHEMAID, SchemaId)
    ' Boolean.ToString writes "True" or "False", which Boolean.Parse in LoadXmlElementData reads
    ' back.
    GetXmlNamedElement.SetAttribute(XML_ADPSS_DEFAULT_PROJECT, UseDefaultProject.ToString)
    GetXmlNamedElement.SetAttribute(XML_ADPSS_PROJECTID, ProjectId)

  End Function

  Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
    Dim attr As Xml.XmlAttribute
    MyBase.LoadXmlElementData(Elt)

    ' Each attribute goes through its own setter, so their order in the element does not matter;
    ' unknown names are skipped.
    For Each attr In Elt.Attributes
      Select Case attr.Name
        Case XML_ADPSS_QUERY
          DataQuery = attr.Value
        Case XML_ADPSS_SCHEMAID
          SchemaId = attr.Value
        Case XML_ADPSS_DEFAULT_PROJECT
          ' Text other than a Boolean throws FormatException and stops the load.
          UseDefaultProject = Boolean.Parse(attr.Value)
        Case XML_ADPSS_PROJECTID
          ProjectId = attr.Value
        Case Else
          ' nothing to do.
      End Select
    Next

  End Sub

End Class
