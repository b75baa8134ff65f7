Imports System.Reflection

Namespace DalbeTra.Api

    ''' <summary>
    ''' Name and version of the DalbeTra library.
    ''' </summary>
    Public NotInheritable Class AppInfo

        Public Const ProductName As String = "DalbeTra"

        Public Shared ReadOnly Property Version As Version
            Get
                Return GetType(AppInfo).Assembly.GetName().Version
            End Get
        End Property

        ''' <summary>
        ''' Major.Minor.Build, e.g. "1.4.2".
        ''' </summary>
        Public Shared ReadOnly Property VersionName As String
            Get
                Return Version.ToString(3)
            End Get
        End Property

        Public Shared ReadOnly Property FullName As String
            Get
                Return String.Format("{0} {1}", ProductName, VersionName)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Resolves the assemblies that plug-ins depend on from the plug-in folders (the system and
    ''' user folders of each registered folder type, as the providers use them) and from the folder
    ''' of this library.
    ''' </summary>
    Public NotInheritable Class AssemblyResolver

        Private Shared ReadOnly _Folders As New List(Of String)
        Private Shared ReadOnly _Domains As New List(Of AppDomain)

        ''' <summary>
        ''' Adds %ProgramFiles(x86)%\DalbeTra\folderType and %APPDATA%\DalbeTra\folderType.
        ''' </summary>
        Public Shared Sub AddProbingFolder(folderType As String)
            SyncLock _Folders
                For Each root In {Environment.SpecialFolder.ProgramFilesX86, Environment.SpecialFolder.ApplicationData}
                    Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(root), "DalbeTra", folderType)
                    If Not _Folders.Contains(folder) Then _Folders.Add(folder)
                Next
            End SyncLock
        End Sub

        ''' <summary>
        ''' Registers the resolver once per application domain.
        ''' </summary>
        Public Shared Sub ResolveFor(domain As AppDomain)
            SyncLock _Domains
                If _Domains.Contains(domain) Then Return
                _Domains.Add(domain)
                AddHandler domain.AssemblyResolve, AddressOf Resolve
            End SyncLock
        End Sub

        Private Shared Function Resolve(sender As Object, e As ResolveEventArgs) As Assembly
            Dim name As String = New AssemblyName(e.Name).Name
            Dim loaded = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(Function(a) a.GetName().Name = name)
            If loaded IsNot Nothing Then Return loaded
            Dim folders As New List(Of String) From {IO.Path.GetDirectoryName(GetType(AssemblyResolver).Assembly.Location)}
            SyncLock _Folders
                folders.AddRange(_Folders)
            End SyncLock
            For Each folder In folders
                For Each candidate In {IO.Path.Combine(folder, name & ".dll"), IO.Path.Combine(folder, BoardElementProvider.FOLDER_TYPE_DEPENDENCIES, name & ".dll")}
                    If IO.File.Exists(candidate) Then Return Assembly.LoadFrom(candidate)
                Next
            Next
            Return Nothing
        End Function

    End Class

End Namespace
