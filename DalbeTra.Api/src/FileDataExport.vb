Imports System.ComponentModel
Imports System.IO
Imports System.Text

Imports TelroVia.Jalsanex.Office


Namespace DalbeTra.Api

    ''' <summary>
    ''' Indicates the header and format of a column when exporting data. 
    ''' </summary>
    Public Class FileExportColumnFormat
        Inherits XmlSerializable


        Public Sub New()

        End Sub

        Public Sub New(ByVal column As String)
            _ColumnName = column
        End Sub

        Public Sub New(ByVal Elt As Xml.XmlElement)
            LoadXmlElement(Elt)
        End Sub

        Private _Format As String
        Private _ColumnName As String


        ''' <summary>
        ''' Gets or sets the name of the column in the source data.
        ''' </summary>
        Public Property ColumnName As String
            Set(ByVal value As String)
                SetProperty(_ColumnName, value)
            End Set
            Get
                Return _ColumnName
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets the output format to be applied to the column.  A <c>null</c>/empty format will do 
        ''' the default formatting and perform no user specified custom formatting.
        ''' </summary>
        Public Property Format As String
            Set(ByVal value As String)
                SetProperty(_Format, value)
            End Set
            Get
                Return _Format
            End Get
        End Property

#Region " SERIALIZATION "

        Public Const XML_FECF_ROOT As String = "FileExportColumnFormat"
        Public Const XML_FECF_COLUMNNAME As String = "ColumnName"
        Public Const XML_FECF_FORMAT As String = "Format"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_FECF_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As Xml.XmlElement
            Dim Elt As Xml.XmlElement = xmlDoc.CreateElement(rootName)
            Elt.SetAttribute(XML_FECF_COLUMNNAME, ColumnName)
            Elt.SetAttribute(XML_FECF_FORMAT, Format)
            Return Elt
        End Function

        Protected Overrides Sub LoadXmlElementData(ByVal Elt As Xml.XmlElement)
            ' Attributes with other names are ignored. An empty Format attribute comes back as an
            ' empty string, which means default formatting.
            For Each Attrib As Xml.XmlAttribute In Elt.Attributes
                Select Case Attrib.Name
                    Case XML_FECF_COLUMNNAME
                        ColumnName = Attrib.Value
                    Case XML_FECF_FORMAT
                        Format = Attrib.Value
                End Select
            Next
        End Sub

#End Region
    End Class

    ''' <summary>
    ''' Defines a specialized <see cref="DataTransferViewExport"/> that exports a <see cref="SensDataView"/> to a file.
    ''' </summary>
    Public MustInherit Class FileDataExport
        Inherits DataTransferViewExport

        Public Overrides Function GetDescription() As String
            ' The result is the default name, a space, "@", then the target path. If no path is
            ' set, nothing follows the "@".
            Return String.Format("{0} @{1}", DefaultName, TargetFilePath)
        End Function

#Region " TARGET FILE PROPERTIES "

        Private _TargetFilePath As String
        Private _AlwaysPromptForTarget As Boolean = False

        ''' <summary>
        ''' Gets or sets the target file path for the data export.  This is usually ignored
        ''' when running in interactive mode where each run will prompt the user for a file.
        ''' </summary>
        Public Property TargetFilePath As String
            Set(value As String)
                SetProperty(_TargetFilePath, value, XML_FDE_FILEPATH)
            End Set
            Get
                Return _TargetFilePath
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets whether a user should be prompted with a SaveFileDialog to select
        ''' the target file during export.  This does not apply to interactive exports, which always prompts.
        ''' </summary>
        Public Property AlwaysPromptForTarget As Boolean
            Set(value As Boolean)
                SetProperty(_AlwaysPromptForTarget, value, XML_FDE_ALWAYSPROMPT)
            End Set
            Get
                Return _AlwaysPromptForTarget
            End Get
        End Property

        ''' <summary>
        ''' Retrieves a target file path to which to export data.  This will prompt the user with a SaveFileDialog if the 
        ''' <see cref="TargetFilePath"/> property is invalid or <see cref="AlwaysPromptForTarget"/> is <c>True</c>.
        ''' </summary>
        ''' <returns>A valid <c>String</c> path or <c>null</c> if the export was cancelled.</returns>
        ''' <remarks>This is intended to be called inside an overridden <see cref="DataTransfer.OnExecute"/> 
        ''' implementation in order to ensure proper handling of interactive mode.  In non-interactive use, this
        ''' method never returns <c>null</c>.</remarks>
        Public Function GetExportSafeTarget()
            Dim ExportTargetPath As String = TargetFilePath
            ' The dialog opens when prompting is forced or no path is stored. The stored path is
            ' passed as the starting value, and the default extension and file filter are passed
            ' with it.
            If Me.AlwaysPromptForTarget OrElse String.IsNullOrEmpty(ExportTargetPath) Then
                Dim pInput As TransferInput = New TransferInput("Save Data Export", GetType(String), ExportTargetPath, Me.DefaultExtension, Me.FileFilter)
                pInput.Flag = TransferInputFlags.SaveFile
                Me.OnInputsNeeded(New TransferInputsNeededEventArgs(pInput))
                ExportTargetPath = pInput.Value
            End If
            If String.IsNullOrEmpty(ExportTargetPath) Then Return Nothing
            ' Creates any missing folders on the path so that writing the file does not fail. It
            ' does nothing if the folder already exists.
            Dim TargetFolder As String = Path.GetDirectoryName(ExportTargetPath)
            If Not String.IsNullOrEmpty(TargetFolder) Then System.IO.Directory.CreateDirectory(TargetFolder)
            Return ExportTargetPath
        End Function

#End Region

#Region " SELECTED COLUMNS FILTER "

        Private _ColumnsFilter As New BindingList(Of FileExportColumnFormat)

        Public ReadOnly Property ColumnsFilter As BindingList(Of FileExportColumnFormat)
            Get
                Return _ColumnsFilter
            End Get
        End Property

        ''' <summary>
        ''' Returns the column list to export and throws ArgumentException when that list is empty.
        ''' </summary>
        Protected Function GetExportFilters(ByVal SourceView As SensDataView)
            Dim UseColumns As List(Of FileExportColumnFormat)
            ' Either use the specified columns, or use all of them if none are defined.
            If Me.ColumnsFilter.Count > 0 Then
                ' Names that are not in the source view are dropped silently, and duplicates are
                ' kept. If every configured name is missing, the result is empty and the check
                ' below throws; it does not fall back to exporting all columns.
                UseColumns = (From Filter In Me.ColumnsFilter Where SourceView.HasColumn(Filter.ColumnName)).ToList
            Else
                ' With no configured columns, every column of the view is used in view order, each
                ' with a null format so default formatting applies.
                UseColumns = (From Colname In SourceView.ColumnsNames Select New FileExportColumnFormat(Colname)).ToList
            End If

            ' This also throws when a view with no configured columns has no columns at all.
            If UseColumns.Count = 0 Then Throw New ArgumentException("No valid column names found in the source View.")
            Return UseColumns
        End Function

#End Region

#Region " FILTER SETTINGS "

        Private _HonorRowFilters As Boolean = True

        ''' <summary>
        ''' Gets or sets whether, when the <c>Scope</c> argument is specified in <see cref="ExportFile"/>,
        ''' the <see cref="SensDataView.RowsFilter"/> should be honored.  This does not apply to other export methods,
        ''' which always ignore the filter.
        ''' </summary>
        Public Property HonorRowFilters As Boolean
            Set(value As Boolean)
                SetProperty(_HonorRowFilters, value)
            End Set
            Get
                Return _HonorRowFilters
            End Get
        End Property

#End Region

#Region " ENCODING PROPERTIES "

        Public _EncodingName As String = "Unicode (UTF-8)"
        Private _IncludeBOM As Boolean = True

        Public Property EncodingName As String
            Set(value As String)
                ' SupportBOM is computed from EncodingName, so bound views are told it changed as
                ' well, but only when SetProperty reports a change.
                If SetProperty(_EncodingName, value, XML_FDE_ENCODING) Then _
                    OnPropertyChanged("SupportBOM")
            End Set
            Get
                Return _EncodingName
            End Get
        End Property

        Public Property IncludeBOM As Boolean
            Set(value As Boolean)
                SetProperty(_IncludeBOM, value)
            End Set
            Get
                Return _IncludeBOM
            End Get
        End Property

        Public ReadOnly Property SupportBOM As Boolean
            Get
                Return ConvertUtils.EncodingSupportsBOM(Me.EncodingName)
            End Get
        End Property

        Protected Function GetExportEncoding() As Encoding
            Return ConvertUtils.GetEncoding(Me.EncodingName, Me.IncludeBOM)
        End Function

#End Region

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal SourceView As SensDataView)
            MyBase.New(SourceView)
        End Sub

        ''' <summary>
        ''' MyBase.New() runs first so base defaults exist before the XML overrides them.
        ''' </summary>
        Public Sub New(ByVal Elt As Xml.XmlElement)
            MyBase.New()
            LoadXmlElement(Elt)
        End Sub

        ''' <summary>
        ''' Allows modules such as CsvDataExport to change defaults without having to create a whole separate properties class.
        ''' </summary>
        Public Overridable ReadOnly Property DefaultExtension As String = ".txt"
        Public Overridable ReadOnly Property FileFilter As String = "All Files|*.*"

        ''' <summary>
        ''' Exports the specified Node data view to the specified file path.  This method is only intended to be used in 
        ''' non-interactive mode.
        ''' </summary>
        ''' <param name="Node">The Node whose View data to export.</param>
        ''' <param name="FilePath">The path to the file to create.</param>
        Public Sub ExportFile(ByVal Node As SensDataNode, ByVal Scope As DataExportScope, ByVal FilePath As String)
            ' Both settings are overwritten before Execute and keep these values after the call.
            ' Only DataExportScope.Filtered turns row filtering on; any other scope turns it off.
            SetUnlockedProperty(_TargetFilePath, FilePath)
            SetUnlockedProperty(_HonorRowFilters, (Scope = DataExportScope.Filtered))
            Execute(Node, Nothing)
        End Sub

#Region " SERIALIZATION "

        Public Const XML_FDE_ROOT As String = "FileDataExport"
        Public Const XML_FDE_FILEPATH As String = "TargetFilePath"
        Public Const XML_FDE_ALWAYSPROMPT As String = "AlwaysPromptForTarget"
        Public Const XML_FDE_COLUMNS_FILTER As String = "ColumnsFilter"
        Public Const XML_FDE_HONOR_FILTERS As String = "HonorFilters"
        Public Const XML_FDE_ENCODING As String = "EncodingName"
        Public Const XML_FDE_INCLUDE_BOM As String = "IncludeBOM"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_FDE_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As Xml.XmlElement
            Dim Elt As Xml.XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
            Elt.SetAttribute(XML_FDE_FILEPATH, TargetFilePath)
            ' Boolean.ToString writes "True" or "False", which Boolean.Parse reads back on load.
            ' Any other text, including an empty attribute, makes Parse throw.
            Elt.SetAttribute(XML_FDE_ALWAYSPROMPT, AlwaysPromptForTarget.ToString)
            Elt.SetAttribute(XML_FDE_HONOR_FILTERS, HonorRowFilters.ToString)
            Elt.SetAttribute(XML_FDE_ENCODING, EncodingName)
            Elt.SetAttribute(XML_FDE_INCLUDE_BOM, IncludeBOM.ToString)

            Dim FilterElt As Xml.XmlElement = xmlDoc.CreateElement(XML_FDE_COLUMNS_FILTER)
            For Each filter As FileExportColumnFormat In Me.ColumnsFilter
                ' Each column is written under FileExportColumnFormat, its XML_ROOT name, which
                ' the loader accepts.
                FilterElt.AppendChild(filter.ToXmlDefaultElement(xmlDoc))
            Next
            Elt.AppendChild(FilterElt)

            Return Elt
        End Function

        Protected Overrides Sub LoadXmlElementData(ByVal Elt As Xml.XmlElement)
            ' Cleared first so that loading into an existing instance replaces the column list
            ' instead of appending to it. If the element has no ColumnsFilter child, the list
            ' stays empty and every column is exported.
            Me.ColumnsFilter.Clear()

            ' Base data is loaded before this class reads its own children and attributes.
            MyBase.LoadXmlElementData(Elt)

            For Each Child As Xml.XmlElement In Elt.ChildNodes
                Select Case Child.Name
                    Case XML_FDE_COLUMNS_FILTER
                        For Each ColElt As Xml.XmlElement In Child.ChildNodes
                            ' Both element names load into the same FileExportColumnFormat type,
                            ' so column lists saved under either name still come back after
                            ' loading.
                            If ColElt.Name = "FileExportColumnFormat" OrElse ColElt.Name = "CsvExportColumnFormat" Then
                                ' This element has not been renamed because the XML_ROOT property is no longer accessible
                                ' As of building 3.1162.5350.27219 of 12/20/2015, CSV filtering was enabled.  FileExportColumnFormat was previously
                                ' used for Excel export only, so clients would not have had CSV filters until then.  In this build, the name
                                ' was changed to CsvExportColumnFormat.
                                Me.ColumnsFilter.Add(New FileExportColumnFormat(ColElt))
                            End If
                        Next
                End Select
            Next

            For Each Attrib As Xml.XmlAttribute In Elt.Attributes
                Select Case Attrib.Name
                    Case XML_FDE_FILEPATH
                        TargetFilePath = Attrib.Value
                    Case XML_FDE_ALWAYSPROMPT
                        ' Attributes that are absent leave the current value unchanged, so the
                        ' defaults above apply.
                        AlwaysPromptForTarget = Boolean.Parse(Attrib.Value)
                    Case XML_FDE_HONOR_FILTERS
                        HonorRowFilters = Boolean.Parse(Attrib.Value)
                    Case XML_FDE_ENCODING
                        EncodingName = Attrib.Value
                    Case XML_FDE_INCLUDE_BOM
                        IncludeBOM = Boolean.Parse(Attrib.Value)
                End Select
            Next
        End Sub

#End Region
    End Class
End Namespace
