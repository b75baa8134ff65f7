' Maps the Project web service's enumerated XML values onto .NET enums and declares the handler
' signatures for its asynchronous completions. XmlSerializer writes each member as its own name
' unless an XmlEnum attribute gives other text. For example, ProjectStatus.WhatIf goes out as
' "What-If" and ProjectEarnedValueComputeType.Item0100 as "0 / 100", while each member named Item
' maps the empty string both ways. Enums marked AnonymousType describe values nested inside an
' element's schema rather than a named schema type; ProjectFieldType is the named exception. Each
' delegate receives the sender plus a typed completion argument for one operation: read, update,
' delete, create, publish or create-from-template.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.Project
    
    ''' <summary>
    ''' Declared as a named schema type in the V2 namespace, unlike the anonymous enums after it. No
    ''' member carries an XmlEnum attribute, so XmlSerializer writes and reads each member by its
    ''' exact, case-sensitive identifier; renaming a member, say WebSiteURL to WebSiteUrl, changes
    ''' the text sent. Underlying values run from 0 in declaration order
    ''' (ActivityDefaultActivityType is 0, ActivityDefaultCalendarObjectId is 1). Inserting or
    ''' reordering members therefore renumbers every later one and changes what any stored or cast
    ''' integer means, even though the XML text stays the same.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectFieldType
        
        '''<remarks/>
        ActivityDefaultActivityType
        
        '''<remarks/>
        ActivityDefaultCalendarObjectId
        
        '''<remarks/>
        ActivityDefaultCostAccountObjectId
        
        '''<remarks/>
        ActivityDefaultDurationType
        
        '''<remarks/>
        ActivityDefaultPercentCompleteType
        
        '''<remarks/>
        ActivityDefaultPricePerUnit
        
        '''<remarks/>
        ActivityIdBasedOnSelectedActivity
        
        '''<remarks/>
        ActivityIdIncrement
        
        '''<remarks/>
        ActivityIdPrefix
        
        '''<remarks/>
        ActivityIdSuffix
        
        '''<remarks/>
        ActivityPercentCompleteBasedOnActivitySteps
        
        '''<remarks/>
        AddActualToRemaining
        
        '''<remarks/>
        AddedBy
        
        '''<remarks/>
        AllowNegativeActualUnitsFlag
        
        '''<remarks/>
        AnnualDiscountRate
        
        '''<remarks/>
        AnticipatedFinishDate
        
        '''<remarks/>
        AnticipatedStartDate
        
        '''<remarks/>
        AssignmentDefaultDrivingFlag
        
        '''<remarks/>
        AssignmentDefaultRateType
        
        '''<remarks/>
        CheckOutDate
        
        '''<remarks/>
        CheckOutStatus
        
        '''<remarks/>
        CheckOutUserObjectId
        
        '''<remarks/>
        ContainsSummaryData
        
        '''<remarks/>
        ContractManagementGroupName
        
        '''<remarks/>
        ContractManagementProjectName
        
        '''<remarks/>
        CostQuantityRecalculateFlag
        
        '''<remarks/>
        CreateDate
        
        '''<remarks/>
        CreateUser
        
        '''<remarks/>
        CriticalActivityFloatLimit
        
        '''<remarks/>
        CriticalActivityPathType
        
        '''<remarks/>
        CurrentBaselineProjectObjectId
        
        '''<remarks/>
        CurrentBudget
        
        '''<remarks/>
        CurrentVariance
        
        '''<remarks/>
        DataDate
        
        '''<remarks/>
        DateAdded
        
        '''<remarks/>
        DefaultPriceTimeUnits
        
        '''<remarks/>
        Description
        
        '''<remarks/>
        DiscountApplicationPeriod
        
        '''<remarks/>
        DistributedCurrentBudget
        
        '''<remarks/>
        EarnedValueComputeType
        
        '''<remarks/>
        EarnedValueETCComputeType
        
        '''<remarks/>
        EarnedValueETCUserValue
        
        '''<remarks/>
        EarnedValueUserPercent
        
        '''<remarks/>
        EnablePublication
        
        '''<remarks/>
        EnableSummarization
        
        '''<remarks/>
        FinishDate
        
        '''<remarks/>
        FiscalYearStartMonth
        
        '''<remarks/>
        ForecastFinishDate
        
        '''<remarks/>
        ForecastStartDate
        
        '''<remarks/>
        GUID
        
        '''<remarks/>
        HasFutureBucketData
        
        '''<remarks/>
        Id
        
        '''<remarks/>
        IndependentETCLaborUnits
        
        '''<remarks/>
        IndependentETCTotalCost
        
        '''<remarks/>
        IntegratedType
        
        '''<remarks/>
        IsTemplate
        
        '''<remarks/>
        LastApplyActualsDate
        
        '''<remarks/>
        LastFinancialPeriodObjectId
        
        '''<remarks/>
        LastLevelDate
        
        '''<remarks/>
        LastPublishedOn
        
        '''<remarks/>
        LastScheduleDate
        
        '''<remarks/>
        LastSummarizedDate
        
        '''<remarks/>
        LastUpdateDate
        
        '''<remarks/>
        LastUpdateUser
        
        '''<remarks/>
        LevelingPriority
        
        '''<remarks/>
        LinkActualToActualThisPeriod
        
        '''<remarks/>
        LinkPercentCompleteWithActual
        
        '''<remarks/>
        LinkPlannedAndAtCompletionFlag
        
        '''<remarks/>
        MustFinishByDate
        
        '''<remarks/>
        Name
        
        '''<remarks/>
        NetPresentValue
        
        '''<remarks/>
        OBSName
        
        '''<remarks/>
        OBSObjectId
        
        '''<remarks/>
        ObjectId
        
        '''<remarks/>
        OriginalBudget
        
        '''<remarks/>
        OverallProjectScore
        
        '''<remarks/>
        OwnerResourceObjectId
        
        '''<remarks/>
        ParentEPSObjectId
        
        '''<remarks/>
        PaybackPeriod
        
        '''<remarks/>
        PlannedStartDate
        
        '''<remarks/>
        PrimaryResourcesCanMarkActivitiesAsCompleted
        
        '''<remarks/>
        ProjectForecastStartDate
        
        '''<remarks/>
        ProposedBudget
        
        '''<remarks/>
        PublicationPriority
        
        '''<remarks/>
        ResetPlannedToRemainingFlag
        
        '''<remarks/>
        ResourceCanBeAssignedToSameActivityMoreThanOnce
        
        '''<remarks/>
        ResourcesCanAssignThemselvesToActivities
        
        '''<remarks/>
        ResourcesCanEditAssignmentPercentComplete
        
        '''<remarks/>
        ResourcesCanMarkAssignmentAsCompleted
        
        '''<remarks/>
        ResourcesCanViewInactiveActivities
        
        '''<remarks/>
        ReturnOnInvestment
        
        '''<remarks/>
        RiskExposure
        
        '''<remarks/>
        RiskLevel
        
        '''<remarks/>
        RiskMatrixObjectId
        
        '''<remarks/>
        RiskScore
        
        '''<remarks/>
        ScheduledFinishDate
        
        '''<remarks/>
        SourceProjectObjectId
        
        '''<remarks/>
        StartDate
        
        '''<remarks/>
        Status
        
        '''<remarks/>
        StrategicPriority
        
        '''<remarks/>
        SummarizeToWBSLevel
        
        '''<remarks/>
        SummarizedDataDate
        
        '''<remarks/>
        SummaryAccountingVarianceByCost
        
        '''<remarks/>
        SummaryAccountingVarianceByLaborUnits
        
        '''<remarks/>
        SummaryActivityCount
        
        '''<remarks/>
        SummaryActualDuration
        
        '''<remarks/>
        SummaryActualExpenseCost
        
        '''<remarks/>
        SummaryActualFinishDate
        
        '''<remarks/>
        SummaryActualLaborCost
        
        '''<remarks/>
        SummaryActualLaborUnits
        
        '''<remarks/>
        SummaryActualMaterialCost
        
        '''<remarks/>
        SummaryActualNonLaborCost
        
        '''<remarks/>
        SummaryActualNonLaborUnits
        
        '''<remarks/>
        SummaryActualStartDate
        
        '''<remarks/>
        SummaryActualThisPeriodCost
        
        '''<remarks/>
        SummaryActualThisPeriodLaborCost
        
        '''<remarks/>
        SummaryActualThisPeriodLaborUnits
        
        '''<remarks/>
        SummaryActualThisPeriodMaterialCost
        
        '''<remarks/>
        SummaryActualThisPeriodNonLaborCost
        
        '''<remarks/>
        SummaryActualThisPeriodNonLaborUnits
        
        '''<remarks/>
        SummaryActualTotalCost
        
        '''<remarks/>
        SummaryActualValueByCost
        
        '''<remarks/>
        SummaryActualValueByLaborUnits
        
        '''<remarks/>
        SummaryAtCompletionDuration
        
        '''<remarks/>
        SummaryAtCompletionExpenseCost
        
        '''<remarks/>
        SummaryAtCompletionLaborCost
        
        '''<remarks/>
        SummaryAtCompletionLaborUnits
        
        '''<remarks/>
        SummaryAtCompletionMaterialCost
        
        '''<remarks/>
        SummaryAtCompletionNonLaborCost
        
        '''<remarks/>
        SummaryAtCompletionNonLaborUnits
        
        '''<remarks/>
        SummaryAtCompletionTotalCost
        
        '''<remarks/>
        SummaryAtCompletionTotalCostVariance
        
        '''<remarks/>
        SummaryBaselineCompletedActivityCount
        
        '''<remarks/>
        SummaryBaselineDuration
        
        '''<remarks/>
        SummaryBaselineExpenseCost
        
        '''<remarks/>
        SummaryBaselineFinishDate
        
        '''<remarks/>
        SummaryBaselineInProgressActivityCount
        
        '''<remarks/>
        SummaryBaselineLaborCost
        
        '''<remarks/>
        SummaryBaselineLaborUnits
        
        '''<remarks/>
        SummaryBaselineMaterialCost
        
        '''<remarks/>
        SummaryBaselineNonLaborCost
        
        '''<remarks/>
        SummaryBaselineNonLaborUnits
        
        '''<remarks/>
        SummaryBaselineNotStartedActivityCount
        
        '''<remarks/>
        SummaryBaselineStartDate
        
        '''<remarks/>
        SummaryBaselineTotalCost
        
        '''<remarks/>
        SummaryBudgetAtCompletionByCost
        
        '''<remarks/>
        SummaryBudgetAtCompletionByLaborUnits
        
        '''<remarks/>
        SummaryCompletedActivityCount
        
        '''<remarks/>
        SummaryCostPercentComplete
        
        '''<remarks/>
        SummaryCostPercentOfPlanned
        
        '''<remarks/>
        SummaryCostPerformanceIndexByCost
        
        '''<remarks/>
        SummaryCostPerformanceIndexByLaborUnits
        
        '''<remarks/>
        SummaryCostVarianceByCost
        
        '''<remarks/>
        SummaryCostVarianceByLaborUnits
        
        '''<remarks/>
        SummaryCostVarianceIndex
        
        '''<remarks/>
        SummaryCostVarianceIndexByCost
        
        '''<remarks/>
        SummaryCostVarianceIndexByLaborUnits
        
        '''<remarks/>
        SummaryDurationPercentComplete
        
        '''<remarks/>
        SummaryDurationPercentOfPlanned
        
        '''<remarks/>
        SummaryDurationVariance
        
        '''<remarks/>
        SummaryEarnedValueByCost
        
        '''<remarks/>
        SummaryEarnedValueByLaborUnits
        
        '''<remarks/>
        SummaryEstimateAtCompletionByCost
        
        '''<remarks/>
        SummaryEstimateAtCompletionByLaborUnits
        
        '''<remarks/>
        SummaryEstimateAtCompletionHighPercentByLaborUnits
        
        '''<remarks/>
        SummaryEstimateAtCompletionLowPercentByLaborUnits
        
        '''<remarks/>
        SummaryEstimateToCompleteByCost
        
        '''<remarks/>
        SummaryEstimateToCompleteByLaborUnits
        
        '''<remarks/>
        SummaryExpenseCostPercentComplete
        
        '''<remarks/>
        SummaryExpenseCostVariance
        
        '''<remarks/>
        SummaryFinishDateVariance
        
        '''<remarks/>
        SummaryInProgressActivityCount
        
        '''<remarks/>
        SummaryLaborCostPercentComplete
        
        '''<remarks/>
        SummaryLaborCostVariance
        
        '''<remarks/>
        SummaryLaborUnitsPercentComplete
        
        '''<remarks/>
        SummaryLaborUnitsVariance
        
        '''<remarks/>
        SummaryLevel
        
        '''<remarks/>
        SummaryMaterialCostPercentComplete
        
        '''<remarks/>
        SummaryMaterialCostVariance
        
        '''<remarks/>
        SummaryNonLaborCostPercentComplete
        
        '''<remarks/>
        SummaryNonLaborCostVariance
        
        '''<remarks/>
        SummaryNonLaborUnitsPercentComplete
        
        '''<remarks/>
        SummaryNonLaborUnitsVariance
        
        '''<remarks/>
        SummaryNotStartedActivityCount
        
        '''<remarks/>
        SummaryPerformancePercentCompleteByCost
        
        '''<remarks/>
        SummaryPerformancePercentCompleteByLaborUnits
        
        '''<remarks/>
        SummaryPlannedCost
        
        '''<remarks/>
        SummaryPlannedDuration
        
        '''<remarks/>
        SummaryPlannedExpenseCost
        
        '''<remarks/>
        SummaryPlannedFinishDate
        
        '''<remarks/>
        SummaryPlannedLaborCost
        
        '''<remarks/>
        SummaryPlannedLaborUnits
        
        '''<remarks/>
        SummaryPlannedMaterialCost
        
        '''<remarks/>
        SummaryPlannedNonLaborCost
        
        '''<remarks/>
        SummaryPlannedNonLaborUnits
        
        '''<remarks/>
        SummaryPlannedStartDate
        
        '''<remarks/>
        SummaryPlannedValueByCost
        
        '''<remarks/>
        SummaryPlannedValueByLaborUnits
        
        '''<remarks/>
        SummaryProgressFinishDate
        
        '''<remarks/>
        SummaryRemainingDuration
        
        '''<remarks/>
        SummaryRemainingExpenseCost
        
        '''<remarks/>
        SummaryRemainingFinishDate
        
        '''<remarks/>
        SummaryRemainingLaborCost
        
        '''<remarks/>
        SummaryRemainingLaborUnits
        
        '''<remarks/>
        SummaryRemainingMaterialCost
        
        '''<remarks/>
        SummaryRemainingNonLaborCost
        
        '''<remarks/>
        SummaryRemainingNonLaborUnits
        
        '''<remarks/>
        SummaryRemainingStartDate
        
        '''<remarks/>
        SummaryRemainingTotalCost
        
        '''<remarks/>
        SummarySchedulePercentComplete
        
        '''<remarks/>
        SummarySchedulePercentCompleteByLaborUnits
        
        '''<remarks/>
        SummarySchedulePerformanceIndexByCost
        
        '''<remarks/>
        SummarySchedulePerformanceIndexByLaborUnits
        
        '''<remarks/>
        SummaryScheduleVarianceByCost
        
        '''<remarks/>
        SummaryScheduleVarianceByLaborUnits
        
        '''<remarks/>
        SummaryScheduleVarianceIndex
        
        '''<remarks/>
        SummaryScheduleVarianceIndexByCost
        
        '''<remarks/>
        SummaryScheduleVarianceIndexByLaborUnits
        
        '''<remarks/>
        SummaryStartDateVariance
        
        '''<remarks/>
        SummaryToCompletePerformanceIndexByCost
        
        '''<remarks/>
        SummaryTotalCostVariance
        
        '''<remarks/>
        SummaryTotalFloat
        
        '''<remarks/>
        SummaryUnitsPercentComplete
        
        '''<remarks/>
        SummaryVarianceAtCompletionByLaborUnits
        
        '''<remarks/>
        TotalBenefitPlan
        
        '''<remarks/>
        TotalBenefitPlanTally
        
        '''<remarks/>
        TotalFunding
        
        '''<remarks/>
        TotalSpendingPlan
        
        '''<remarks/>
        TotalSpendingPlanTally
        
        '''<remarks/>
        UnallocatedBudget
        
        '''<remarks/>
        UndistributedCurrentVariance
        
        '''<remarks/>
        UseProjectBaselineForEarnedValue
        
        '''<remarks/>
        WBSCodeSeparator
        
        '''<remarks/>
        WBSMilestonePercentComplete
        
        '''<remarks/>
        WBSObjectId
        
        '''<remarks/>
        WebSiteRootDirectory
        
        '''<remarks/>
        WebSiteURL
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectStatus
        
        '''<remarks/>
        Planned
        
        '''<remarks/>
        Active
        
        '''<remarks/>
        Inactive
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("What-If")>  _
        WhatIf
        
        '''<remarks/>
        Requested
        
        '''<remarks/>
        Template
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectIntegratedType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("")>  _
        Item
        
        '''<remarks/>
        ERP
        
        '''<remarks/>
        Fusion
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectSummaryLevel
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("")>  _
        Item
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("WBS Level")>  _
        WBSLevel
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Assignment Level")>  _
        AssignmentLevel
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectEarnedValueComputeType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("")>  _
        Item
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Activity Percent Complete")>  _
        ActivityPercentComplete
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("0 / 100")>  _
        Item0100
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("50 / 50")>  _
        Item5050
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Custom Percent Complete")>  _
        CustomPercentComplete
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("WBS Milestones Percent Complete")>  _
        WBSMilestonesPercentComplete
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Activity Percent Complete Using Resource Curves")>  _
        ActivityPercentCompleteUsingResourceCurves
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectEarnedValueETCComputeType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("")>  _
        Item
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("ETC = Remaining Cost for Activity")>  _
        ETCRemainingCostforActivity
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("PF = 1")>  _
        PF1
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("PF = Custom Value")>  _
        PFCustomValue
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("PF = 1 / CPI")>  _
        PF1CPI
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("PF = 1 / (CPI * SPI)")>  _
        PF1CPISPI
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectDefaultPriceTimeUnits
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("")>  _
        Item
        
        '''<remarks/>
        Hour
        
        '''<remarks/>
        Day
        
        '''<remarks/>
        Week
        
        '''<remarks/>
        Month
        
        '''<remarks/>
        Year
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectDiscountApplicationPeriod
        
        '''<remarks/>
        Month
        
        '''<remarks/>
        Quarter
        
        '''<remarks/>
        Year
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectCriticalActivityPathType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Critical Float")>  _
        CriticalFloat
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Longest Path")>  _
        LongestPath
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectRiskLevel
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Very High")>  _
        VeryHigh
        
        '''<remarks/>
        High
        
        '''<remarks/>
        Medium
        
        '''<remarks/>
        Low
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Very Low")>  _
        VeryLow
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectActivityDefaultActivityType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Task Dependent")>  _
        TaskDependent
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Resource Dependent")>  _
        ResourceDependent
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Level of Effort")>  _
        LevelofEffort
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Start Milestone")>  _
        StartMilestone
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Finish Milestone")>  _
        FinishMilestone
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("WBS Summary")>  _
        WBSSummary
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectActivityDefaultDurationType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Fixed Units/Time")>  _
        FixedUnitsTime
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Fixed Duration and Units/Time")>  _
        FixedDurationandUnitsTime
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Fixed Units")>  _
        FixedUnits
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Fixed Duration and Units")>  _
        FixedDurationandUnits
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectActivityDefaultPercentCompleteType
        
        '''<remarks/>
        Physical
        
        '''<remarks/>
        Duration
        
        '''<remarks/>
        Units
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Enum ProjectAssignmentDefaultRateType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Price / Unit")>  _
        PriceUnit
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Price / Unit 2")>  _
        PriceUnit2
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Price / Unit 3")>  _
        PriceUnit3
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Price / Unit 4")>  _
        PriceUnit4
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Price / Unit 5")>  _
        PriceUnit5
    End Enum
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ReadProjectsCompletedEventHandler(ByVal sender As Object, ByVal e As ReadProjectsCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub UpdateProjectsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateProjectsCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub DeleteProjectsCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteProjectsCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub CreateProjectsCompletedEventHandler(ByVal sender As Object, ByVal e As CreateProjectsCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub PublishProjectCompletedEventHandler(ByVal sender As Object, ByVal e As PublishProjectCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub CreateProjectFromTemplateCompletedEventHandler(ByVal sender As Object, ByVal e As CreateProjectFromTemplateCompletedEventArgs)
    
End Namespace
