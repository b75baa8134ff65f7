Imports System.ComponentModel
Imports System.IO
Imports System.Reflection

Namespace DalbeTra.Api
''' <summary>
''' Finds the data-source plug-ins: the libraries of the system and user "DataSources" folders
''' (and those that their xml redirection files name), and the sources of the assemblies already
''' loaded. It gives the creator of a source type, and the sources to configure from a file or a url.
''' </summary>
Partial Public Class SensDataSourcesProvider

#Region "Declarations"
    Public Const FOLDER_TYPE As String = "DataSources"

    Private Shared _Provider As SensDataSourcesProvider
    ''' <summary>
    ''' Only reachable through Provider, so the probing folder is registered before any library
    ''' is loaded here.
    ''' </summary>
    Private Sub New()
        AssemblyResolver.AddProbingFolder(FOLDER_TYPE)
        AssemblyResolver.ResolveFor(AppDomain.CurrentDomain)
    End Sub

    Public Shared ReadOnly Property Provider() As SensDataSourcesProvider
        Get
            If _Provider Is Nothing Then _Provider = New SensDataSourcesProvider()
            Return _Provider
        End Get
    End Property

    ''' <summary>The creators of the source types found.</summary>
    Public ReadOnly Property LoadedSources As New BindingList(Of SensDataSourceCreator)
#End Region

#Region "Loading libraries"
    Public ReadOnly Property SystemDirectory() As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), "DalbeTra", FOLDER_TYPE)
        End Get
    End Property
    Public Shared ReadOnly Property UserDirectory() As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DalbeTra", FOLDER_TYPE)
        End Get
    End Property

    ''' <summary>
    ''' Loads the libraries of the system folder, when it exists, and of the user folder, created
    ''' when missing. The errors of both are thrown together once both are read.
    ''' </summary>
    Public Sub LoadSystemAndUserSourcesLibraries()
        Dim globalError As String = ""
        For Each libDirectory In {SystemDirectory, UserDirectory}
            If Not Directory.Exists(libDirectory) Then
                If libDirectory <> UserDirectory Then Continue For
                Directory.CreateDirectory(libDirectory)
            End If
            Try
                LoadDirectoryLibraries(libDirectory)
            Catch ex As Exception
                If globalError <> "" Then globalError &= mnl(2)
                globalError &= ex.Message
            End Try
        Next
        If globalError <> "" Then Throw New Exception(globalError)
    End Sub

    ''' <summary>Loads the top-level dlls of a folder and the libraries its xml redirection files name.</summary>
    Public Sub LoadDirectoryLibraries(FolderPath As String)
        If Not Directory.Exists(FolderPath) Then Throw New ArgumentException("Invalid directory: " & FolderPath)
        Dim folder As New DirectoryInfo(FolderPath)
        Dim libraries As New List(Of String)
        Dim globalError = ""
        libraries.AddRange(folder.GetFiles("*.dll", SearchOption.TopDirectoryOnly).Select(Function(f) f.FullName))
        For Each f In folder.GetFiles("*.xml", SearchOption.TopDirectoryOnly)
            Try
                libraries.AddRange(GetSourcePaths(f.FullName))
            Catch ex As Exception
                If globalError <> "" Then globalError &= mnl(2)
                globalError &= ex.Message
            End Try
        Next
        For Each [lib] In libraries
            Try
                LoadLibrary([lib])
            Catch ex As Exception
                If globalError <> "" Then globalError &= mnl(2)
                globalError &= ex.Message
            End Try
        Next
        If globalError <> "" Then Throw New ArgumentException(globalError)
    End Sub

    Public Sub LoadLibrary(LibraryFilePath As String)
        Dim globalError As String = ""
        For Each t In GetCompatibleTypes(Assembly.LoadFile(LibraryFilePath))
            Try
                AddCreator(t)
            Catch ex As Exception
                If globalError <> "" Then globalError &= vbNewLine
                globalError &= String.Format("Cannot create source instantiator for type {0}. {1}", t.FullName, ex.Message)
            End Try
        Next
        If globalError <> "" Then Throw New ArgumentException(globalError)
    End Sub

    ''' <summary>The concrete source types of an assembly.</summary>
    Public Function GetCompatibleTypes(asm As Assembly) As IEnumerable(Of Type)
        Try
            Return asm.GetTypes.Where(Function(t) t.IsSubclassOf(GetType(SensDataSource)) AndAlso Not t.IsAbstract).ToList
        Catch ex As ReflectionTypeLoadException
            Dim errMsg = "Cannot load types from dll " & asm.GetName.Name & ". "
            For Each ex1 In ex.LoaderExceptions
                errMsg &= vbNewLine & ex1.Message
            Next
            Throw New ArgumentException(errMsg, ex)
        End Try
    End Function

    ''' <summary>Adds the creator of a type, unless one of that full name is there (the first found wins).</summary>
    Private Function AddCreator(t As Type) As SensDataSourceCreator
        Dim creator = LoadedSources.FirstOrDefault(Function(c) c.SourceType.FullName = t.FullName)
        If creator Is Nothing Then
            creator = New SensDataSourceCreator(t)
            LoadedSources.Add(creator)
        End If
        Return creator
    End Function
#End Region

#Region "Creators"
    ''' <summary>
    ''' The creator of a source type given by its full name, looked for among the loaded libraries,
    ''' then among the assemblies of the program. Nothing when none has it.
    ''' </summary>
    Public Function GetSourceInstantiator(typeFullName As String) As SensDataSourceCreator
        If String.IsNullOrEmpty(typeFullName) Then Return Nothing
        Dim creator = LoadedSources.FirstOrDefault(Function(c) c.SourceType.FullName = typeFullName)
        If creator IsNot Nothing Then Return creator
        For Each asm In AppDomain.CurrentDomain.GetAssemblies().Where(Function(a) Not a.IsDynamic)
            Dim t As Type = Nothing
            Try
                t = asm.GetType(typeFullName, False)
            Catch
            End Try
            If t IsNot Nothing AndAlso t.IsSubclassOf(GetType(SensDataSource)) AndAlso Not t.IsAbstract Then Return AddCreator(t)
        Next
        Return Nothing
    End Function

    Public Function GetSourceFileInstantiators(extension As String) As SensDataSourceCreator()
        Return LoadedSources.Where(Function(c) c.SupportsFile(extension)).ToArray
    End Function

    Public Function GetSourceUrlInstantiators(host As String) As SensDataSourceCreator()
        Return LoadedSources.Where(Function(c) c.SupportsUrlHost(host)).ToArray
    End Function

    ''' <summary>Raised when several creators can configure a source from the same file or url.</summary>
    Public Event SourceSelectionRequired(sender As Object, e As SourceCreatorSelectionRequiredEventArgs)

    ''' <summary>
    ''' The creator of typeName when given, else the only candidate, else the one a handler of
    ''' SourceSelectionRequired selects (the first when none does).
    ''' </summary>
    Private Function PickCreator(candidates As SensDataSourceCreator(), typeName As String, target As String) As SensDataSourceCreator
        If Not String.IsNullOrEmpty(typeName) Then
            Dim c = candidates.FirstOrDefault(Function(x) x.SourceType.FullName = typeName)
            If c Is Nothing Then Throw New ArgumentException(String.Format("The source type '{0}' cannot be configured from '{1}'.", typeName, target))
            Return c
        End If
        If candidates.Length = 0 Then Throw New ArgumentException(String.Format("No data source library can be configured from '{0}'.", target))
        If candidates.Length = 1 Then Return candidates(0)
        Dim e As New SourceCreatorSelectionRequiredEventArgs(candidates, target)
        RaiseEvent SourceSelectionRequired(Me, e)
        Return If(e.SelectedCreator, candidates(0))
    End Function

    ''' <summary>A new source configured from a file, by a source type that declares its extension.</summary>
    Public Function GetSourceForFile(filePath As String, typeName As String) As SensDataSource
        Dim creator = PickCreator(GetSourceFileInstantiators(Path.GetExtension(filePath)), typeName, filePath)
        Dim source = creator.CreateInstance()
        CType(source, IConfigureFromFile).LoadSourceFile(filePath)
        Return source
    End Function

    ''' <summary>A new source configured from a url, by a source type that declares its host.</summary>
    Public Function GetSourceForUrl(url As String, typeName As String) As SensDataSource
        Dim creator = PickCreator(GetSourceUrlInstantiators(New Uri(url).Host), typeName, url)
        Dim source = creator.CreateInstance()
        CType(source, IConfigureFromUrl).LoadSourceUrl(url)
        Return source
    End Function
#End Region

End Class
End Namespace
