Imports System.ComponentModel
Imports System.Xml

Namespace DalbeTra.Api.Gui
''' <summary>
''' Transfer between two views of a project: each row of the target view takes, for each value
''' mapping, the aggregate of the source rows that match it on all the id mappings. A target row
''' that no source row matches is handled as the mapping's MissingResolution says: stop, leave the
''' value, empty it, or ask the user (once for the whole run, or for every row).
''' </summary>
Public Class CrossViewsTransfer
    Inherits DataTransferViewToView

    Public Shared ReadOnly Property TypeDisplayName As String = "Cross Views Transfer"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' A new transfer between views of the node; it keeps only the ids of the views.
    ''' </summary>
    Public Sub New(ByVal Node As SensDataNode)
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Pairs of a source column and a target column whose values must be equal for a source row to
    ''' match a target row.
    ''' </summary>
    Public ReadOnly Property IdMappings As New BindingList(Of CrossViewsIdMapping)

    ''' <summary>
    ''' The target columns that are set, each from an aggregate of a source column.
    ''' </summary>
    Public ReadOnly Property Mappings As New BindingList(Of CrossViewsTransferMapping)

    Public Overrides ReadOnly Property DefaultName As String
        Get
            Return TypeDisplayName
        End Get
    End Property

    Public Overrides Function GetDescription() As String
        Return String.Format("Sets {0} on the rows matching {1}", String.Join(", ", Mappings), String.Join(" and ", IdMappings))
    End Function

    Public Overrides Function GetConfigurationControl(ByVal node As SensDataNode, ByVal viewer As DalbeTraViewer, ByVal View As SensDataView) As UserControl
        Return New CrossViewsTransferControl(Me, node)
    End Function

    Protected Overrides Function TransferPreviewIdColumnNames(ByVal targetView As SensEditDataView, ByVal viewer As DalbeTraViewer) As String()
        Return IdMappings.Select(Function(m) m.TargetName).ToArray()
    End Function

    Protected Overrides Sub OnExecute(ByVal node As SensDataNode, ByVal viewer As DalbeTraViewer, ByVal SourceView As SensDataView, ByVal TargetView As SensEditDataView)
        If SourceView Is Nothing OrElse TargetView Is Nothing Then LogFatalError(New ArgumentException(String.Format("{0} '{1}' requires a source and a target view.", TypeDisplayName, TransferName)))
        If IdMappings.Count = 0 Then LogFatalError(New ArgumentException("At least one mapping must identify the rows."))
        ' A source view not opened yet is loaded before its columns are checked (the target is, before its transaction).
        If Not SourceView.DataLoaded Then SourceView.Refresh(RefreshReason.Connect)
        For Each m As CrossViewsMapping In IdMappings.Cast(Of CrossViewsMapping).Concat(Mappings)
            m.Validate(SourceView, TargetView, True)
        Next

        Dim sourceRows = SourceView.AllRecords.ToLookup(Function(r) RowKey(r, IdMappings.Select(Function(m) m.SourceFieldName)))
        ' The answers given once for the whole run (PromptAny), by mapping.
        Dim answers As New Dictionary(Of CrossViewsTransferMapping, MissingMappingAction)
        Dim edited, missing As Integer
        For Each row In TargetView.AllRecords.ToList()
            Dim key = RowKey(row, IdMappings.Select(Function(m) m.TargetName))
            Dim matches = sourceRows(key).ToList()
            If matches.Count = 0 Then missing += 1
            Dim form As New SensForm(TargetView)
            For Each m In Mappings
                Dim value As Object
                If matches.Count > 0 Then
                    value = Aggregator.AggregateData(matches, m.SourceFieldName, m.Aggregation, True)
                Else
                    Select Case ResolveMissing(m, key, answers)
                        Case MissingMappingAction.SetNull
                            value = DBNull.Value
                        Case MissingMappingAction.Ignore
                            Continue For
                        Case Else
                            LogFatalError(New ArgumentException(String.Format("No row of '{0}' matches the row '{1}' of '{2}'.", SourceView.Name, key, TargetView.Name)))
                            Return
                    End Select
                End If
                If Not Equals(row(m.TargetName), value) Then form.AddField(m.TargetName, value)
            Next
            If form.Fields.Count > 0 Then
                TargetView.EditRows({row}, form)
                edited += 1
            End If
        Next
        Log(String.Format("{0} row(s) edited, {1} row(s) without a matching source row", edited, missing))
    End Sub

    Private Shared Function RowKey(ByVal row As DataRow, ByVal columns As IEnumerable(Of String)) As String
        Return String.Join(" | ", columns.Select(Function(c) ConvertUtils.ToStringNullBlank(row(c))))
    End Function

    ''' <summary>
    ''' The action for a target row without source rows; the Prompt actions ask the user, PromptAny
    ''' once for the run and PromptAll for each row.
    ''' </summary>
    Private Function ResolveMissing(ByVal m As CrossViewsTransferMapping, ByVal key As String, ByVal answers As Dictionary(Of CrossViewsTransferMapping, MissingMappingAction)) As MissingMappingAction
        Select Case m.MissingResolution
            Case MissingMappingAction.PromptAny, MissingMappingAction.PromptAll
                If answers.ContainsKey(m) Then Return answers(m)
                Dim answer As MissingMappingAction
                Select Case MessageBox.Show(String.Format("No source row matches the row '{0}'." & vbCrLf & "Yes: empty '{1}'; No: leave it; Cancel: stop the transfer.", key, m.TargetName),
                                            TransferName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Yes : answer = MissingMappingAction.SetNull
                    Case DialogResult.No : answer = MissingMappingAction.Ignore
                    Case Else : answer = MissingMappingAction.Terminate
                End Select
                If m.MissingResolution = MissingMappingAction.PromptAny Then answers(m) = answer
                Return answer
            Case Else
                Return m.MissingResolution
        End Select
    End Function

#Region " Xml "

    Public Const XML_CVT_ROOT As String = "CrossViewsTransfer"
    Private Const XML_CVT_ID_MAPPINGS As String = "IdMappings"
    Private Const XML_CVT_MAPPINGS As String = "Mappings"

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_CVT_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As XmlElement
        Dim elt As XmlElement = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        For Each list In {New KeyValuePair(Of String, IEnumerable(Of CrossViewsMapping))(XML_CVT_ID_MAPPINGS, IdMappings),
                          New KeyValuePair(Of String, IEnumerable(Of CrossViewsMapping))(XML_CVT_MAPPINGS, Mappings)}
            Dim listElt As XmlElement = xmlDoc.CreateElement(list.Key)
            For Each m In list.Value
                listElt.AppendChild(m.ToXmlDefaultElement(xmlDoc))
            Next
            elt.AppendChild(listElt)
        Next
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(ByVal elt As XmlElement)
        MyBase.LoadXmlElementData(elt)
        IdMappings.Clear()
        Mappings.Clear()
        For Each child As XmlElement In elt.ChildNodes.OfType(Of XmlElement)
            For Each m As XmlElement In child.ChildNodes.OfType(Of XmlElement)
                Select Case child.Name
                    Case XML_CVT_ID_MAPPINGS : IdMappings.Add(New CrossViewsIdMapping(m))
                    Case XML_CVT_MAPPINGS : Mappings.Add(New CrossViewsTransferMapping(m))
                End Select
            Next
        Next
    End Sub

#End Region

End Class
End Namespace
