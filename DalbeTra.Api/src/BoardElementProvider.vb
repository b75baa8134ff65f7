' Discovers board element types in plugin libraries and creates elements by type name. One lazily
' created provider scans the system and user BoardElements folders. It loads each dll found there
' directly, and each dll listed in an xml file, and registers one BoardElementInstantiator per
' concrete BoardElement subclass in Instantiators. Instantiate searches that list, so libraries
' must be loaded first. Errors are gathered per folder and per library, then rethrown as one
' exception once the other files have been tried.
Imports System.Xml
Imports System.Reflection
Imports System.Linq
Imports System.ComponentModel
Imports System.IO

Namespace DalbeTra.Api

Public Class BoardElementProvider
#Region "Declarations"

	Public Const FOLDER_TYPE = "BoardElements"
	Public Const FOLDER_TYPE_DEPENDENCIES = "Dependencies"

	Private Shared _Provider As BoardElementProvider
	''' <summary>
	''' Private, so instances come only from Provider. It registers the BoardElements probing folder
	''' and hooks assembly resolution for the current AppDomain before any library is loaded.
	''' </summary>
	Private Sub New()
		AssemblyResolver.AddProbingFolder(FOLDER_TYPE)
		AssemblyResolver.ResolveFor(AppDomain.CurrentDomain)
	End Sub

#End Region

	Public Shared ReadOnly Property Provider() As BoardElementProvider
		Get
			If _Provider Is Nothing Then _Provider = New BoardElementProvider()
			Return _Provider
		End Get
	End Property

	''' <summary>
	''' BindingList raises ListChanged on each Add, so bound views see types as they are registered.
	''' </summary>
	Public ReadOnly Property Instantiators As BindingList(Of BoardElementInstantiator) = New BindingList(Of BoardElementInstantiator)
#Region "Loads: Loading dlls, getting types, building"

	Public ReadOnly Property SystemDirectory() As String
		Get
			Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86),
								"DalbeTra", FOLDER_TYPE)
		End Get
	End Property
	Public Shared ReadOnly Property UserDirectory() As String
		Get
			Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
								"DalbeTra", FOLDER_TYPE) ' C:\Users\user\AppData\Roaming\DalbeTra
		End Get
	End Property

	''' <summary>
	''' The system folder is skipped when absent, and the user folder is created if missing. Both
	''' are always attempted, and their errors are joined into one exception at the end.
	''' </summary>
	Public Sub LoadSystemAndUserLibraries()
		'First Lib in Folder and User Folder
		Dim globalError As String = ""
		Dim xmlErrors As New List(Of String)

		Dim libDirectory = Me.SystemDirectory
		If Directory.Exists(libDirectory) Then
			Try
				LoadDirectoryLibraries(libDirectory)
			Catch ex As Exception
				If globalError <> "" Then globalError &= mnl(2)
				globalError &= ex.Message
			End Try
		End If

		libDirectory = UserDirectory
		If Not Directory.Exists(libDirectory) Then Directory.CreateDirectory(libDirectory)
		Try
			Me.LoadDirectoryLibraries(libDirectory)
		Catch ex As Exception
			If globalError <> "" Then globalError &= mnl(2)
			globalError &= ex.Message
		End Try

		If globalError <> "" Then Throw New Exception(globalError)
	End Sub

	''' <summary>
	''' Collects top-level dlls first, then the paths listed by each xml file, and loads them in
	''' that order. A bad xml or library does not stop the others.
	''' </summary>
	Public Sub LoadDirectoryLibraries(FolderPath As String)
		If Not Directory.Exists(FolderPath) Then Throw New ArgumentException("Invalid directory: " & FolderPath)
		Dim folder As New DirectoryInfo(FolderPath)

		Dim libraries As New List(Of String)
		Dim globalError = ""
		For Each f In folder.GetFiles("*.dll", SearchOption.TopDirectoryOnly)
			libraries.Add(f.FullName)
		Next
		For Each f In folder.GetFiles("*.xml", SearchOption.TopDirectoryOnly)
			Try
				libraries.AddRange(GetXmlLibrariesPaths(f.FullName))
			Catch ex As Exception
				If globalError <> "" Then globalError &= mnl(2)
				globalError &= ex.Message
			End Try
		Next

		For Each [lib] In libraries
			Try
				Me.LoadLibrary([lib])
			Catch ex As Exception
				If globalError <> "" Then globalError &= mnl(2)
				globalError &= ex.Message
			End Try
		Next

		If globalError <> "" Then Throw New ArgumentException(globalError)
	End Sub
	Public Sub LoadLibrary(LibraryFilePath As String)
		Dim globalError As String = ""
		For Each Type In Me.GetCompatibleTypes(LibraryFilePath)
			Try
				' Types are deduplicated by full name. When a type exists in both the system and
				' user folders, the system copy is kept because it is loaded first.
				If Not Instantiators.Any(Function(x) x.ElementType.FullName = Type.FullName) Then
					Instantiators.Add(New BoardElementInstantiator(Type))
				End If
			Catch ex As Exception
				If globalError <> "" Then globalError &= vbNewLine
				globalError &= String.Format("Cannot create source instantiator for type {0}. {1}", Type.FullName, ex.Message)
			End Try
		Next
		If globalError <> "" Then Throw New ArgumentException(globalError)
	End Sub

	Public Function GetCompatibleTypes(LibraryFilePath As String) As IEnumerable(Of Type)
		Dim ass = System.Reflection.Assembly.LoadFile(LibraryFilePath)
		Try
			' GetTypes runs now, so its ReflectionTypeLoadException is caught below, but the Where
			' filter runs lazily when the caller enumerates. IsSubclassOf excludes BoardElement
			' itself, and abstract subclasses are dropped.
			Return ass.GetTypes.Where(Function(t) t.IsSubclassOf(GetType(BoardElement)) AndAlso Not t.IsAbstract)
		Catch ex As ReflectionTypeLoadException
			Dim errMsg = "Cannot load types from dll " & IO.Path.GetFileName(LibraryFilePath) & ". "
			For Each ex1 In ex.LoaderExceptions
				errMsg &= vbNewLine & ex1.Message
			Next
			Throw New ArgumentException(errMsg, ex)
		End Try
	End Function

	Public Function Instantiate(TypeFullName As String) As BoardElement
		' A template element needs no loaded library: an empty name or the template's own full
		' name returns a new BoardTemplateElement.
		If TypeFullName = GetType(BoardTemplateElement).FullName OrElse TypeFullName = "" Then Return New BoardTemplateElement()
		Dim Instantiator = Instantiators.FirstOrDefault(Function(c) c.ElementType.FullName = TypeFullName)
		If Instantiator Is Nothing Then
			Throw New Exception(String.Format("No library loaded for type: {0}.", TypeFullName) & vbNewLine &
								"The instantiator has not been initialized, or you do not have the required library. " &
								"Ask the Project provider to share the library (.dll) for that type" &
								String.Format(" and copy it in your repository ({0}).", UserDirectory)
								)
		End If
		Return Instantiator.CreateInstance
	End Function

#End Region

#Region "XML Library Storage"

	Private Const XML_ROOT_NODE As String = "Types"
	Private Const XML_TYPE_NODE As String = "Type"

	Public Function CreateXmlRedirectionFile(Files As IEnumerable(Of String)) As XmlDocument
		Dim result = New XmlDocumentEx()

		Dim node = result.CreateElement(XML_ROOT_NODE)
		For Each File In Files
			node.AppendChild(result.CreateElement(XML_TYPE_NODE, File))
		Next
		result.AppendChild(node)
		Return result
	End Function

	''' <summary>
	''' As an iterator, this reads the file only when enumeration starts, so load and path errors
	''' surface in the caller's loop rather than at the call.
	''' </summary>
	Public Iterator Function GetXmlLibrariesPaths(XmlFilePath As String) As IEnumerable(Of String)
		Dim doc = New XmlDocument()
		' With no resolver, the load does not fetch external DTDs or entities.
		doc.XmlResolver = Nothing
		Try
			doc.Load(XmlFilePath)
		Catch ex As Exception
			Throw New XmlException(String.Format("Invalid xml file '{0}': {1}", XmlFilePath, ex.Message), ex)
		End Try
		Dim nodes = doc.GetElementsByTagName(XML_TYPE_NODE)
		If nodes Is Nothing OrElse nodes.Count = 0 Then
			Throw New ArgumentException(String.Format("No '{0}' node found in file '{1}", XML_TYPE_NODE, XmlFilePath))
		End If

		Dim RelativeFilePath As String
		For Each e In nodes
			Dim Node As XmlNode = e
			' Relative entries are resolved against the xml file's own folder: a node text
			' sub\A.dll in an xml inside BoardElements gives BoardElements\sub\A.dll.
			If Path.IsPathRooted(Node.InnerText) Then
				RelativeFilePath = Node.InnerText
			Else
				RelativeFilePath = Path.Combine(Path.GetDirectoryName(XmlFilePath), Node.InnerText)
			End If
			If File.Exists(RelativeFilePath) Then
				Yield RelativeFilePath
			Else
				' A missing file ends the enumeration, so later entries of the same xml are not
				' yielded.
				Throw New ArgumentException(String.Format("Library '{0}' referenced in '{1}' could not be found.", RelativeFilePath, XmlFilePath))
			End If
		Next
	End Function

#End Region

End Class

End Namespace
