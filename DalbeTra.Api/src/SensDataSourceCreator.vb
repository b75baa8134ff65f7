Imports System.IO
Imports System.Reflection

Namespace DalbeTra.Api
''' <summary>
''' Creates the sources of one plug-in type, and describes it from its
''' <see cref="SensDataSourceAttribute"/>: name, description, icons, categories, and the files and
''' url hosts it can be configured from.
''' </summary>
Public Class SensDataSourceCreator

    ''' <summary>
    ''' Checks the type and reads its metadata. Any failure reaches the caller as one
    ''' ArgumentException naming the type and assembly.
    ''' </summary>
    Public Sub New(ByVal Type As Type)
        Dim asm As Assembly = Type.Assembly
        Try
            If Not Type.IsSubclassOf(GetType(SensDataSource)) Then Throw New ArgumentException(String.Format("The Type does not inherit {0}.", GetType(SensDataSource).FullName))
            Dim attributes() As SensDataSourceAttribute = Type.GetCustomAttributes(GetType(SensDataSourceAttribute), False)
            Dim attributeName As String = GetType(SensDataSourceAttribute).FullName
            If attributes.IsNullOrEmpty Then Throw New ArgumentException(String.Format("The Type does not have the required attribute {0}.", attributeName))
            Dim att = attributes(0)
            If String.IsNullOrWhiteSpace(att.DisplayName) Then Throw New ArgumentException(String.Format("The property {0} of attribute {1} cannot be blank.", "DisplayName", attributeName))

            _SourceType = Type
            _DisplayName = att.DisplayName
            _Categories = If(att.Categories, New DataSourceCategory() {})
            _FilePath = asm.Location
            _Release = asm.GetName.Version
            Dim assemblyInfo As New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(asm)
            _Provider = assemblyInfo.CompanyName
            _Description = If(String.IsNullOrWhiteSpace(att.ToolTip), assemblyInfo.Description, att.ToolTip)
            _Icon = If(LoadIcon(asm, att.EmbeddedIcon, att.IconPath), My.Resources.UnknownSource)
            _FileExtensions = If(ConfigureFromFileExtensions.SupportedExtensions(Type), New String() {})
            Dim urlAtts As ConfigureFromUrlAttribute() = Type.GetCustomAttributes(GetType(ConfigureFromUrlAttribute), False)
            _UrlHosts = If(urlAtts.IsNullOrEmpty, Nothing, urlAtts(0).SupportedUrlHosts)
            If _UrlHosts Is Nothing Then _UrlHosts = New String() {}
        Catch ex As Exception
            Throw New ArgumentException(String.Format("Type {0} of Assembly {1} could not be loaded:", Type.Name, asm.GetName.Name) & ControlChars.CrLf & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The icon embedded in the assembly under a name ending with embeddedName, else the image file
    ''' at iconPath (relative to the assembly), else Nothing.
    ''' </summary>
    Private Function LoadIcon(asm As Assembly, embeddedName As String, iconPath As String) As Bitmap
        If Not String.IsNullOrEmpty(embeddedName) Then
            Dim resourceName As String = asm.GetManifestResourceNames.FirstOrDefault(Function(n) n.EndsWith("." & embeddedName, StringComparison.InvariantCultureIgnoreCase) OrElse n = embeddedName)
            If resourceName Is Nothing Then Throw New ArgumentException(String.Format("No embedded resource found for Icon {0}.", embeddedName))
            Return New Bitmap(asm.GetManifestResourceStream(resourceName))
        End If
        If String.IsNullOrWhiteSpace(iconPath) Then Return Nothing
        If Not Path.IsPathRooted(iconPath) Then iconPath = Path.Combine(Path.GetDirectoryName(FilePath), iconPath)
        If Not File.Exists(iconPath) Then Throw New ArgumentException(String.Format("The Icon file cannot be found: {0}.", iconPath))
        Return New Bitmap(iconPath)
    End Function

    ''' <summary>The type of source created.</summary>
    Public ReadOnly Property SourceType As Type
    ''' <summary>The name shown when a new source is picked.</summary>
    Public ReadOnly Property DisplayName As String
    Public ReadOnly Property Description As String
    Public ReadOnly Property Icon As Bitmap
    Public ReadOnly Property Categories As DataSourceCategory()
    ''' <summary>The extensions of the files the source can be configured from (ConfigureFromFile).</summary>
    Public ReadOnly Property FileExtensions As String()
    ''' <summary>The url hosts the source can be configured from (ConfigureFromUrl).</summary>
    Public ReadOnly Property UrlHosts As String()
    Public ReadOnly Property Release As Version
    Public ReadOnly Property Provider As String
    ''' <summary>The file of the plug-in assembly.</summary>
    Public ReadOnly Property FilePath As String

    Public Function SupportsFile(extension As String) As Boolean
        Return GetType(IConfigureFromFile).IsAssignableFrom(SourceType) AndAlso ConfigureFromFileExtensions.SupportsExtension(FileExtensions, extension)
    End Function

    Public Function SupportsUrlHost(host As String) As Boolean
        Return GetType(IConfigureFromUrl).IsAssignableFrom(SourceType) AndAlso UrlHosts.Contains(host, StringComparer.InvariantCultureIgnoreCase)
    End Function

    ''' <summary>Creates a new source; the type needs a public constructor without arguments.</summary>
    Public Function CreateInstance() As SensDataSource
        Return CType(Activator.CreateInstance(SourceType), SensDataSource)
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("{0} [{1}]", DisplayName, SourceType.FullName)
    End Function
End Class
End Namespace
