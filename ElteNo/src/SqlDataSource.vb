Imports System.Xml
Imports Microsoft.Data.SqlClient
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

''' <summary>
''' Data source for one Microsoft SQL Server database, reached with the Windows login or a SQL Server login. All its
''' views share its one connection; the change notifications of the views listen through it.
''' </summary>
<SensDataSource("Microsoft SQL Server", ToolTip:="Connection to Microsoft SQL Server databases.", EmbeddedIcon:="SqlServer_Icon.png", Categories:={DataSourceCategory.Database})>
Public Class SqlDataSource
    Inherits SensDataSource
    Implements IUserConfigurable

    ''' <summary>
    ''' Created on first use by Connection and shared by all views. It is closed and its pool
    ''' cleared on termination, and disposed with the source.
    ''' </summary>
    Private _Connection As SqlConnection
    Private _ServerAddress As String
    Private _Database As String
    ''' <summary>
    ''' Encryption is on by default. It becomes Mandatory in the connection string when set and
    ''' Optional when not.
    ''' </summary>
    Private _Encrypt As Boolean = True
    Private _TrustServerCertificate As Boolean = False
    ''' <summary>
    ''' The default command timeout in seconds, saved to XML as CommandTimeOut.
    ''' </summary>
    Private _CommandTimeOut As Integer = 30
    ' The connection string SqlDependency.Start listens with, Nothing while it does not listen.
    Private _DependencyConnectionString As String
    ' Objects of the database last read, for the connection string they were read with.
    Private _ObjectsDefinitions As List(Of SqlObjectDefinition)
    ''' <summary>
    ''' The connection string the cached definitions were read with. A different string (another
    ''' server, database or login) forces a new read.
    ''' </summary>
    Private _ObjectsConnectionString As String

#Region " Constructors "
    Public Sub New()
        ' The first supported mode, Windows, is added to EnabledAuthenticationModes for a new
        ' source.
        EnabledAuthenticationModes.Add(SupportedAuthenticationModes()(0))
    End Sub

    Public Overrides Function NewView() As SensDataView
        Return New SqlDataView(Me)
    End Function
#End Region

#Region " Configuration "
    ''' <summary>
    ''' Returns a new array on each call. GetConnectionString tells the two modes apart by Type: the
    ''' first uses integrated security, the second a login and password.
    ''' </summary>
    Public Overrides Function SupportedAuthenticationModes() As AuthenticationMode()
        Return {New AuthenticationMode(1, "Windows", UserAuthenticationType.Integrated),
                New AuthenticationMode(2, "SQL Server", UserAuthenticationType.LoginAndPassword)}
    End Function

    Public Property ServerAddress As String
        Get
            Return _ServerAddress
        End Get
        Set(value As String)
            ' When SetProperty returns True, IsConfigured is announced too, because it depends on
            ' the server and the database.
            If SetProperty(_ServerAddress, value, XML_SQLDS_SERVER) Then OnPropertyChanged(NameOf(IsConfigured))
        End Set
    End Property

    Public Property Database As String
        Get
            Return _Database
        End Get
        Set(value As String)
            If SetProperty(_Database, value, XML_SQLDS_DATABASE) Then OnPropertyChanged(NameOf(IsConfigured))
        End Set
    End Property

    Public Property Encrypt As Boolean
        Get
            Return _Encrypt
        End Get
        Set(value As Boolean)
            SetProperty(_Encrypt, value, XML_SQLDS_ENCRYPT)
        End Set
    End Property

    Public Property TrustServerCertificate As Boolean
        Get
            Return _TrustServerCertificate
        End Get
        Set(value As Boolean)
            SetProperty(_TrustServerCertificate, value, XML_SQLDS_TRUST_CERTIFICATE)
        End Set
    End Property

    ''' <summary>Seconds a command may run, for the views' queries and the actions that set none.</summary>
    Public Property CommandTimeOut As Integer
        Get
            Return _CommandTimeOut
        End Get
        Set(value As Integer)
            SetProperty(_CommandTimeOut, value, XML_SQLDS_TIMEOUT)
        End Set
    End Property

    Public Overrides ReadOnly Property Info As String
        Get
            Return String.Format("Server: {0}, Database: {1}, {2} View(s)", ServerAddress, Database, DataViews.Count)
        End Get
    End Property

    Public Overrides ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
        Get
            ' Both the server and the database must be non-empty; the login plays no part.
            Return Not String.IsNullOrEmpty(ServerAddress) AndAlso Not String.IsNullOrEmpty(Database)
        End Get
    End Property

    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        Return New SqlDataSourceControl(Me)
    End Function
#End Region

#Region " Connection "
    ''' <summary>The connection the views read and write through, made when first needed.</summary>
    Public ReadOnly Property Connection As SqlConnection
        Get
            ' Built from the settings in force at first use. Later changes reach it only through
            ' OnSourceInitializing, which resets its connection string.
            If _Connection Is Nothing Then _Connection = New SqlConnection(GetConnectionString(Database))
            Return _Connection
        End Get
    End Property

    Private Function GetConnectionString(DatabaseName As String) As String
        Dim builder As New SqlConnectionStringBuilder With {
            .DataSource = ServerAddress,
            .InitialCatalog = If(DatabaseName, ""),
            .Encrypt = If(Encrypt, SqlConnectionEncryptOption.Mandatory, SqlConnectionEncryptOption.Optional),
            .TrustServerCertificate = TrustServerCertificate}
        ' With no mode chosen, or with the Windows mode, integrated security is used. Only a
        ' login-and-password mode puts Login and the stored password into the string.
        If AuthenticationMode IsNot Nothing AndAlso AuthenticationMode.Type = UserAuthenticationType.LoginAndPassword Then
            builder.UserID = Login
            builder.Password = _Password
        Else
            builder.IntegratedSecurity = True
        End If
        Return builder.ConnectionString
    End Function

    ''' <summary>A new connection to the given database, or to the source's database when none is given.</summary>
    Public Function GetSqlConnection(DatabaseName As String) As SqlConnection
        ' Each call returns a new connection that the caller owns and must dispose. Nothing or ""
        ' gives the source's Database; "master" gives master.
        Return New SqlConnection(GetConnectionString(If(String.IsNullOrEmpty(DatabaseName), Database, DatabaseName)))
    End Function

    ''' <summary>Opens and closes a connection to the database; throws when the server or the login refuses it.</summary>
    Public Sub TryConnection()
        ' The login is asked for first when the source needs it, so the test uses the credentials
        ' just entered.
        If AuthenticationRequired Then SourceAuthenticator.Authenticator.AuthenticateSource(Me)
        Using connection = GetSqlConnection(Database)
            ' The Using block closes the connection; only whether the open succeeds matters here.
            connection.OpenVerbose()
        End Using
    End Sub

    Protected Overrides Sub OnSourceInitializing(e As SensDataSourceEventArgs)
        MyBase.OnSourceInitializing(e)
        ' Rebuilt from the current settings because the shared connection may have been made
        ' before they changed. The connection must be closed at this point, since a SqlConnection
        ' refuses a new string while open.
        Connection.ConnectionString = GetConnectionString(Database)
        ' Opened and closed at once, so the login is checked before any view loads.
        Connection.OpenVerbose()
        Connection.Close()
    End Sub

    Protected Overrides Sub OnSourceTerminating(e As SensDataSourceEventArgs)
        MyBase.OnSourceTerminating(e)
        ' Listening stops before the connection closes. The string is then forgotten, so
        ' StartDependencyService starts afresh next time.
        If _DependencyConnectionString IsNot Nothing Then
            SqlDependency.Stop(_DependencyConnectionString)
            _DependencyConnectionString = Nothing
        End If
        If _Connection Is Nothing Then Return
        _Connection.Close()
        ' Clearing the pool also drops the pooled physical connections for this string, so none
        ' outlives the source's termination.
        SqlConnection.ClearPool(_Connection)
    End Sub

    ''' <summary>Starts listening to the server's change notifications, which the views' SqlDependency objects need.</summary>
    Public Sub StartDependencyService()
        Dim connectionString = GetConnectionString(Database)
        ' Nothing to do when already listening with the same settings.
        If connectionString = _DependencyConnectionString Then Return
        ' With changed settings, the old listener is stopped before the new one starts, so this
        ' source keeps at most one running.
        If _DependencyConnectionString IsNot Nothing Then SqlDependency.Stop(_DependencyConnectionString)
        SqlDependency.Start(connectionString)
        _DependencyConnectionString = connectionString
    End Sub
#End Region

#Region " Server objects "
    ''' <summary>
    ''' Run against master. HAS_DBACCESS keeps only the databases the login can open, sorted by
    ''' name.
    ''' </summary>
    Private Const SQL_DATABASES As String = "SELECT name FROM sys.databases WHERE HAS_DBACCESS(name) = 1 ORDER BY name"

    ''' <summary>Tables and views with their columns, procedures with their parameters, in this order.</summary>
    Private Const SQL_OBJECTS As String =
        "SELECT s.name AS SchemaName, o.name AS ParentName, CASE o.type WHEN 'U' THEN 0 ELSE 1 END AS ParentType, c.name AS ColumnName, c.column_id AS Position, " &
        "c.is_nullable AS IsNullable, c.is_identity AS IsIdentity, CAST(CASE WHEN ic.column_id IS NULL THEN 0 ELSE 1 END AS bit) AS IsKey " &
        "FROM sys.objects o JOIN sys.schemas s ON s.schema_id = o.schema_id " &
        "LEFT JOIN sys.columns c ON c.object_id = o.object_id " &
        "LEFT JOIN sys.indexes i ON i.object_id = o.object_id AND i.is_primary_key = 1 " &
        "LEFT JOIN sys.index_columns ic ON ic.object_id = i.object_id AND ic.index_id = i.index_id AND ic.column_id = c.column_id " &
        "WHERE o.type IN ('U', 'V') AND o.is_ms_shipped = 0 " &
        "UNION ALL " &
        "SELECT s.name, o.name, 2, p.name, p.parameter_id, p.is_nullable, CAST(0 AS bit), CAST(0 AS bit) " &
        "FROM sys.procedures o JOIN sys.schemas s ON s.schema_id = o.schema_id " &
        "LEFT JOIN sys.parameters p ON p.object_id = o.object_id AND p.parameter_id > 0 " &
        "WHERE o.is_ms_shipped = 0 " &
        "ORDER BY ParentType, SchemaName, ParentName, Position"

    Public Function GetDatabasesNames() As String()
        Dim names As New List(Of String)
        ' master is named explicitly, so the list can be read before any database is chosen.
        Using connection = GetSqlConnection("master"), command As New SqlCommand(SQL_DATABASES, connection) With {.CommandTimeout = CommandTimeOut}
            connection.OpenVerbose()
            Using reader = command.ExecuteReader()
                While reader.Read()
                    names.Add(reader.GetString(0))
                End While
            End Using
        End Using
        Return names.ToArray()
    End Function

    ''' <summary>
    ''' The tables, views and procedures of the database, one definition per column or parameter (one with no column
    ''' for an object that has none). The list is read once per connection, or again when forced.
    ''' </summary>
    Public Function GetDatabaseObjectsDefinitions(force As Boolean) As List(Of SqlObjectDefinition)
        If AuthenticationRequired Then SourceAuthenticator.Authenticator.AuthenticateSource(Me)
        Dim connectionString = GetConnectionString(Database)
        ' Read again when forced, when never read, or when the connection string changed since the
        ' last read. For example, switching Database to another name builds a new string and
        ' triggers a new read.
        If force OrElse _ObjectsDefinitions Is Nothing OrElse connectionString <> _ObjectsConnectionString Then
            Dim table As New DataTable
            ' The adapter opens and closes its own connection from the string and leaves the
            ' shared Connection alone.
            Using adapter As New SqlDataAdapter(SQL_OBJECTS, connectionString)
                adapter.SelectCommand.CommandTimeout = CommandTimeOut
                adapter.Fill(table)
            End Using
            Dim rows = table.Rows.Cast(Of DataRow)().ToList()
            ' Primary-key columns grouped per object under "Schema.Name". For example, a
            ' dbo/Orders/Id row with IsKey 1 gives keys("dbo.Orders") = {"Id"}. Procedure rows
            ' never match, because the query gives them IsKey 0.
            Dim keys = rows.Where(Function(r) Equals(r("IsKey"), True)).
                ToLookup(Function(r) r("SchemaName") & "." & r("ParentName"), Function(r) CStr(r("ColumnName")))
            ' Builds one definition per row. ParentType carries the query's 0 for tables, 1 for
            ' views and 2 for procedures. A NULL name, from an object with no column or parameter,
            ' becomes empty. An object absent from keys gets an empty array, because a lookup
            ' returns an empty sequence for a missing key.
            _ObjectsDefinitions = rows.Select(Function(r) New SqlObjectDefinition(r("SchemaName"), r("ParentName"), CInt(r("ParentType")),
                If(IsDBNull(r("ColumnName")), "", r("ColumnName")), Equals(r("IsNullable"), True), Equals(r("IsIdentity"), True),
                keys(r("SchemaName") & "." & r("ParentName")).ToArray())).ToList()
            _ObjectsConnectionString = connectionString
        End If
        ' The same list object goes to every caller until the next read replaces it.
        Return _ObjectsDefinitions
    End Function
#End Region

#Region " XML handling "
    Public Const XML_SQLDS_SERVER As String = "ServerAddress"
    Public Const XML_SQLDS_DATABASE As String = "Database"
    Public Const XML_SQLDS_ENCRYPT As String = "Encrypt"
    Public Const XML_SQLDS_TRUST_CERTIFICATE As String = "TrustServerCertificate"
    Public Const XML_SQLDS_TIMEOUT As String = "CommandTimeOut"

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim rootNode = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        ' Booleans are written as True or False and the timeout as digits, which
        ' LoadXmlElementData parses back.
        rootNode.SetAttribute(XML_SQLDS_SERVER, ServerAddress)
        rootNode.SetAttribute(XML_SQLDS_DATABASE, Database)
        rootNode.SetAttribute(XML_SQLDS_ENCRYPT, Encrypt.ToString)
        rootNode.SetAttribute(XML_SQLDS_TRUST_CERTIFICATE, TrustServerCertificate.ToString)
        rootNode.SetAttribute(XML_SQLDS_TIMEOUT, CommandTimeOut.ToString)
        Return rootNode
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)
        ' Each known attribute goes through its property setter, so the same change handling runs
        ' as for user edits. A malformed Encrypt, TrustServerCertificate or CommandTimeOut value
        ' makes Parse throw.
        For Each xa As XmlAttribute In Elt.Attributes
            Select Case xa.Name
                Case XML_SQLDS_SERVER : ServerAddress = xa.Value
                Case XML_SQLDS_DATABASE : Database = xa.Value
                Case XML_SQLDS_ENCRYPT : Encrypt = Boolean.Parse(xa.Value)
                Case XML_SQLDS_TRUST_CERTIFICATE : TrustServerCertificate = Boolean.Parse(xa.Value)
                Case XML_SQLDS_TIMEOUT : CommandTimeOut = Integer.Parse(xa.Value)
            End Select
        Next
    End Sub
#End Region

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The base class is disposed first. The connection is disposed only on an explicit
        ' Dispose, not from a finalizer.
        If disposing Then _Connection?.Dispose()
    End Sub
End Class
