' Copies progress reported in a source data view into Navisworks Timeliner tasks. For each task
' under the preferred root, the rows matched to the task's selected model items supply actual
' start and finish dates, a weighted progress percent and, optionally, a forecast remaining
' duration written to a chosen task field. Every setting is a private field whose setter passes
' its XML attribute name to SetProperty, and GetXmlNamedElement and LoadXmlElementData write and
' read those same attributes. OnExecute resolves the view's ID match and calls
' CalculateTimelinerProgress, which edits a copy of the task tree and copies it back only when no
' errors were logged or the user accepts the log.
Imports System.Xml

Imports DalbeTra.Api
Imports DalbeTra.Api.Gui

Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Application
Imports Autodesk.Navisworks.Api.ComApi
Imports Autodesk.Navisworks.Api.Interop.ComApi
Imports Autodesk.Navisworks.Api.Timeliner
Imports DalbeTra.Api.Automation

<DataTransfer("Progress Report to Timeliner")>
Public Class ProgressTransferToTimeliner
    Inherits DataTransferViewToTimeliner

    Public Const DISPLAY_NAME = "Progress Report to Timeliner"

    'Data
    Private _StartPropertyName As String = DEFAULT_VIEW_PROPERTY
    Private _FinishPropertyName As String = DEFAULT_VIEW_PROPERTY
    ''' <summary>
    ''' True reads progress as ProgressPropertyName divided by ProgressDivisor; False gives each row
    ''' 0 or 1 from the completion test below.
    ''' </summary>
    Private _IsCalculatedProgress As Boolean = False
    Private _IsCompletePropertyName As String = DEFAULT_VIEW_PROPERTY
    ''' <summary>
    ''' With True, any non-null value in the completion column means complete; with False, the value
    ''' must equal CompletedReferenceValue as a string.
    ''' </summary>
    Private _CompletedWhenNotNull As Boolean = True
    Private _CompletedReferenceValue As String = DEFAULT_VALUE

    Private _ProgressPropertyName As String = DEFAULT_VIEW_PROPERTY
    ''' <summary>
    ''' Holds either a column name or a numeric literal; at run time a value that matches a view
    ''' column name is read per row, otherwise it is parsed as a number.
    ''' </summary>
    Private _ProgressDivisor As String = DEFAULT_PROPERTY_OR_VALUE

    ''' <summary>
    ''' True gives every matched row a weight of 1; False reads the weight from WeightPropertyName.
    ''' </summary>
    Private _ISOWeight As Boolean = True
    Private _WeightPropertyName As String = DEFAULT_VIEW_PROPERTY
    ''' <summary>
    ''' Kept as a string and converted to a number when used; this weight is added once for each
    ''' selected item beyond the number of matched rows.
    ''' </summary>
    Private _NoMatchWeight As String = "1"

    Private _ForecastDuration As Boolean = False
    ''' <summary>
    ''' Chooses where the planned duration comes from when ForecastDuration is True; see the Select
    ''' Case in CalculateTimelinerProgress.
    ''' </summary>
    Private _ForecastMode As ForecastDurationMode = ForecastDurationMode.Calendar_Planned_Duration
    Private _PlannedDurationFieldName As String = DEFAULT_TL_PROPERTY 'Task.PlannedDuration
    Private _PlannedDurationPropertyName As String = DEFAULT_VIEW_PROPERTY
    Private _RemainingDurationFieldName As String = DEFAULT_TL_PROPERTY
    ''' <summary>
    ''' Controls how the remaining duration is rounded before it is written to
    ''' RemainingDurationFieldName.
    ''' </summary>
    Private _DurationType As DurationType = DurationType.Decimal

    ''' <summary>
    ''' Set to today's date when the instance is created; read only by the Calendar_Duration_To_Date
    ''' mode and its description.
    ''' </summary>
    Private _ReferenceToDate As Date = Now.Date

    'Data
    Public Const XML_TLP_ROOT As String = "ProgressTransferToTimeliner"
    ''' <summary>
    ''' These attribute names are passed to SetProperty by the setters and are also used to save and
    ''' load the XML, so changing one stops older saved configurations from loading that value.
    ''' </summary>
    Public Const XML_TL_START As String = "StartPropertyName"
    Public Const XML_TL_FINISH As String = "FinishPropertyName"
    Public Const XML_TL_IS_CALCULATED_PROGRESS As String = "IsCalculatedProgress"
    Public Const XML_TL_IS_COMPLETE As String = "IsCompletePropertyName"
    Public Const XML_TL_COMPLETE_NOTNULL As String = "CompletedWhenNotNull"
    Public Const XML_TL_COMPLETED_REFVALUE As String = "CompletedReferenceValue"
    Public Const XML_TL_PROGRESS As String = "ProgressPropertyName"
    Public Const XML_TL_PROGRESS_DIVISOR As String = "ProgressDivisor"
    Public Const XML_TL_ISO_WEIGHT As String = "ISOWeight"
    Public Const XML_TL_WEIGHT As String = "WeightPropertyName"
    Public Const XML_TL_NO_MATCH_WEIGHT As String = "NoMatchWeight"
    Public Const XML_TL_FORECAST_DURATION As String = "ForecastDuration"
    Public Const XML_TL_FORECAST_MODE As String = "ForecastMode"
    Public Const XML_TL_PLANNED_DURATION_TL As String = "PlannedDurationFieldName"
    Public Const XML_TL_PLANNED_DURATION_DB As String = "PlannedDurationPropertyName"
    Public Const XML_TL_REMAINING_DURATION As String = "RemainingDurationFieldName"
    Public Const XML_TL_DURATION_TYPE As String = "DurationType"

    ''' <summary>
    ''' Returned by DefaultName and written as the first line of GetDescription.
    ''' </summary>
    Public Shared ReadOnly TypeDisplayName As String = "Progress Report to Timeliner"
    Public Overrides ReadOnly Property DefaultName As String
        Get
            Return TypeDisplayName
        End Get
    End Property

    Public Sub New()
    End Sub
    Public Sub New(SourceView As SensDataView)
        MyBase.New(SourceView)
    End Sub
    ''' <summary>
    ''' VB runs field initialisers before this body, so any attribute missing from Elt keeps its
    ''' default value.
    ''' </summary>
    Public Sub New(Elt As XmlElement)
        LoadXmlElement(Elt)
    End Sub

    Property StartPropertyName As String
        Get
            Return _StartPropertyName
        End Get
        Set(value As String)
            ' Each setter passes the attribute name that stores this property in XML, so
            ' properties and saved attributes stay paired one to one.
            SetProperty(_StartPropertyName, value, XML_TL_START)
        End Set
    End Property
    Property FinishPropertyName As String
        Get
            Return _FinishPropertyName
        End Get
        Set(value As String)
            SetProperty(_FinishPropertyName, value, XML_TL_FINISH)
        End Set
    End Property
    ''' <summary>
    ''' This helper and the other Get...Description functions each give one line of GetDescription.
    ''' </summary>
    Private Function GetDatesDescription() As String
        Return "Dates: Actual Start='" + StartPropertyName + "', Actual Finish='" + FinishPropertyName + "'"
    End Function

    Property IsCalculatedProgress As Boolean
        Get
            Return _IsCalculatedProgress
        End Get
        Set(Value As Boolean)
            SetProperty(_IsCalculatedProgress, Value, XML_TL_IS_CALCULATED_PROGRESS)
        End Set
    End Property
    Property IsCompletePropertyName As String
        Get
            Return _IsCompletePropertyName
        End Get
        Set(value As String)
            SetProperty(_IsCompletePropertyName, value, XML_TL_IS_COMPLETE)
        End Set
    End Property
    Property CompletedWhenNotNull As Boolean
        Get
            Return _CompletedWhenNotNull
        End Get
        Set(value As Boolean)
            SetProperty(_CompletedWhenNotNull, value, XML_TL_COMPLETE_NOTNULL)
        End Set
    End Property
    Property CompletedReferenceValue As String
        Get
            Return _CompletedReferenceValue
        End Get
        Set(value As String)
            SetProperty(_CompletedReferenceValue, value, XML_TL_COMPLETED_REFVALUE)
        End Set
    End Property

    Property ProgressPropertyName As String
        Get
            Return _ProgressPropertyName
        End Get
        Set(value As String)
            SetProperty(_ProgressPropertyName, value, XML_TL_PROGRESS)
        End Set
    End Property
    Property ProgressDivisor As String
        Get
            Return _ProgressDivisor
        End Get
        Set(value As String)
            SetProperty(_ProgressDivisor, value, XML_TL_PROGRESS_DIVISOR)
        End Set
    End Property

    ''' <summary>
    ''' For example, with IsCalculatedProgress False, CompletedWhenNotNull False, column "Status"
    ''' and reference "Done", this returns "Completed: 'Status'=Done".
    ''' </summary>
    Private Function GetProgressDescription() As String
        If IsCalculatedProgress Then
            Return "Progress: " + ProgressPropertyName + "/" + ProgressDivisor
        Else
            Return "Completed: '" + IsCompletePropertyName + "'" + If(CompletedWhenNotNull, " Not Null", "=" + CompletedReferenceValue)
        End If
    End Function

    Property ISOWeight As Boolean
        Get
            Return _ISOWeight
        End Get
        Set(value As Boolean)
            SetProperty(_ISOWeight, value, XML_TL_ISO_WEIGHT)
        End Set
    End Property
    Property WeightPropertyName As String
        Get
            Return _WeightPropertyName
        End Get
        Set(value As String)
            SetProperty(_WeightPropertyName, value, XML_TL_WEIGHT)
        End Set
    End Property
    Property NoMatchWeight As String
        Get
            Return _NoMatchWeight
        End Get
        Set(value As String)
            SetProperty(_NoMatchWeight, value, XML_TL_NO_MATCH_WEIGHT)
        End Set
    End Property
    Private Function GetWeigthDescription() As String
        ' A literal "1" is shown when ISOWeight is True because every matched row then has weight
        ' 1.
        Return "Weight: Matched=" + If(ISOWeight, "1", WeightPropertyName) + "; Unmatched=" + NoMatchWeight
    End Function

    Public Property ForecastDuration As Boolean
        Get
            Return _ForecastDuration
        End Get
        Set(value As Boolean)
            SetProperty(_ForecastDuration, value, XML_TL_FORECAST_DURATION)
        End Set
    End Property
    Public Property ForecastMode As ForecastDurationMode
        Get
            Return _ForecastMode
        End Get
        Set(value As ForecastDurationMode)
            SetProperty(_ForecastMode, value, XML_TL_FORECAST_MODE)
        End Set
    End Property
    Public Property PlannedDurationFieldName As String
        Get
            Return _PlannedDurationFieldName
        End Get
        Set(value As String)
            SetProperty(_PlannedDurationFieldName, value, XML_TL_PLANNED_DURATION_TL)
        End Set
    End Property
    Public Property PlannedDurationPropertyName As String
        Get
            Return _PlannedDurationPropertyName
        End Get
        Set(value As String)
            SetProperty(_PlannedDurationPropertyName, value, XML_TL_PLANNED_DURATION_DB)
        End Set
    End Property
    Public Property RemainingDurationFieldName As String
        Get
            Return _RemainingDurationFieldName
        End Get
        Set(value As String)
            SetProperty(_RemainingDurationFieldName, value, XML_TL_REMAINING_DURATION)
        End Set
    End Property
    Public Property DurationType As DurationType
        Get
            Return Me._DurationType
        End Get
        Set(value As DurationType)
            SetProperty(Me._DurationType, value, XML_TL_DURATION_TYPE)
        End Set
    End Property
    Public Property ReferenceToDate As Date
        Get
            Return _ReferenceToDate
        End Get
        Set(value As Date)
            SetProperty(_ReferenceToDate, value, NameOf(ReferenceToDate))
        End Set
    End Property
    ''' <summary>
    ''' If ForecastMode matches no Case, modeStr stays Nothing and that part of the line is empty.
    ''' </summary>
    Private Function GetDurationDescription() As String
        If Not ForecastDuration Then
            Return "Duration: Not forecasted"
        Else
            Dim modeStr As String = Nothing
            Select Case ForecastMode
                Case ForecastDurationMode.Calendar_Duration_To_Date
                    ' Only this mode includes ReferenceToDate, since only this mode uses it in the
                    ' calculation.
                    modeStr = "duration to date (" + ReferenceToDate.ToString("dd/MMM/yyyy") + ")"
                Case ForecastDurationMode.Calendar_Planned_Duration
                    modeStr = "calendar planned duration"
                Case ForecastDurationMode.Database_Property
                    modeStr = "sum of component's '" + PlannedDurationPropertyName + "'"
                Case ForecastDurationMode.Timeliner_Field
                    modeStr = "timeliner '" + PlannedDurationFieldName + "'"
            End Select

            Return "Duration: Forecast " + Me.DurationType.ToString + " remaining duration from " + modeStr + " to '" + RemainingDurationFieldName + "'"
        End If

    End Function

    ''' <summary>
    ''' The configuration control receives this instance and edits its settings through the public
    ''' properties.
    ''' </summary>
    Public Overrides Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTraViewer, view As SensDataView) As UserControl
        Return New ProgressTransferControl(node, view, Me)
    End Function

    Public Overrides Function GetDescription() As String
        ' The lines are joined with CRLF in a fixed order: type name, dates, filter, progress,
        ' weight, duration.
        Return TypeDisplayName + vbCrLf +
            Me.GetDatesDescription + vbCrLf +
            Me.GetConditionDescription + vbCrLf +
            Me.GetProgressDescription + vbCrLf +
            Me.GetWeigthDescription + vbCrLf +
            Me.GetDurationDescription
    End Function

    Protected Overrides Function GetConditionDescription() As String
        ' Names the matching rule: ID match alone, or ID match plus equality between a source
        ' column and a Timeliner field.
        Return "Filter: ID Match " + If(AdditionalMatchCondition, "And '" + ConditionalPropertyName + "'='" + ConditionalFieldName + "'", "Only")
    End Function

    Protected Overrides Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, sourceView As SensDataView, targetView As SensEditDataView)
        '-Execute
        Dim nwViewer = DirectCast(viewer, NavisworksDalbeTraViewer)
        Dim sensMatch = nwViewer.GetIdMatch(sourceView)

        ' Without an ID match, no rows can be linked to task selections, so the run stops before
        ' any task is touched.
        If sensMatch Is Nothing Then
            Throw New ArgumentNullException(NameOf(sourceView), "No IdMatch found for Navisworks viewer to execute the report on the view """ + sourceView.Name + """.")
        End If

        ' The node's work calendar is what the forecast modes use to count working days.
        CalculateTimelinerProgress(nwViewer, sourceView, sensMatch, node.WorkCalendar)   'Updates the Timeliner dates and progress
    End Sub


#Region "Calculate Progress"
    ''' <summary>
    ''' Builds the new dates, progress and remaining durations on a copied task tree, one task at a
    ''' time. Each task's failure is logged and does not stop the loop. The document receives the
    ''' copy only at the end, after the log is empty or the user accepts it.
    ''' </summary>
    Sub CalculateTimelinerProgress(viewer As NavisworksDalbeTraViewer, view As SensDataView, match As IDMatch, calendar As WorkingCalendar)
        Dim docTimeliner As DocumentTimeliner = ActiveDocument.Timeliner

        'We will first modify a copy of the timeliner, and 'paste' manually to give a proper name for Undos
        Dim tasksRoot = docTimeliner.TasksRoot
        ' Edits go to this copy, so cancelling at the log dialog leaves the document's tasks as
        ' they were.
        Dim tasksRootCopy As GroupItem = DirectCast(tasksRoot.CreateCopy, GroupItem)

        ' First throws if no top-level task is named PreferredRoot; this happens before the Try,
        ' so no progress bar is started.
        Dim wbsRoot As TimelinerTask = tasksRootCopy.Children.First(Function(t As TimelinerTask) t.DisplayName = PreferredRoot)

        '.Children are from the copy, the '.Parent' is kept with references from wbsRoot (original WBS), which we want to modify because of CopyFrom
        Dim tasklist As List(Of TimelinerTask) = New List(Of TimelinerTask)
        ' Fills tasklist with tasks taken from wbsRoot; the loop below handles them in list order.
        Utilities.GetChildren(wbsRoot, tasklist, True)

        ' These hold the current task, row and stage. They are declared outside the loop so the
        ' Catch can say where a failure happened.
        Dim taskName As String = ""
        Dim sensItem As String = ""
        Dim action As String = ""
        Dim errorLog As String = ""

        Dim oProgress As Progress = Nothing
        Dim count As Integer = 0
        Dim total As Integer = tasklist.Count

        ' errors counts tasks whose remaining duration changed when rounded, errorsDuration sums
        ' those changes, and totalDuration sums the unrounded remaining durations.
        Dim errors As Integer = 0
        Dim errorsDuration As Double = 0
        Dim totalDuration As Double = 0

        Try
            ' Started inside the Try so the Finally ends it even if something outside the per-task
            ' Catch throws.
            oProgress = BeginProgress("DalbeTra: Transfering Data", "Transfering data from the Source to Timeliner")

            '-Get and loop through the Timeliner Tasks to calculate
            Dim viewExportColumn As String() = view.ColumnsNames()

            ' A cancel is thrown inside the per-task Try, so it is logged for each remaining task
            ' and then leads to the log dialog.
            For Each taskEdit As TimelinerTask In tasklist
                Try
                    If oProgress.IsCanceled Then
                        Throw New ArgumentException("Operation Cancelled.")
                    End If

                    taskName = taskEdit.DisplayName 'Output purpose

                    ' MaxValue makes the first parsed start date the minimum; if it is still
                    ' MaxValue at the end, no row had a start date.
                    Dim actualStart As Date = Date.MaxValue
                    ' This stays Date.MinValue when no finished row has a finish date, and the
                    ' actual end date is then cleared.
                    Dim actualFinish As Date = Date.MinValue

                    ' Task progress is the weighted mean sumWeightProgress / totalWeight * 100.
                    Dim totalWeight As Double = 0
                    Dim sumWeightProgress As Double = 0

                    Dim sumPlannedDurations As Double = 0

                    'Selection Viewer et or Selection Export et Match
                    Dim itemRows As DataRow() = Nothing           'Query by selection

                    ' Selected model items come from the live document, then go through the COM
                    ' bridge because GetRows takes a COM selection.
                    Dim taskSelection = taskEdit.Selection.GetSelectedItems(ActiveDocument)    'The items of the task we will be comparing
                    Dim comItems As InwOpSelection2 = comApi.ComApiBridge.ToInwOpSelection(taskSelection)

                    ' Inheritance and descendance flags come from the viewer, so they change which
                    ' rows count as matches for a selection.
                    itemRows = viewer.GetRows(match, comItems, viewer.MatchInheritance, viewer.MatchDescendance).ToArray

                    If Not itemRows.IsNullOrEmpty Then
                        If AdditionalMatchCondition Then   'Additional condition to differentiate similar items from same source
                            ' Single quotes in the field value are doubled for DataTable.Select
                            ' syntax; a value A'B gives the filter [Col]='A''B'. After this,
                            ' itemRows holds only the filtered rows, which also sets the matched
                            ' count used for NoMatchWeight.
                            Dim filterStr = String.Format("[{0}]='{1}'", ConditionalPropertyName, Convert.ToString(Utilities.GetFieldValue(taskEdit, ConditionalFieldName)).Replace("'", "''"))
                            itemRows = itemRows.CopyToDataTable.Select(filterStr)
                        End If

                        If Not itemRows.IsNullOrEmpty Then
                            For Each row As DataRow In itemRows
                                If oProgress.IsCanceled Then
                                    Throw New ArgumentException("Operation Canceled.")
                                End If

                                'Output Purposes
                                sensItem = ConvertUtils.ValueOrDefault(Of String)(row(0), "")
                                ' action is updated before each stage so a logged error names the
                                ' stage that failed.
                                action = "progress"

                                'Progress
                                Dim ProgressStatus As Double = 0
                                If IsCalculatedProgress Then
                                    ' Double.Parse throws on a null or non-numeric cell, which
                                    ' sends this task to the error log.
                                    Dim ProgressValue As Double = Double.Parse(row(ProgressPropertyName))
                                    ' For example, ProgressDivisor "100" is not a column name, so
                                    ' it is parsed as 100, and a row progress of 40 gives 0.4.
                                    Dim ProgressDivisorValue As Double

                                    'If a valid column name is found, use column value, otherwise, try to interpret value divisor
                                    If viewExportColumn.Contains(ProgressDivisor) Then
                                        ProgressDivisorValue = Double.Parse(row(ProgressDivisor))
                                    Else
                                        ProgressDivisorValue = Double.Parse(ProgressDivisor)
                                    End If

                                    ProgressStatus = ProgressValue / ProgressDivisorValue
                                Else
                                    If CompletedWhenNotNull Then
                                        ' In this branch ProgressStatus is only 0 or 1; a null
                                        ' cell compared to the reference value is read as an empty
                                        ' string.
                                        If Not IsDBNull(row(IsCompletePropertyName)) Then ProgressStatus = 1
                                    Else
                                        If ConvertUtils.ValueOrDefault(Of String)(row(IsCompletePropertyName), "") = CompletedReferenceValue Then ProgressStatus = 1
                                    End If
                                End If

                                'Weight
                                action = "weight"
                                Dim rowWeight As Double = 1
                                ' A missing weight becomes 0, so that row adds nothing to either
                                ' the weight or the progress sum.
                                If Not ISOWeight Then rowWeight = ConvertUtils.ValueOrDefault(Of Double)(row(WeightPropertyName), 0)
                                ' For example, rows with weights 2 and 3 and progress 1 and 0.5
                                ' give 3.5 / 5 = 70%.
                                totalWeight += rowWeight

                                'Cumulated Progress, weight the Progress status by its Weight
                                sumWeightProgress += rowWeight * ProgressStatus

                                'Planned Duration in Database Property
                                If ForecastDuration Then
                                    If ForecastMode = ForecastDurationMode.Database_Property Then
                                        ' In Database_Property mode, the planned duration is the
                                        ' sum over all matched rows; other modes work it out later
                                        ' from the task.
                                        sumPlannedDurations += ConvertUtils.ValueOrDefault(Of Double)(row(PlannedDurationPropertyName), 0)
                                    End If
                                End If

                                'Start and Finish dates
                                action = "start-finish dates"
                                ' Rows without a start date are skipped, so the actual start is
                                ' the earliest start among the rows that have one.
                                If Not IsDBNull(row(StartPropertyName)) Then
                                    Dim ItemStartDate As Date = Date.Parse(row(StartPropertyName))
                                    If ItemStartDate < actualStart Then actualStart = ItemStartDate
                                End If

                                'We need 'Finished' of the whole Timeliner Task, so no averaging, if all are finished, then the latest one is, this wont work for partially completed tasks
                                If ProgressStatus = 1 Then
                                    ' Only rows with ProgressStatus exactly 1 can give a finish
                                    ' date. In calculated mode that needs a ratio of exactly 1,
                                    ' for example 50/50.
                                    If Not IsDBNull(row(FinishPropertyName)) Then
                                        Dim ItemFinishedDate As Date = Date.Parse(row(FinishPropertyName))
                                        If ItemFinishedDate > actualFinish Then actualFinish = ItemFinishedDate
                                    End If
                                End If
                            Next
                        Else
                            '-No IdMatch? Do nothing
                        End If
                    Else
                        '-No IdMatch? Do nothing
                    End If


                    'Additional Weight from export number of selected items and source table (query by selection)
                    '  Additional Weight = Selection total weight - Matched total weight
                    ' this is not a per task average, it is just an addition to have the Task weight proportional to its components relative to all unmatched export table rows
                    ' = weight of (selected items - matched items)*1
                    'Cumulated Weight is tricky, it will be higher with bigger tasks, but with more tasks
                    '   it means that theres is more data in the export table from unmatched sources
                    If NoMatchWeight <> 0 Then
                        ' Selected items with no matching row add weight but no progress. Ten
                        ' selected items with six complete matched rows of weight 1 and
                        ' NoMatchWeight "1" give 6 / 10 = 60%. The count compares items with rows
                        ' that remain after filtering.
                        Dim matchedItemCount As Integer = 0
                        If Not itemRows Is Nothing AndAlso itemRows.Count > 0 Then
                            matchedItemCount = itemRows.Count
                        End If

                        If taskSelection.Count > matchedItemCount Then totalWeight += CDbl(NoMatchWeight) * (taskSelection.Count - matchedItemCount)
                    End If

                    'Sumarize Updates of the Task
                    action = "sumarizing task attributes"

                    ' If no row had a start date, the actual start is cleared rather than left as
                    ' it was.
                    If actualStart <> Date.MaxValue Then taskEdit.ActualStartDate = actualStart Else taskEdit.ActualStartDate = Nothing

                    ' Zero weight happens when no row matched and no unmatched weight was added,
                    ' or when all weights are 0. The start date written above stays on the copied
                    ' task even though the task is logged.
                    If totalWeight = 0 Then
                        Throw New ArgumentException("Task total calculated weight is 0.")
                    End If

                    Dim totalProgress As Double = sumWeightProgress / totalWeight * 100

                    ' Negative progress values or divisors can push the mean out of range; such
                    ' tasks are logged and keep no progress update.
                    If totalProgress < 0 Then
                        Throw New ArgumentException("Task calculated progress is inferior to 0.")
                    ElseIf totalProgress > 100 Then
                        Throw New ArgumentException("Task calculated progress is superior to 100.")
                    End If

                    taskEdit.ProgressPercent = totalProgress
                    ' The end date is only set when the stored percent is exactly 100 and a finish
                    ' date was found. Otherwise it is cleared.
                    If taskEdit.ProgressPercent = 100 AndAlso actualFinish <> Date.MinValue Then
                        taskEdit.ActualEndDate = actualFinish
                    Else
                        taskEdit.ActualEndDate = Nothing
                    End If


                    'Task Duration: only from 0 to 100%
                    If ForecastDuration Then

                        ' Stays 0 when progress is 100, so a complete task gets "0" in the
                        ' remaining field.
                        Dim totalRemainingDuration As Double = 0
                        '-Get set all other properties
                        If totalProgress < 100 Then
                            'Example with 14 weeks (una semana = 4 dias) started 2 days late, only considering work days (laborable)
                            'PERFORMED = (Completed days - to fecha) * the whole plan / remaining = (20-8)*56/44.8 = 15days
                            'REMAING = Performed/Complete * (100-Complete)/100 = 15/20*25/100 = 3.75 days
                            'EAC = Performed + Remaining = 15days + 3.75 days = 18.75 days
                            '44.8/0.56 = 80 days

                            '-Calculate remaining based on the % of completion
                            Select Case ForecastMode
                                Case ForecastDurationMode.Calendar_Planned_Duration
                                    ' Counts working days in the planned window and scales by the
                                    ' part left to do; 20 days at 25% gives 15. It throws if
                                    ' either planned date is unset.
                                    sumPlannedDurations = calendar.NetWorkDays(taskEdit.PlannedStartDate.Value, taskEdit.PlannedEndDate.Value)
                                    totalRemainingDuration = sumPlannedDurations * (1 - totalProgress / 100) 'If task is at 0% Remaining = Original
                                Case ForecastDurationMode.Timeliner_Field
                                    'Convert to Doubles directly
                                    sumPlannedDurations = Double.Parse(Utilities.GetFieldValue(taskEdit, PlannedDurationFieldName)) 'Assume is in days
                                    totalRemainingDuration = sumPlannedDurations * (1 - totalProgress / 100)
                                Case ForecastDurationMode.Database_Property
                                    ' Uses the sum of the row planned durations gathered in the
                                    ' row loop.
                                    totalRemainingDuration = sumPlannedDurations * (1 - totalProgress / 100)
                                Case ForecastDurationMode.Calendar_Duration_to_Date
                                    ' This mode reads ActualStartDate.Value, so a task with no row
                                    ' start date throws here and is logged.
                                    Dim plannedD2D As Double
                                    If totalProgress > 0 Then
                                        ' This counts work days from the actual start set above
                                        ' for this task to the reference date. Remaining time is
                                        ' extrapolated from the pace so far. Example: 6 elapsed
                                        ' days at 40% gives 6*60/40 = 9 days.
                                        plannedD2D = calendar.NetWorkDays(taskEdit.ActualStartDate.Value, ReferenceToDate)
                                        totalRemainingDuration = plannedD2D * (100 - totalProgress) / totalProgress
                                    Else
                                        'Default for 0% progress, if less than 100 will be > 0 Remaining
                                        'Just view current estimation remaining
                                        sumPlannedDurations = calendar.NetWorkDays(taskEdit.PlannedStartDate.Value, taskEdit.PlannedEndDate.Value)
                                        ' At 0% the factor is 1, so the remaining duration is the
                                        ' whole planned working-day count.
                                        totalRemainingDuration = sumPlannedDurations * (1 - totalProgress / 100)
                                    End If
                                Case Else
                                    ' Any other mode is logged as an error for each task while
                                    ' forecasting is on.
                                    Throw New ArgumentException(ForecastMode.ToString() + " not supported.")
                            End Select

                        End If

                        'Summarize if this field is possible to include in Gantt Chart, it should not include 100% tasks, or at least not the whole table, otherwise, it shoudl include only UNFINISHED tasks
                        totalDuration += totalRemainingDuration

                        'Round if necesary
                        Dim roundedRemaining As Double
                        ' Round sends values between 0 and 0.5 to 1, so a little remaining work
                        ' never shows as 0. Math.Round uses banker's rounding: 2.5 gives 2 and 3.5
                        ' gives 4. RoundUp turns 3.2 into 4. Decimal keeps the value.
                        Select Case Me.DurationType
                            Case DurationType.Round
                                'Decimals less than 0.5 get a minimum of 1 day
                                If totalRemainingDuration > 0 AndAlso totalRemainingDuration < 0.5 Then
                                    roundedRemaining = 1
                                Else
                                    roundedRemaining = Math.Round(totalRemainingDuration)
                                End If
                            Case DurationType.RoundUp
                                roundedRemaining = Math.Ceiling(totalRemainingDuration)
                            Case Else
                                roundedRemaining = totalRemainingDuration
                        End Select

                        'Check how many rounded, and the minimum over estimation
                        If roundedRemaining <> totalRemainingDuration Then
                            ' With Round the difference can be negative, for example 3.4 rounds to
                            ' 3 and adds -0.4, so errorsDuration is a net figure.
                            errors += 1
                            errorsDuration += roundedRemaining - totalRemainingDuration
                        End If

                        'Update field
                        Utilities.SetFieldByName(taskEdit, RemainingDurationFieldName, Math.Round(roundedRemaining, 2).ToString) 'Remaining

                    End If

                Catch ex As Exception
                    ' Each failed task adds one line to the log and the loop goes on; changes
                    ' already made to that task in the copy stay.
                    errorLog += "Task: " + taskName + " | item: " + sensItem + " | stage: " + action + " | error: " + ex.Message + vbCrLf
                End Try

                count += 1
                ' Integer "/" in VB gives a Double, so the bar moves in fractions of the task
                ' count.
                oProgress.Update(count / total)
            Next

        Finally
            ' EndProgress runs only for a progress object that was created and is still open.
            If oProgress IsNot Nothing AndAlso Not oProgress.IsDisposed Then EndProgress()
        End Try

        If errors > 0 Then
            If errorsDuration <> 0 Then
                ' For example, 3 rounded tasks adding 1.2 days over an unrounded total of 24 days
                ' give "(=5%)". Adding this line makes the log non-empty, so the dialog is shown.
                errorLog += $"Duration rounded on {errors} Task(s), total over estimation is {Math.Round(errorsDuration, 2)} (={Math.Round(100 * errorsDuration / totalDuration)}%)"
            End If
        End If


        'Show Warning Log if not empty
        Dim errorForm As ErrorLogUF = New ErrorLogUF
        errorForm.ErrorTb.Text = errorLog

        ' The dialog appears only when the log has text. Answering Yes or having an empty log
        ' copies the whole edited tree into the document; any other answer throws and leaves the
        ' document's tasks unchanged.
        If errorLog = "" OrElse errorForm.ShowDialog() = DialogResult.Yes Then
            '.CopyFrom will add all the children from TasksRoot to the root
            docTimeliner.TasksCopyFrom(tasksRootCopy.Children)
        Else
            Throw New ArgumentException("Operation Canceled")
        End If

    End Sub


#End Region


#Region "Xml"
    ''' <summary>
    ''' Names the XML element that holds this transfer's settings.
    ''' </summary>
    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TLP_ROOT
        End Get
    End Property
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        ' The base class writes its own attributes first. Booleans are saved with CStr as "True"
        ' or "False" and enums with ToString, which match Boolean.Parse and EnumFromString in
        ' LoadXmlElementData.
        Dim rootElt = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        '-Save data
        rootElt.SetAttribute(XML_TL_START, StartPropertyName)
        rootElt.SetAttribute(XML_TL_FINISH, FinishPropertyName)

        rootElt.SetAttribute(XML_TL_IS_CALCULATED_PROGRESS, CStr(IsCalculatedProgress))
        rootElt.SetAttribute(XML_TL_IS_COMPLETE, IsCompletePropertyName)
        rootElt.SetAttribute(XML_TL_COMPLETE_NOTNULL, CStr(CompletedWhenNotNull))
        rootElt.SetAttribute(XML_TL_COMPLETED_REFVALUE, CompletedReferenceValue)
        rootElt.SetAttribute(XML_TL_PROGRESS, ProgressPropertyName)
        rootElt.SetAttribute(XML_TL_PROGRESS_DIVISOR, ProgressDivisor)

        rootElt.SetAttribute(XML_TL_ISO_WEIGHT, CStr(ISOWeight))
        rootElt.SetAttribute(XML_TL_WEIGHT, WeightPropertyName)
        rootElt.SetAttribute(XML_TL_NO_MATCH_WEIGHT, NoMatchWeight)

        rootElt.SetAttribute(XML_TL_FORECAST_DURATION, CStr(ForecastDuration))
        rootElt.SetAttribute(XML_TL_DURATION_TYPE, Me.DurationType.ToString)
        rootElt.SetAttribute(XML_TL_FORECAST_MODE, ForecastMode.ToString)
        rootElt.SetAttribute(XML_TL_PLANNED_DURATION_TL, PlannedDurationFieldName)
        rootElt.SetAttribute(XML_TL_PLANNED_DURATION_DB, PlannedDurationPropertyName)
        rootElt.SetAttribute(XML_TL_REMAINING_DURATION, RemainingDurationFieldName)

        Return rootElt
    End Function
    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' The base data is loaded first. Attributes not listed below are ignored, and each value
        ' found goes through its property setter.
        MyBase.LoadXmlElementData(Elt)

        '------
        For Each child As Xml.XmlAttribute In Elt.Attributes
            Select Case child.Name
                Case XML_TL_START
                    StartPropertyName = child.Value
                Case XML_TL_FINISH
                    FinishPropertyName = child.Value

                Case XML_TL_IS_COMPLETE
                    IsCompletePropertyName = child.Value
                Case XML_TL_PROGRESS
                    ProgressPropertyName = child.Value

                Case XML_TL_COMPLETE_NOTNULL
                    CompletedWhenNotNull = Boolean.Parse(child.Value)
                Case XML_TL_COMPLETED_REFVALUE
                    CompletedReferenceValue = child.Value

                Case XML_TL_IS_CALCULATED_PROGRESS
                    IsCalculatedProgress = Boolean.Parse(child.Value)
                Case XML_TL_PROGRESS_DIVISOR
                    ProgressDivisor = child.Value

                Case XML_TL_ISO_WEIGHT
                    ISOWeight = Boolean.Parse(child.Value)
                Case XML_TL_WEIGHT
                    WeightPropertyName = child.Value
                Case XML_TL_NO_MATCH_WEIGHT
                    NoMatchWeight = child.Value

                Case XML_TL_FORECAST_DURATION
                    ForecastDuration = Boolean.Parse(child.Value)
                Case XML_TL_FORECAST_MODE
                    ForecastMode = ConvertUtils.EnumFromString(Of ForecastDurationMode)(child.Value)
                Case XML_TL_DURATION_TYPE
                    Me.DurationType = ConvertUtils.EnumFromString(Of DurationType)(child.Value)
                Case XML_TL_REMAINING_DURATION
                    RemainingDurationFieldName = child.Value
                Case XML_TL_PLANNED_DURATION_TL
                    PlannedDurationFieldName = child.Value
                Case XML_TL_PLANNED_DURATION_DB
                    PlannedDurationPropertyName = child.Value
            End Select
        Next
    End Sub

#End Region

End Class
