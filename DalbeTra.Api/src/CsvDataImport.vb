Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml

Namespace DalbeTra.Api

    ''' <summary>
    ''' Imports a delimited text file into a view. Each file line is matched to the view rows by
    ''' the id mappings; matched rows get the values of the other mappings, and unmatched lines
    ''' create records through the view's create action when that is set.
    ''' </summary>
    Public Class CsvDataImport
        Inherits DataTransferViewImport

        ''' <summary>
        ''' The display name is used as the prefix of the missing-target-view error in OnExecute.
        ''' </summary>
        Public Shared ReadOnly Property TypeDisplayName As String = "CSV Data Import"

        ''' <summary>
        ''' This is the name of the input raised through InputsNeeded when the configured file
        ''' cannot be found.
        ''' </summary>
        Public Const INPUT_FILE As String = "File"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(targetView As SensEditDataView)
            MyBase.New(targetView)
        End Sub

        ''' <summary>
        ''' This constructor builds the import from a saved element: the base is created empty, then
        ''' the settings and both mapping lists are filled from the element.
        ''' </summary>
        Public Sub New(elt As XmlElement)
            MyBase.New()
            LoadXmlElement(elt)
        End Sub

#Region " Configuration "

        ''' <summary>
        ''' Maps file columns (or {parameters}) to view columns; id mappings find the rows.
        ''' </summary>
        Public ReadOnly Property Mappings As New BindingList(Of DataImportMapping)

        ''' <summary>
        ''' Maps file columns to the arguments of the create action.
        ''' </summary>
        Public ReadOnly Property ActionMappings As New BindingList(Of DataImportMapping)

        Private _FilePath As String
        ''' <summary>
        ''' The file to import; when blank or missing, it is asked for through InputsNeeded.
        ''' </summary>
        Public Property FilePath As String
            Get
                Return _FilePath
            End Get
            Set(value As String)
                SetProperty(_FilePath, value)
            End Set
        End Property

        ''' <summary>
        ''' The same delimiter is used both to split the file lines in ReadFile and to join the
        ''' header line in GetTemplate.
        ''' </summary>
        Private _Delimiter As FieldsDelimiter = FieldsDelimiter.DelimiterByName("Comma")
        Public Property Delimiter As FieldsDelimiter
            Get
                Return _Delimiter
            End Get
            Set(value As FieldsDelimiter)
                SetProperty(_Delimiter, value)
            End Set
        End Property

        ''' <summary>
        ''' CreateNewRecords has an effect only together with a CreateActionName and a view that
        ''' implements IActionables; GetCreateAction checks all three.
        ''' </summary>
        Private _CreateNewRecords As Boolean
        Public Property CreateNewRecords As Boolean
            Get
                Return _CreateNewRecords
            End Get
            Set(value As Boolean)
                SetProperty(_CreateNewRecords, value)
            End Set
        End Property

        Private _CreateActionName As String
        Public Property CreateActionName As String
            Get
                Return _CreateActionName
            End Get
            Set(value As String)
                SetProperty(_CreateActionName, value)
            End Set
        End Property

        Public Overrides ReadOnly Property DefaultName As String
            Get
                Return "CSV Import"
            End Get
        End Property

        Public Overrides Function GetDescription() As String
            Return String.Format("Imports the lines of a delimited text file ({0}) into the view.", Delimiter.Name)
        End Function

        Public Overrides Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTraViewer, View As SensDataView) As UserControl
            Return New CsvDataImportControl(Me, View)
        End Function

#End Region

#Region " Template "

        Public Overrides Property HasTemplate As Boolean = True
        Public Overrides Property TemplateFileExtension As String = ".csv"

        ''' <summary>
        ''' A file holding the header line of the mapped file columns.
        ''' </summary>
        Public Overrides Function GetTemplate() As Stream
            ' Source names that are parameter names are dropped because they are not file columns.
            ' Distinct keeps one header when the same file column feeds both a view column and an
            ' action argument.
            Dim headers = Mappings.Concat(ActionMappings).Select(Function(m) m.SourceColumnName).
                Where(Function(n) Not SensParameter.IsParameterName(n)).Distinct()
            ' Encoding.UTF8.GetBytes writes no byte order mark. The header line ends with CRLF.
            Return New MemoryStream(Encoding.UTF8.GetBytes(headers.JoinQualify(Delimiter.Char, """"c) & vbCrLf))
        End Function

#End Region

#Region " File "

        ''' <summary>
        ''' The fields of each non-blank line of the file. Fields may be quoted, with doubled quotes
        ''' inside; the first line holds the headers.
        ''' </summary>
        Public Function ReadFile(path As String) As List(Of String())
            Dim lines As New List(Of String())
            For Each line In File.ReadAllLines(path)
                If line.Trim() = "" Then Continue For
                lines.Add(line.SplitQualified(Delimiter.Char, """"c).ToArray())
            Next
            ' A file of only blank lines throws. A file holding just the header line passes, and
            ' then no line is imported.
            If lines.Count = 0 Then Throw New EmptyFileException(path)
            Return lines
        End Function

        ''' <summary>
        ''' A relative path is resolved against the project, as the views resolve theirs.
        ''' </summary>
        Private Function GetFilePath(view As SensDataView) As String
            Dim resolved As String = view.ResolveRelativePath(FilePath)
            ' An existing file is used without asking.
            If Not String.IsNullOrWhiteSpace(resolved) AndAlso File.Exists(resolved) Then Return resolved
            ' Otherwise the user is asked, with the configured FilePath offered as the starting
            ' value and the open-file flag set.
            Dim input As New TransferInput(INPUT_FILE, GetType(String), FilePath, ".csv", "Text files|*.csv;*.txt") With {.Flag = TransferInputFlags.OpenFile}
            OnInputsNeeded(New TransferInputsNeededEventArgs(input))
            ' The file dialog gives the chosen files as an array.
            If TypeOf input.Value Is String() Then Return DirectCast(input.Value, String()).FirstOrDefault()
            ' When the value is neither an array nor a string, CStr converts it. When the value is
            ' Nothing, the result is Nothing.
            Return CStr(input.Value)
        End Function

        Private Shared Function ConvertText(text As String, type As Type) As Object
            ' An empty field becomes DBNull, so it clears the target value instead of being
            ' converted.
            If String.IsNullOrEmpty(text) Then Return DBNull.Value
            If type Is GetType(String) Then Return text
            ' Conversion uses the current culture, so "1,5" reads as 1.5 where the comma is the
            ' decimal separator. Text that cannot be converted throws; the per-line handler in
            ' OnExecute catches this.
            Return Convert.ChangeType(text, type, Globalization.CultureInfo.CurrentCulture)
        End Function

#End Region

#Region " Execution "

        Private Function GetCreateAction(view As SensDataView) As Actionable
            If Not CreateNewRecords OrElse String.IsNullOrWhiteSpace(CreateActionName) OrElse TypeOf view IsNot IActionables Then Return Nothing
            ' The name comparison is exact and case-sensitive, and only create actions are
            ' considered. The first match wins.
            Return CType(view, IActionables).Actionables.FirstOrDefault(Function(a) a.ActionType = ActionableType.Create AndAlso a.Name = CreateActionName)
        End Function

        Protected Overrides Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, SourceView As SensDataView, TargetView As SensEditDataView)
            If TargetView Is Nothing Then LogFatalError(New ArgumentException(String.Format("{0} '{1}' requires a target view.", TypeDisplayName, TransferName)))
            Dim path As String = GetFilePath(TargetView)
            Log(String.Format("Reading file '{0}'", path))
            Dim lines As List(Of String()) = ReadFile(path)
            ' The first non-blank line is the header line. The mappings are matched against it.
            Dim headers As String() = lines(0)

            For Each m In Mappings
                ' Every mapping is synchronized with the header line and the view before any line
                ' is read. ReadSourceValue, TargetName and ViewColumn are used only after this
                ' step.
                m.Synchronize(headers, TargetView)
            Next
            Dim idMappings = Mappings.Where(Function(m) m.IsIdMapping).ToList()
            ' With no id mappings, the All test below would be true for every row, so each line
            ' would update the whole view.
            If idMappings.Count = 0 Then LogFatalError(New InvalidDataImportMappingException("At least one mapping must identify the rows.", Nothing))
            Dim valueMappings = Mappings.Where(Function(m) Not m.IsIdMapping).ToList()

            Dim action As Actionable = GetCreateAction(TargetView)
            If action IsNot Nothing Then
                For Each m In ActionMappings
                    ' Action mappings are synchronized only when a create action was found,
                    ' because they are only used then.
                    m.Synchronize(headers, action)
                Next
            End If

            ' Rows are edited and created only with a Contributor licence, as EditRows requires.
            LicenceHolder.Holder.IsValidAuthor(True, True)
            ' The rows are captured once, before the loop. Records created by the action during
            ' the import are not in this list, so a later line with the same ids runs the create
            ' action again instead of updating.
            Dim records As List(Of DataRow) = TargetView.AllRecords.ToList()
            Dim updated, created, skipped As Integer
            ' The loop starts at 1 to skip the header. i + 1 gives the 1-based position used in
            ' messages.
            For i As Integer = 1 To lines.Count - 1
                Dim fields As String() = lines(i)
                Try
                    Dim matching As DataRow() = records.Where(
                        Function(r) idMappings.All(Function(m) ConvertUtils.ToStringNullBlank(r(m.TargetName)) = ConvertUtils.ToStringNullBlank(m.ReadSourceValue(fields)))).ToArray()
                    If matching.Length > 0 Then
                        ' A single form is applied to all matching rows, so every matching row
                        ' receives the same values. The updated count therefore counts rows, not
                        ' lines.
                        Dim form As New SensForm(TargetView)
                        For Each m In valueMappings
                            form.AddField(m.TargetName, ConvertText(m.ReadSourceValue(fields), m.ViewColumn.DataType))
                        Next
                        ' When there are no value mappings, EditRows is not called, but the
                        ' matching rows are still counted as updated.
                        If form.Fields.Count > 0 Then TargetView.EditRows(matching, form)
                        updated += matching.Length
                    ElseIf action IsNot Nothing Then
                        For Each m In ActionMappings
                            ' The argument values are overwritten for each line before the action
                            ' runs, so no value carries over from the previous line.
                            m.Argument.Value = ConvertText(m.ReadSourceValue(fields), m.Argument.DataType)
                        Next
                        action.ExecuteAction()
                        created += 1
                    Else
                        Log(String.Format("Line {0}: no matching row", i + 1), LogMessageLevel.Warning)
                        skipped += 1
                    End If
                Catch ex As Exception When TypeOf ex IsNot DalbeTraLicenseException
                    LogFatalError(New Exception(String.Format("Line {0} cannot be imported: {1}", i + 1, ex.Message), ex))
                End Try
            Next
            ' The three counters start at zero. One line can add several rows to updated but only
            ' one record to created.
            Log(String.Format("{0} row(s) updated, {1} record(s) created, {2} line(s) skipped", updated, created, skipped))
        End Sub

#End Region

#Region " Xml "

        Public Const XML_CDI_ROOT As String = "CsvDataImport"
        Private Const XML_CDI_MAPPINGS As String = "Mappings"
        Private Const XML_CDI_ACTION_MAPPINGS As String = "ActionMappings"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_CDI_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
            Dim elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
            ' FilePath and CreateActionName are written only when they are set. On load, an absent
            ' attribute leaves the current value unchanged.
            If FilePath IsNot Nothing Then elt.SetAttribute(NameOf(FilePath), FilePath)
            elt.SetAttribute(NameOf(Delimiter), Delimiter.Name)
            elt.SetAttribute(NameOf(CreateNewRecords), CreateNewRecords.ToString())
            If CreateActionName IsNot Nothing Then elt.SetAttribute(NameOf(CreateActionName), CreateActionName)
            ' Each list is written as a child element named by its key. LoadXmlElementData uses
            ' those same names to choose the list to refill.
            For Each list In {New KeyValuePair(Of String, BindingList(Of DataImportMapping))(XML_CDI_MAPPINGS, Mappings),
                              New KeyValuePair(Of String, BindingList(Of DataImportMapping))(XML_CDI_ACTION_MAPPINGS, ActionMappings)}
                Dim listElt As XmlElement = xmlDoc.CreateElement(list.Key)
                For Each m In list.Value
                    listElt.AppendChild(m.ToXmlDefaultElement(xmlDoc))
                Next
                elt.AppendChild(listElt)
            Next
            Return elt
        End Function

        Protected Overrides Sub LoadXmlElementData(elt As XmlElement)
            MyBase.LoadXmlElementData(elt)
            If elt.HasAttribute(NameOf(FilePath)) Then FilePath = elt.GetAttribute(NameOf(FilePath))
            If elt.HasAttribute(NameOf(Delimiter)) Then Delimiter = FieldsDelimiter.DelimiterByName(elt.GetAttribute(NameOf(Delimiter)))
            ' Boolean.Parse reads the "True" or "False" written by ToString, in any case.
            If elt.HasAttribute(NameOf(CreateNewRecords)) Then CreateNewRecords = Boolean.Parse(elt.GetAttribute(NameOf(CreateNewRecords)))
            If elt.HasAttribute(NameOf(CreateActionName)) Then CreateActionName = elt.GetAttribute(NameOf(CreateActionName))
            ' Both lists are emptied first, so loading twice does not append duplicate mappings.
            ' Child elements with any other name are skipped.
            Mappings.Clear()
            ActionMappings.Clear()
            For Each child As XmlElement In elt.ChildNodes.OfType(Of XmlElement)
                Dim target As BindingList(Of DataImportMapping) = If(child.Name = XML_CDI_MAPPINGS, Mappings, If(child.Name = XML_CDI_ACTION_MAPPINGS, ActionMappings, Nothing))
                If target Is Nothing Then Continue For
                For Each m As XmlElement In child.ChildNodes.OfType(Of XmlElement)
                    target.Add(New DataImportMapping(m))
                Next
            Next
        End Sub

#End Region

    End Class

End Namespace
