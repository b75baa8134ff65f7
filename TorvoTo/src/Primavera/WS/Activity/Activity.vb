Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace Primavera.WS.Activity

    ''' <summary>
    ''' One activity as the Activity service reads and writes it. The server fills in only the
    ''' fields named in the request, so every field that may be left out is Nullable (or a
    ''' String) and stays Nothing when absent. The properties are those that ActivityFieldType
    ''' names, so a field can be read back by the name it was requested under.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Public Class Activity
        ''' <summary>
        ''' Holds one activity record and the names used to ask for its fields. A request names
        ''' fields from ActivityFieldType, and XmlSerializer turns the reply into an Activity. Any
        ''' field that was not returned keeps its default: Nothing for the String and Nullable
        ''' properties, and 0 for ObjectId. ActivityFieldType has 188 members, each named like an
        ''' Activity property and in the same order, so a new field means adding both. The delegates
        ''' at the end give the handler signatures for the asynchronous calls' completion events.
        ''' </summary>
        Public Property AccountingVariance As Double?
        Public Property AccountingVarianceLaborUnits As Double?
        Public Property ActualDuration As Double?
        Public Property ActualExpenseCost As Double?
        ''' <summary>
        ''' Date? fields are read from XML dateTime values. Nothing means the field was absent from
        ''' the reply, which is different from Date.MinValue.
        ''' </summary>
        Public Property ActualFinishDate As Date?
        Public Property ActualLaborCost As Double?
        Public Property ActualLaborUnits As Double?
        Public Property ActualMaterialCost As Double?
        Public Property ActualNonLaborCost As Double?
        Public Property ActualNonLaborUnits As Double?
        Public Property ActualStartDate As Date?
        Public Property ActualThisPeriodLaborCost As Double?
        Public Property ActualThisPeriodLaborUnits As Double?
        Public Property ActualThisPeriodMaterialCost As Double?
        Public Property ActualThisPeriodNonLaborCost As Double?
        Public Property ActualThisPeriodNonLaborUnits As Double?
        Public Property ActualTotalCost As Double?
        Public Property ActualTotalUnits As Double?
        Public Property AtCompletionDuration As Double?
        Public Property AtCompletionExpenseCost As Double?
        Public Property AtCompletionLaborCost As Double?
        Public Property AtCompletionLaborUnits As Double?
        Public Property AtCompletionLaborUnitsVariance As Double?
        Public Property AtCompletionMaterialCost As Double?
        Public Property AtCompletionNonLaborCost As Double?
        Public Property AtCompletionNonLaborUnits As Double?
        Public Property AtCompletionTotalCost As Double?
        Public Property AtCompletionTotalUnits As Double?
        Public Property AtCompletionVariance As Double?
        ''' <summary>
        ''' Boolean? has three states: True, False, and Nothing when the field was not returned.
        ''' Test HasValue before reading Value, because Value throws InvalidOperationException on
        ''' Nothing.
        ''' </summary>
        Public Property AutoComputeActuals As Boolean?
        ''' <summary>
        ''' The eleven Baseline1 fields repeat the eleven Baseline fields that follow, suffix for
        ''' suffix and with the same types, from Duration through StartDate.
        ''' </summary>
        Public Property Baseline1Duration As Double?
        Public Property Baseline1FinishDate As Date?
        Public Property Baseline1PlannedDuration As Double?
        Public Property Baseline1PlannedExpenseCost As Double?
        Public Property Baseline1PlannedLaborCost As Double?
        Public Property Baseline1PlannedLaborUnits As Double?
        Public Property Baseline1PlannedMaterialCost As Double?
        Public Property Baseline1PlannedNonLaborCost As Double?
        Public Property Baseline1PlannedNonLaborUnits As Double?
        Public Property Baseline1PlannedTotalCost As Double?
        Public Property Baseline1StartDate As Date?
        Public Property BaselineDuration As Double?
        Public Property BaselineFinishDate As Date?
        Public Property BaselinePlannedDuration As Double?
        Public Property BaselinePlannedExpenseCost As Double?
        Public Property BaselinePlannedLaborCost As Double?
        Public Property BaselinePlannedLaborUnits As Double?
        Public Property BaselinePlannedMaterialCost As Double?
        Public Property BaselinePlannedNonLaborCost As Double?
        Public Property BaselinePlannedNonLaborUnits As Double?
        Public Property BaselinePlannedTotalCost As Double?
        Public Property BaselineStartDate As Date?
        Public Property BudgetAtCompletion As Double?
        ''' <summary>
        ''' Calendar, primary resource, project and WBS each appear as a String name beside an
        ''' Integer? ObjectId. Each is its own ActivityFieldType member, so requesting one does not
        ''' request the other.
        ''' </summary>
        Public Property CalendarName As String
        Public Property CalendarObjectId As Integer?
        Public Property CostPercentComplete As Double?
        Public Property CostPercentOfPlanned As Double?
        Public Property CostPerformanceIndex As Double?
        Public Property CostPerformanceIndexLaborUnits As Double?
        Public Property CostVariance As Double?
        Public Property CostVarianceIndex As Double?
        Public Property CostVarianceIndexLaborUnits As Double?
        Public Property CostVarianceLaborUnits As Double?
        Public Property CreateDate As Date?
        Public Property CreateUser As String
        Public Property DataDate As Date?
        Public Property Duration1Variance As Double?
        Public Property DurationPercentComplete As Double?
        Public Property DurationPercentOfPlanned As Double?
        ''' <summary>
        ''' This is typed as the enum ActivityDurationType? rather than String. XmlSerializer must
        ''' therefore match the text to one of that enum's member names, and an unknown value fails
        ''' the whole deserialization.
        ''' </summary>
        Public Property DurationType As ActivityDurationType?
        Public Property DurationVariance As Double?
        Public Property EarlyFinishDate As Date?
        Public Property EarlyStartDate As Date?
        Public Property EarnedValueCost As Double?
        Public Property EarnedValueLaborUnits As Double?
        Public Property EstimateAtCompletionCost As Double?
        Public Property EstimateAtCompletionLaborUnits As Double?
        Public Property EstimateToComplete As Double?
        Public Property EstimateToCompleteLaborUnits As Double?
        Public Property ExpectedFinishDate As Date?
        Public Property ExpenseCost1Variance As Double?
        Public Property ExpenseCostPercentComplete As Double?
        Public Property ExpenseCostVariance As Double?
        Public Property ExternalEarlyStartDate As Date?
        Public Property ExternalLateFinishDate As Date?
        ''' <summary>
        ''' String fields stay Nothing when absent, and XmlSerializer leaves out Nothing strings
        ''' when writing. An empty string and a missing value therefore stay distinct in both
        ''' directions.
        ''' </summary>
        Public Property Feedback As String
        Public Property FinishDate As Date?
        Public Property FinishDate1Variance As Double?
        Public Property FinishDateVariance As Double?
        ''' <summary>
        ''' FloatPath and FloatPathOrder are the only Integer? properties whose names do not end in
        ''' ObjectId.
        ''' </summary>
        Public Property FloatPath As Integer?
        Public Property FloatPathOrder As Integer?
        Public Property FreeFloat As Double?
        ''' <summary>
        ''' GUID is held as a String, not System.Guid, so its text passes through as received with
        ''' no format check.
        ''' </summary>
        Public Property GUID As String
        Public Property HasFutureBucketData As Boolean?
        ''' <summary>
        ''' Id is a String while ObjectId is an Integer. They are separate fields, and each must be
        ''' requested on its own.
        ''' </summary>
        Public Property Id As String
        Public Property IsBaseline As Boolean?
        Public Property IsCritical As Boolean?
        Public Property IsLongestPath As Boolean?
        Public Property IsNewFeedback As Boolean?
        Public Property IsTemplate As Boolean?
        Public Property LaborCost1Variance As Double?
        Public Property LaborCostPercentComplete As Double?
        Public Property LaborCostVariance As Double?
        Public Property LaborUnits1Variance As Double?
        Public Property LaborUnitsPercentComplete As Double?
        Public Property LaborUnitsVariance As Double?
        Public Property LastUpdateDate As Date?
        Public Property LastUpdateUser As String
        Public Property LateFinishDate As Date?
        Public Property LateStartDate As Date?
        Public Property LevelingPriority As String
        Public Property MaterialCost1Variance As Double?
        Public Property MaterialCostPercentComplete As Double?
        Public Property MaterialCostVariance As Double?
        Public Property Name As String
        Public Property NonLaborCost1Variance As Double?
        Public Property NonLaborCostPercentComplete As Double?
        Public Property NonLaborCostVariance As Double?
        Public Property NonLaborUnits1Variance As Double?
        Public Property NonLaborUnitsPercentComplete As Double?
        Public Property NonLaborUnitsVariance As Double?
        Public Property NotesToResources As String
        ''' <summary>
        ''' ObjectId is the only value-type property that is not Nullable. An activity read without
        ''' it has ObjectId 0, and XmlSerializer always writes it, so an Activity sent back carries
        ''' 0 unless it was set.
        ''' </summary>
        Public Property ObjectId As Integer
        Public Property PercentComplete As Double?
        ''' <summary>
        ''' PercentCompleteType is a String, like LevelingPriority, PrimaryConstraintType,
        ''' SecondaryConstraintType, ReviewStatus, Status and Type. Any text the server sends is
        ''' kept as is, with no enum check in either direction, unlike DurationType.
        ''' </summary>
        Public Property PercentCompleteType As String
        Public Property PerformancePercentComplete As Double?
        Public Property PhysicalPercentComplete As Double?
        Public Property PlannedDuration As Double?
        Public Property PlannedExpenseCost As Double?
        Public Property PlannedFinishDate As Date?
        Public Property PlannedLaborCost As Double?
        Public Property PlannedLaborUnits As Double?
        Public Property PlannedMaterialCost As Double?
        Public Property PlannedNonLaborCost As Double?
        Public Property PlannedNonLaborUnits As Double?
        Public Property PlannedStartDate As Date?
        Public Property PlannedTotalCost As Double?
        Public Property PlannedTotalUnits As Double?
        Public Property PlannedValueCost As Double?
        Public Property PlannedValueLaborUnits As Double?
        Public Property PrimaryConstraintDate As Date?
        Public Property PrimaryConstraintType As String
        ''' <summary>
        ''' PrimaryResourceId, PrimaryResourceName and PrimaryResourceObjectId form an Id, Name and
        ''' ObjectId triple, as the Project fields below do. Each is a separate field in the
        ''' request.
        ''' </summary>
        Public Property PrimaryResourceId As String
        Public Property PrimaryResourceName As String
        Public Property PrimaryResourceObjectId As Integer?
        Public Property ProjectId As String
        Public Property ProjectName As String
        Public Property ProjectObjectId As Integer?
        Public Property RemainingDuration As Double?
        Public Property RemainingEarlyFinishDate As Date?
        Public Property RemainingEarlyStartDate As Date?
        Public Property RemainingExpenseCost As Double?
        Public Property RemainingFloat As Double?
        Public Property RemainingLaborCost As Double?
        Public Property RemainingLaborUnits As Double?
        Public Property RemainingLateFinishDate As Date?
        Public Property RemainingLateStartDate As Date?
        Public Property RemainingMaterialCost As Double?
        Public Property RemainingNonLaborCost As Double?
        Public Property RemainingNonLaborUnits As Double?
        Public Property RemainingTotalCost As Double?
        Public Property RemainingTotalUnits As Double?
        Public Property ResumeDate As Date?
        Public Property ReviewFinishDate As Date?
        Public Property ReviewStatus As String
        Public Property SchedulePercentComplete As Double?
        Public Property SchedulePerformanceIndex As Double?
        Public Property SchedulePerformanceIndexLaborUnits As Double?
        Public Property ScheduleVariance As Double?
        Public Property ScheduleVarianceIndex As Double?
        Public Property ScheduleVarianceIndexLaborUnits As Double?
        Public Property ScheduleVarianceLaborUnits As Double?
        Public Property SecondaryConstraintDate As Date?
        Public Property SecondaryConstraintType As String
        Public Property StartDate As Date?
        Public Property StartDate1Variance As Double?
        Public Property StartDateVariance As Double?
        Public Property Status As String
        Public Property SuspendDate As Date?
        Public Property ToCompletePerformanceIndex As Double?
        Public Property TotalCost1Variance As Double?
        Public Property TotalCostVariance As Double?
        Public Property TotalFloat As Double?
        ''' <summary>
        ''' Type is a Visual Basic keyword, so the name is bracketed. The XML element is still
        ''' written and read as Type.
        ''' </summary>
        Public Property [Type] As String
        Public Property UnitsPercentComplete As Double?
        ''' <summary>
        ''' The properties run in alphabetical order. XmlSerializer writes elements in declaration
        ''' order, so a new property belongs in its alphabetical place, with a matching
        ''' ActivityFieldType member at the same position.
        ''' </summary>
        Public Property WBSCode As String
        Public Property WBSName As String
        Public Property WBSObjectId As Integer?
    End Class

    ''' <summary>
    ''' The fields a ReadActivities request can ask for, named as on the wire.
    ''' </summary>
    <System.SerializableAttribute(),  _
     XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Public Enum ActivityFieldType
        ''' <summary>
        ''' XmlSerializer writes each member by its name, so the name is the text on the wire and
        ''' renaming a member changes the request. The implicit numeric values follow position and
        ''' are not what gets sent.
        ''' </summary>
        AccountingVariance
        AccountingVarianceLaborUnits
        ActualDuration
        ActualExpenseCost
        ActualFinishDate
        ActualLaborCost
        ActualLaborUnits
        ActualMaterialCost
        ActualNonLaborCost
        ActualNonLaborUnits
        ActualStartDate
        ActualThisPeriodLaborCost
        ActualThisPeriodLaborUnits
        ActualThisPeriodMaterialCost
        ActualThisPeriodNonLaborCost
        ActualThisPeriodNonLaborUnits
        ActualTotalCost
        ActualTotalUnits
        AtCompletionDuration
        AtCompletionExpenseCost
        AtCompletionLaborCost
        AtCompletionLaborUnits
        AtCompletionLaborUnitsVariance
        AtCompletionMaterialCost
        AtCompletionNonLaborCost
        AtCompletionNonLaborUnits
        AtCompletionTotalCost
        AtCompletionTotalUnits
        AtCompletionVariance
        AutoComputeActuals
        Baseline1Duration
        Baseline1FinishDate
        Baseline1PlannedDuration
        Baseline1PlannedExpenseCost
        Baseline1PlannedLaborCost
        Baseline1PlannedLaborUnits
        Baseline1PlannedMaterialCost
        Baseline1PlannedNonLaborCost
        Baseline1PlannedNonLaborUnits
        Baseline1PlannedTotalCost
        Baseline1StartDate
        BaselineDuration
        BaselineFinishDate
        BaselinePlannedDuration
        BaselinePlannedExpenseCost
        BaselinePlannedLaborCost
        BaselinePlannedLaborUnits
        BaselinePlannedMaterialCost
        BaselinePlannedNonLaborCost
        BaselinePlannedNonLaborUnits
        BaselinePlannedTotalCost
        BaselineStartDate
        BudgetAtCompletion
        CalendarName
        CalendarObjectId
        CostPercentComplete
        CostPercentOfPlanned
        CostPerformanceIndex
        CostPerformanceIndexLaborUnits
        CostVariance
        CostVarianceIndex
        CostVarianceIndexLaborUnits
        CostVarianceLaborUnits
        CreateDate
        CreateUser
        DataDate
        Duration1Variance
        DurationPercentComplete
        DurationPercentOfPlanned
        DurationType
        DurationVariance
        EarlyFinishDate
        EarlyStartDate
        EarnedValueCost
        EarnedValueLaborUnits
        EstimateAtCompletionCost
        EstimateAtCompletionLaborUnits
        EstimateToComplete
        EstimateToCompleteLaborUnits
        ExpectedFinishDate
        ExpenseCost1Variance
        ExpenseCostPercentComplete
        ExpenseCostVariance
        ExternalEarlyStartDate
        ExternalLateFinishDate
        Feedback
        FinishDate
        FinishDate1Variance
        FinishDateVariance
        FloatPath
        FloatPathOrder
        FreeFloat
        GUID
        HasFutureBucketData
        ''' <summary>
        ''' Id and ObjectId are separate members, so a request that wants both must list both.
        ''' </summary>
        Id
        IsBaseline
        IsCritical
        IsLongestPath
        IsNewFeedback
        IsTemplate
        LaborCost1Variance
        LaborCostPercentComplete
        LaborCostVariance
        LaborUnits1Variance
        LaborUnitsPercentComplete
        LaborUnitsVariance
        LastUpdateDate
        LastUpdateUser
        LateFinishDate
        LateStartDate
        LevelingPriority
        MaterialCost1Variance
        MaterialCostPercentComplete
        MaterialCostVariance
        Name
        NonLaborCost1Variance
        NonLaborCostPercentComplete
        NonLaborCostVariance
        NonLaborUnits1Variance
        NonLaborUnitsPercentComplete
        NonLaborUnitsVariance
        NotesToResources
        ''' <summary>
        ''' ObjectId is the 123rd member, so its numeric value is 122. Code that stores or compares
        ''' these values as numbers breaks if a member is inserted above it, while the XML, which
        ''' uses the name, does not.
        ''' </summary>
        ObjectId
        PercentComplete
        PercentCompleteType
        PerformancePercentComplete
        PhysicalPercentComplete
        PlannedDuration
        PlannedExpenseCost
        PlannedFinishDate
        PlannedLaborCost
        PlannedLaborUnits
        PlannedMaterialCost
        PlannedNonLaborCost
        PlannedNonLaborUnits
        PlannedStartDate
        PlannedTotalCost
        PlannedTotalUnits
        PlannedValueCost
        PlannedValueLaborUnits
        PrimaryConstraintDate
        PrimaryConstraintType
        PrimaryResourceId
        PrimaryResourceName
        PrimaryResourceObjectId
        ProjectId
        ProjectName
        ProjectObjectId
        RemainingDuration
        RemainingEarlyFinishDate
        RemainingEarlyStartDate
        RemainingExpenseCost
        RemainingFloat
        RemainingLaborCost
        RemainingLaborUnits
        RemainingLateFinishDate
        RemainingLateStartDate
        RemainingMaterialCost
        RemainingNonLaborCost
        RemainingNonLaborUnits
        RemainingTotalCost
        RemainingTotalUnits
        ResumeDate
        ReviewFinishDate
        ReviewStatus
        SchedulePercentComplete
        SchedulePerformanceIndex
        SchedulePerformanceIndexLaborUnits
        ScheduleVariance
        ScheduleVarianceIndex
        ScheduleVarianceIndexLaborUnits
        ScheduleVarianceLaborUnits
        SecondaryConstraintDate
        SecondaryConstraintType
        StartDate
        StartDate1Variance
        StartDateVariance
        Status
        SuspendDate
        ToCompletePerformanceIndex
        TotalCost1Variance
        TotalCostVariance
        TotalFloat
        ''' <summary>
        ''' Bracketed because Type is a keyword, as with the property; it is serialized as Type.
        ''' </summary>
        [Type]
        UnitsPercentComplete
        WBSCode
        WBSName
        ''' <summary>
        ''' This is the last member, with numeric value 187. That gives 188 members, the same count
        ''' as the Activity properties.
        ''' </summary>
        WBSObjectId
    End Enum

    ''' <summary>
    ''' A handler for the completion event of an asynchronous Activity call must match this
    ''' signature exactly. Here e carries the outcome of the call.
    ''' </summary>
    Public Delegate Sub CreateActivitiesCompletedEventHandler(ByVal sender As Object, ByVal e As CreateActivitiesCompletedEventArgs)
    Public Delegate Sub ReadActivitiesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadActivitiesCompletedEventArgs)
    Public Delegate Sub UpdateActivitiesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateActivitiesCompletedEventArgs)
    Public Delegate Sub DeleteActivitiesCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteActivitiesCompletedEventArgs)
    Public Delegate Sub CopyActivityCompletedEventHandler(ByVal sender As Object, ByVal e As CopyActivityCompletedEventArgs)
    ''' <summary>
    ''' ReadAllActivitiesByWBS has its own handler type, separate from ReadActivities, so the two
    ''' completions are told apart by type rather than by inspecting e.
    ''' </summary>
    Public Delegate Sub ReadAllActivitiesByWBSCompletedEventHandler(ByVal sender As Object, ByVal e As ReadAllActivitiesByWBSCompletedEventArgs)

End Namespace
