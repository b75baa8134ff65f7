Imports System.ComponentModel
Imports System.IO
Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

''' <summary>
''' The documents of one folder of an Asite workspace (and of its sub-folders when Recursive): one row per
''' document, one column per field of the document, plus the folder's path. Its Download action saves the
''' document of a row into the download directory.
''' </summary>
Public Class AsiteDataView
    Inherits SensDataView
    Implements IUserConfigurable, IActionables

    ''' <summary>
    ''' The XML_ADV_ names are the attribute names that GetXmlNamedElement writes and
    ''' LoadXmlElementData matches in its Select Case. Renaming one makes attributes already written
    ''' under the old name fall through unread.
    ''' </summary>
    Public Const XML_ADV_WORKSPACE As String = "WorkspaceName"
    Public Const XML_ADV_FOLDER As String = "FolderPath"
    Public Const XML_ADV_RECURSIVE As String = "Recursive"
    Public Const XML_ADV_USE_CUSTOM_DIR As String = "UseCustomDownloadDirectory"
    Public Const XML_ADV_CUSTOM_DIR As String = "CustomDownloadDirectory"
    ''' <summary>
    ''' AddDocuments adds a field column only when its name is missing. A document field called
    ''' Folder would therefore land in this column and overwrite the path set before it.
    ''' </summary>
    Public Const COL_FOLDER As String = "Folder"

    Private _WorkspaceName As String
    Private _FolderPath As String
    Private _Recursive As Boolean
    Private _UseCustomDownloadDirectory As Boolean
    Private _CustomDownloadDirectory As String
    Private _Actionables As New BindingList(Of Actionable) From {
        New AsiteActionable(Me, "Download", True, ActionableType.Other, "Downloads the document into the download directory.", ActionLocations.GridRow Or ActionLocations.ContextMenu)}

    Public Sub New()
    End Sub

    Public Sub New(Parent As AsiteDataSource, Name As String)
        MyBase.New(Parent, Name)
    End Sub

    Public ReadOnly Property ParentSource As AsiteDataSource
        Get
            ' CType throws InvalidCastException when Parent is some other kind of source.
            Return CType(Parent, AsiteDataSource)
        End Get
    End Property

    Public Property WorkspaceName As String
        Get
            Return _WorkspaceName
        End Get
        Set(value As String)
            SetProperty(_WorkspaceName, value, XML_ADV_WORKSPACE)
        End Set
    End Property

    ''' <summary>
    ''' The folder as AsiteFolder.GetPath(True) gives it: workspace\root folder\sub-folder...; empty for the root.
    ''' </summary>
    Public Property FolderPath As String
        Get
            Return _FolderPath
        End Get
        Set(value As String)
            SetProperty(_FolderPath, value, XML_ADV_FOLDER)
        End Set
    End Property

    Public Property Recursive As Boolean
        Get
            Return _Recursive
        End Get
        Set(value As Boolean)
            SetProperty(_Recursive, value, XML_ADV_RECURSIVE)
        End Set
    End Property

    Public Property UseCustomDownloadDirectory As Boolean
        Get
            Return _UseCustomDownloadDirectory
        End Get
        Set(value As Boolean)
            SetProperty(_UseCustomDownloadDirectory, value, XML_ADV_USE_CUSTOM_DIR)
        End Set
    End Property

    Public Property CustomDownloadDirectory As String
        Get
            Return _CustomDownloadDirectory
        End Get
        Set(value As String)
            SetProperty(_CustomDownloadDirectory, value, XML_ADV_CUSTOM_DIR)
        End Set
    End Property

    ''' <summary>
    ''' The folder used when no custom download directory is chosen: Asite\workspace under the user's documents.
    ''' </summary>
    Public ReadOnly Property DocumentDefaultDownloadDirectory As String
        Get
            ' If(WorkspaceName, "") keeps Path.Combine from throwing on Nothing. For workspace
            ' "Site A" this gives the user's documents folder\Asite\Site A.
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Asite", If(WorkspaceName, ""))
        End Get
    End Property

    Public ReadOnly Property DownloadDirectory As String
        Get
            ' A custom directory is used only when the flag is on and the path is non-empty. With
            ' the flag on and an empty path, downloads go to the default folder.
            Return If(UseCustomDownloadDirectory AndAlso Not String.IsNullOrEmpty(CustomDownloadDirectory), CustomDownloadDirectory, DocumentDefaultDownloadDirectory)
        End Get
    End Property

    ''' <summary>
    ''' The workspace named WorkspaceName; the source is initialized first when needed.
    ''' </summary>
    Public ReadOnly Property Workspace As AsiteWorkspace
        Get
            ' Initializing here lets Workspace be read before any refresh, for instance by the
            ' folder picker. A failed login leaves IsInitialized False, so the next read tries
            ' again.
            If Not ParentSource.IsInitialized Then ParentSource.Initialize()
            ' With several workspaces of that name, the first in the session's list wins.
            Dim ws As AsiteWorkspace = ParentSource.Session.Workspaces.FirstOrDefault(Function(w) w.Name = WorkspaceName)
            If ws Is Nothing Then Throw New ArgumentException(String.Format("The workspace '{0}' cannot be found.", WorkspaceName))
            Return ws
        End Get
    End Property

    Public Overrides ReadOnly Property Info As String
        Get
            Return String.Format("Workspace: {0}, Folder: {1}", WorkspaceName, FolderPath)
        End Get
    End Property

    Protected Overrides Sub RefreshData(table As DataTable)
        ' Nothing is passed as "", which FolderPath documents as the root. A set path has the
        ' workspace\root folder\sub-folder form, for example "Site A\Site A\Drawings".
        Dim folder As AsiteFolder = Workspace.Folder(If(FolderPath, ""))
        If folder Is Nothing Then Throw New ArgumentException(String.Format("The folder '{0}' cannot be found in the workspace '{1}'.", FolderPath, WorkspaceName))
        ' The column is added before AddDocuments so every row can set it first. Adding it to a
        ' table that already has it would throw DuplicateNameException.
        table.Columns.Add(COL_FOLDER)
        AddDocuments(table, folder)
    End Sub

    Private Sub AddDocuments(table As DataTable, folder As AsiteFolder)
        ' Each call to GetDocuments is one request for this folder only. Recursion below is
        ' depth-first, so a folder's documents come before those of its sub-folders.
        For Each document As Xml.XmlElement In folder.GetDocuments()
            Dim row As DataRow = table.NewRow()
            ' The path includes the workspace, which is the same form FolderPath stores.
            row(COL_FOLDER) = folder.GetPath(True)
            For Each field As Xml.XmlElement In document.ChildNodes.OfType(Of Xml.XmlElement)
                ' Columns grow as new field names appear. Rows added earlier hold DBNull in a
                ' column first seen on a later document.
                If Not table.Columns.Contains(field.Name) Then table.Columns.Add(field.Name)
                ' Only element children are read. InnerText flattens any nested elements, and a
                ' repeated child name overwrites the earlier value.
                row(field.Name) = field.InnerText
            Next
            table.Rows.Add(row)
        Next
        If Recursive Then
            For Each subFolder As AsiteFolder In folder.Folders
                AddDocuments(table, subFolder)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves the document of a row into the download directory, under its file name; returns the file's path.
    ''' </summary>
    Public Function DownloadDocument(row As DataRow) As String
        Directory.CreateDirectory(DownloadDirectory)
        ' The row must have File_Name and URI columns with non-null values, otherwise the indexer
        ' or CStr throws. GetFileName keeps only the last segment of the name, so the file is
        ' written directly in DownloadDirectory.
        Dim filePath As String = Path.Combine(DownloadDirectory, Path.GetFileName(CStr(row("File_Name"))))
        ' The request path is the document's URI field followed by "/file".
        ParentSource.Session.Client.DownloadFile(row("URI") & "/file", filePath)
        Return filePath
    End Function

    Public ReadOnly Property IsConfigured As Boolean Implements IUserConfigurable.IsConfigured
        Get
            ' A folder is not required: an empty FolderPath means the root.
            Return Not String.IsNullOrEmpty(WorkspaceName)
        End Get
    End Property

    Public Function GetConfigurationControl() As UserControl Implements IUserConfigurable.GetConfigurationControl
        Return New AsiteDataViewControl(Me)
    End Function

    Public ReadOnly Property Actionables As BindingList(Of Actionable) Implements IActionables.Actionables
        Get
            Return _Actionables
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
        Dim root As Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        root.SetAttribute(XML_ADV_WORKSPACE, WorkspaceName)
        root.SetAttribute(XML_ADV_FOLDER, FolderPath)
        ' Boolean.ToString writes "True" or "False", which Boolean.Parse reads back. Any other
        ' text in a loaded attribute, such as "1", makes the load throw FormatException.
        root.SetAttribute(XML_ADV_RECURSIVE, Recursive.ToString())
        root.SetAttribute(XML_ADV_USE_CUSTOM_DIR, UseCustomDownloadDirectory.ToString())
        root.SetAttribute(XML_ADV_CUSTOM_DIR, CustomDownloadDirectory)
        Return root
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
        MyBase.LoadXmlElementData(Elt)
        ' Unknown attributes are ignored, and a missing one leaves its property as it was. Values
        ' are set through the properties, so they go through SetProperty.
        For Each att As Xml.XmlAttribute In Elt.Attributes
            Select Case att.Name
                Case XML_ADV_WORKSPACE : WorkspaceName = att.Value
                Case XML_ADV_FOLDER : FolderPath = att.Value
                Case XML_ADV_RECURSIVE : Recursive = Boolean.Parse(att.Value)
                Case XML_ADV_USE_CUSTOM_DIR : UseCustomDownloadDirectory = Boolean.Parse(att.Value)
                Case XML_ADV_CUSTOM_DIR : CustomDownloadDirectory = att.Value
            End Select
        Next
    End Sub
End Class
