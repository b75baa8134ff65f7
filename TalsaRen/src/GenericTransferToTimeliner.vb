' Copies values from a tabular view into the fields of Navisworks Timeliner tasks. OnExecute picks
' one of two modes. In direct mode, each task's own field value filters the view's rows. In match
' mode, rows come from the task's model selection through an ID match and can be narrowed by the
' same filter. Both modes work on a copy of the task tree, compute each task under the top-level
' task named PreferredRoot with a cancellable progress bar, then show the log and write the copy
' back only if the user answers Yes. Settings and rules persist through the XML overrides.
Imports System.ComponentModel

Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Timeliner

Imports DalbeTra.Api

<DataTransferAttribute(GenericTransferToTimeliner.DISPLAY_NAME)>
Public Class GenericTransferToTimeliner
    Inherits DataTransferViewToTimeliner

    Public Const DISPLAY_NAME As String = "Generic Transfer to Timeliner"
    ''' <summary>
    ''' Shadows the base shared field with the same text as DISPLAY_NAME, and DefaultName returns
    ''' it.
    ''' </summary>
    Public Shared Shadows ReadOnly TypeDisplayName As String = "Generic Transfer to Timeliner"

    Public Overrides ReadOnly Property DefaultName As String
        Get
            Return TypeDisplayName
        End Get
    End Property

    ''' <summary>
    ''' Each rule sends one view column through an aggregate function into one Timeliner field.
    ''' Rules are applied and described in list order.
    ''' </summary>
    Private _Rules As New BindingList(Of TimelinerTransferRule)

    Public ReadOnly Property Rules As BindingList(Of TimelinerTransferRule)
        Get
            Return _Rules
        End Get
    End Property

    Private Function GetMappingsDescription() As String
        Dim fields() = (From r In Rules Select r.TimelinerFieldName).ToArray
        Return "Transfers: " & fields.ToDescriptionString(3)
    End Function

    Protected Overrides Function GetConditionDescription() As String
        Return "Filter: " &
            "ID Match " &
            If(AdditionalMatchCondition, "And '" & ConditionalPropertyName & "'='" & ConditionalFieldName & "'", "Only")
    End Function

    Private _DirectTransfer As Boolean = False
    Public Property DirectTransfer As Boolean
        Get
            Return _DirectTransfer
        End Get
        Set(value As Boolean)
            SetProperty(_DirectTransfer, value, XML_TLG_DIRECT)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 1. It is persisted as an XML attribute and shown in the description.
    ''' </summary>
    Private _QuantityNoMatchWeight As Decimal = 1
    Public Property NoMatchWeight As Decimal
        Get
            Return _QuantityNoMatchWeight
        End Get
        Set(value As Decimal)
            SetProperty(_QuantityNoMatchWeight, value, XML_TLG_NO_MATCH_WEIGHT)
        End Set
    End Property
    Private Function GetWeigthDescription() As String
        Return "Unmatched Weigth: " & NoMatchWeight.ToString
    End Function

    Public Overrides Function GetDescription() As String
        Return TypeDisplayName & vbNewLine &
            GetMappingsDescription() & vbNewLine &
            GetConditionDescription() & vbNewLine &
            GetWeigthDescription()
    End Function

    Public Overrides Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTraViewer, view As DalbeTra.Api.SensDataView) As System.Windows.Forms.UserControl
        Return New GenericTransferControl(view, Me)
    End Function

    Protected Overrides Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, sourceView As SensDataView, targetView As SensEditDataView)
        ' Throws InvalidCastException if the viewer is not a Navisworks viewer.
        Dim vw = DirectCast(viewer, NavisworksDalbeTraViewer)
        If DirectTransfer Then
            ExecuteDirectTransfer(vw, sourceView)
        Else
            Dim match = vw.GetIdMatch(sourceView)
            ' Match mode cannot run without an ID match for the source view, so it fails before
            ' any task copy is made.
            If match Is Nothing Then Throw New ArgumentNullException(NameOf(sourceView), "No IdMatch found for Navisworks viewer to execute the report on the view """ & sourceView.Name & """.")
            ExecuteMatchTransfer(vw, match, sourceView)
        End If
    End Sub

    Private Sub ExecuteMatchTransfer(viewer As NavisworksDalbeTraViewer, match As IDMatch, view As SensDataView)
        Dim DocTimeliner = DirectCast(Application.ActiveDocument.Timeliner, DocumentTimeliner)

        ' Edits go to a copy of the task tree, so cancelling at the log dialog leaves the
        ' document's tasks untouched.
        Dim NewRoot = DirectCast(DocTimeliner.TasksRoot.CreateCopy(), GroupItem)
        ' Only top-level tasks are searched. First throws InvalidOperationException when none is
        ' named PreferredRoot.
        Dim PreferredTask = DirectCast(NewRoot.Children.First(Function(t As TimelinerTask) t.DisplayName = PreferredRoot), TimelinerTask)

        Dim progress As Progress = Nothing
        Try
            Dim list As New List(Of TimelinerTask)
            ' The last argument differs from the direct path, which passes False.
            Utilities.GetChildren(PreferredTask, list, True)

            Dim count As Integer = 0
            Dim total As Integer = list.Count

            Dim msg As String = "Calculating quantities from the View to Timeliner"

            Log(msg)

            progress = Application.BeginProgress("DalbeTra: Transfering Data", msg)

            For Each Task As TimelinerTask In list
                Dim curTaskName As String = ""
                ' A failing task is logged and skipped so the rest still run. Fields written by
                ' earlier rules for that task stay set.
                Try
                    ' Cancelling only leaves the loop. The log dialog still follows, so partial
                    ' results can still be applied.
                    If progress.IsCanceled Then
                        Log("Operation Cancelled", LogMessageLevel.Warning)
                        Exit For
                    End If

                    curTaskName = Task.DisplayName

                    CalculateTaskFields(Task, viewer, match, view)

                Catch ex As Exception
                    Log($"Task: {curTaskName} | error: {ex.Message}", LogMessageLevel.Error)
                End Try

                count += 1
                ' Integer division in VB yields a Double, so 3 of 12 tasks reports 0.25. Total
                ' cannot be zero here because the loop runs only over listed tasks.
                progress.Update(count / total)
            Next
        Finally
            ' The Finally closes the progress bar even when collecting tasks throws. It only does
            ' so if the bar was started and not yet disposed.
            If progress IsNot Nothing AndAlso Not progress.IsDisposed Then Application.EndProgress()
        End Try

        Using wgs = New ErrorLogUF
            wgs.ErrorTb.Text = ExecutionLog
            Select Case wgs.ShowDialog
                Case System.Windows.Forms.DialogResult.Yes
                    'Timeliner ROOT
                    Log("Replacing Timeliner root")
                    ' Passes every top-level child of the copy, so tasks outside PreferredRoot are
                    ' written back unchanged.
                    DocTimeliner.TasksCopyFrom(NewRoot.Children)
                Case Else
                    Log("Operation Cancelled", LogMessageLevel.Warning)
                    ' Any answer other than Yes discards the copy and raises WarningException, so
                    ' the caller sees a cancellation.
                    Throw New WarningException("Operation cancelled.")
            End Select

        End Using
    End Sub

    ''' <summary>
    ''' Mirrors ExecuteMatchTransfer but needs no ID match. Rows are found only by the field
    ''' condition.
    ''' </summary>
    Private Sub ExecuteDirectTransfer(viewer As NavisworksDalbeTraViewer, view As SensDataView)

        Dim DocTimeliner = DirectCast(Application.ActiveDocument.Timeliner, DocumentTimeliner)

        Dim NewRoot = DirectCast(DocTimeliner.TasksRoot.CreateCopy(), GroupItem)
        Dim PreferredTask = DirectCast(NewRoot.Children.First(Function(t As TimelinerTask) t.DisplayName = PreferredRoot), TimelinerTask)

        Dim progress As Progress = Nothing
        Try
            Dim list As New List(Of TimelinerTask)
            Utilities.GetChildren(PreferredTask, list, False)

            Dim count As Integer = 0
            Dim total As Integer = list.Count

            Dim msg As String = "Calculating properties from the View to Timeliner"

            Log(msg)

            progress = Application.BeginProgress("DalbeTra: Transfering Data", msg)

            For Each Task As TimelinerTask In list
                Dim curTaskName As String = ""
                Try
                    If progress.IsCanceled Then
                        Log("Operation cancelled", LogMessageLevel.Warning)
                        Exit For
                    End If

                    curTaskName = Task.DisplayName

                    CalculateTaskFields(Task, viewer, Nothing, view)

                Catch ex As Exception
                    Log($"Task: {curTaskName} | error: {ex.Message}", LogMessageLevel.Error)
                End Try

                count += 1
                progress.Update(count / total)
            Next
        Finally
            If progress IsNot Nothing AndAlso Not progress.IsDisposed Then Application.EndProgress()
        End Try

        Using wgs = New ErrorLogUF
            wgs.ErrorTb.Text = ExecutionLog
            Select Case wgs.ShowDialog
                Case System.Windows.Forms.DialogResult.Yes
                    'Timeliner ROOT
                    Log("Replacing Timeliner root")
                    DocTimeliner.TasksCopyFrom(NewRoot.Children)

                Case Else
                    Log("Operation Cancelled", LogMessageLevel.Warning)
                    Throw New WarningException("Operation cancelled.")
            End Select

        End Using
    End Sub

    Private Sub CalculateTaskFields(Task As TimelinerTask, viewer As NavisworksDalbeTraViewer, match As IDMatch, view As DalbeTra.Api.SensDataView)

        Dim rows() As DataRow = Nothing

        Dim cond As String = Nothing

        If DirectTransfer Then
            ' Builds a filter of the form [column]='value' from the task's field, doubling single
            ' quotes. A value A'1 becomes [Col]='A''1'. A missing value converts to an empty
            ' string.
            cond = $"[{ConditionalPropertyName}]='{Convert.ToString(Utilities.GetFieldValue(Task, ConditionalFieldName)).Replace("'", "''")}'"
            rows = view.SelectRows(cond)
        Else
            ' The task's selected model items are converted to a COM selection, which GetRows
            ' needs along with the viewer's inheritance and descendance settings.
            Dim sel = Task.Selection.GetSelectedItems(Application.ActiveDocument)
            Dim cc As Interop.ComApi.InwOpSelection2 = DirectCast(ComApi.ComApiBridge.ToInwOpSelection(sel), Interop.ComApi.InwOpSelection2)
            rows = viewer.GetRows(match, cc, viewer.MatchInheritance, viewer.MatchDescendance).ToArray
            ' CopyToDataTable throws on an empty sequence, so the extra filter runs only when the
            ' ID match found rows.
            If AdditionalMatchCondition AndAlso Not rows.IsNullOrEmpty Then
                cond = $"[{ConditionalPropertyName}]='{Convert.ToString(Utilities.GetFieldValue(Task, ConditionalFieldName)).Replace("'", "''")}'"
                rows = rows.CopyToDataTable.Select(cond)
            End If
        End If

        For Each rule As TimelinerTransferRule In Rules
            Dim V As Object = Nothing
            ' With no rows, V stays Nothing and each rule's field is still written with Nothing.
            If rows IsNot Nothing AndAlso rows.Count > 0 Then
                V = AggregateValue(rows, rule.ViewPropertyName, rule.Transformation)
            End If
            Utilities.SetFieldByName(Task, rule.TimelinerFieldName, V)
        Next
    End Sub

    Private Function AggregateValue(Rows() As DataRow, ColumnName As String, Transformation As AggregateFunction) As Object

        If Rows Is Nothing OrElse Rows.Length = 0 Then Return Nothing

        Select Case Transformation

            Case AggregateFunction.First
                ' Returns the first row's cell as is, which may be DBNull.
                Return Rows(0).Item(ColumnName)

            Case AggregateFunction.Error
                ' Exactly one row is allowed. Two or more throw, and the per-task handler logs it.
                If Rows.Length > 1 Then Throw New ArgumentException("Multiple matches")
                Return Rows(0).Item(ColumnName)

            Case AggregateFunction.Count
                ' Counts every row, including those with a null cell in the column.
                Return Rows.Count

            Case AggregateFunction.Min
                ' Null cells are dropped and the rest compared as objects. A text column compares
                ' as text, so "10" ranks below "9". With every cell null, the result is Nothing.
                Return Rows.Where(Function(r) Not IsDBNull(r.Item(ColumnName))).Select(Function(r) r.Item(ColumnName)).Min

            Case AggregateFunction.Max
                Return Rows.Where(Function(r) Not IsDBNull(r.Item(ColumnName))).Select(Function(r) r.Item(ColumnName)).Max

            Case AggregateFunction.Sum
                ' Each non-null cell goes through Double.Parse under the current culture, so
                ' non-numeric text throws FormatException. Cells 2.5 and 4 sum to 6.5. All-null
                ' cells give 0.
                Return Rows.Where(Function(r) Not IsDBNull(r.Item(ColumnName))).Select(Function(r) r.Item(ColumnName)).Sum(Function(x) Double.Parse(x))

            Case AggregateFunction.Average
                ' Parses like Sum. If every cell is null, Average throws
                ' InvalidOperationException.
                Return Rows.Where(Function(r) Not IsDBNull(r.Item(ColumnName))).Select(Function(r) r.Item(ColumnName)).Average(Function(x) Double.Parse(x))

            Case Else
                ' Any other AggregateFunction value is rejected, and the error surfaces through
                ' the per-task log.
                Throw New ArgumentException("Rule transformation not supported: " & Transformation.ToString)

        End Select
    End Function


#Region "XML"

    ''' <summary>
    ''' Shadows the base constant. XML_ROOT returns it as this type's element name.
    ''' </summary>
    Public Shadows Const XML_TLG_ROOT As String = "GenericTransferToTimeliner"

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TLG_ROOT
        End Get
    End Property

    Public Const XML_TLG_NO_MATCH_WEIGHT = "NoMatchWeight"
    Public Const XML_TLG_RULES = "Rules"
    Public Const XML_TLG_DIRECT = "DirectTransfer"

    ''' <summary>
    ''' Extends the base element with weight and mode attributes and a Rules child holding one
    ''' element per rule.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As DalbeTra.Api.XmlDocumentEx, rootName As String) As System.Xml.XmlElement
        Dim root = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        'Weight
        root.SetAttribute(XML_TLG_NO_MATCH_WEIGHT, NoMatchWeight)

        ' Written as "True" or "False", which Boolean.Parse reads back in LoadXmlElementData.
        root.SetAttribute(XML_TLG_DIRECT, DirectTransfer.ToString)

        'Rules
        Dim rulesElt = xmlDoc.CreateElement(XML_TLG_RULES)
        For Each r In Rules
            rulesElt.AppendChild(r.ToXmlDefaultElement(xmlDoc))
        Next
        root.AppendChild(rulesElt)

        Return root
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)

        ' Clearing first keeps a reload from adding rules on top of existing ones.
        Rules.Clear()

        MyBase.LoadXmlElementData(Elt)

        For Each subElt As System.Xml.XmlNode In Elt.ChildNodes
            Select Case subElt.Name

                Case XML_TLG_RULES
                    For Each rule As System.Xml.XmlElement In subElt.ChildNodes
                        ' Only children named TimelinerTransferRule become rules. Other nodes
                        ' inside Rules are ignored.
                        If rule.Name = "TimelinerTransferRule" Then Rules.Add(New TimelinerTransferRule(rule))
                    Next

            End Select
        Next

        For Each att As System.Xml.XmlAttribute In Elt.Attributes
            Select Case att.Name

                Case XML_TLG_NO_MATCH_WEIGHT
                    ' Decimal.Parse uses the current culture, so a value written under another
                    ' culture's decimal separator may fail or misread.
                    NoMatchWeight = Decimal.Parse(att.Value)

                Case XML_TLG_DIRECT
                    DirectTransfer = Boolean.Parse(att.Value)

            End Select
        Next
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(SourceView As SensDataView)
        MyBase.New(SourceView)
    End Sub

    ''' <summary>
    ''' Field initialisers run right after MyBase.New, so Rules and the defaults exist before the
    ''' XML is loaded over them.
    ''' </summary>
    Public Sub New(Elt As System.Xml.XmlElement)
        MyBase.New()
        Me.LoadXmlElement(Elt)
    End Sub

#End Region

End Class
