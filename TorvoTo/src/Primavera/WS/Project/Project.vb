' Defines the message bodies a client exchanges with a remote Project web service. Each request
' class holds one operation's arguments, and the class whose name adds Response receives that
' operation's result. XmlSerializer turns every public read/write property into an XML element in
' the namespace set by the class's XmlTypeAttribute, so property names, types and declaration
' order decide what is sent and read. A call runs from the caller filling a request object,
' through serialization to the server, and back by deserializing the reply into a new response
' object. Optional Boolean arguments travel as a value property paired with a Specified property,
' and only the two together put an element on the wire. The Project class holds one project read
' back from the service, and the delegates give completion handlers their sender and
' event-argument types.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace Primavera.WS.Project

    ''' <summary>
    ''' The serializer builds this object through its implicit parameterless constructor and then
    ''' assigns Return from the reply. A reply with no Return element leaves it False, which looks
    ''' the same as an explicit false. DebuggerStepThroughAttribute makes the debugger step over
    ''' these accessors. DesignerCategoryAttribute("code") keeps the designer from opening the class
    ''' as a component.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class PublishProjectResponse

        ''' <summary>
        ''' Backs the property written [Return]. The brackets only escape the Visual Basic keyword,
        ''' so the serialized element is still named Return; renaming the property would change the
        ''' element name the reply must match.
        ''' </summary>
        Private returnField As Boolean

        '''<remarks/>
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set(ByVal value As Boolean)
                Me.returnField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ObjectId has no Specified partner, so it is always written: an instance sent without setting
    ''' it names project 0 instead of leaving the argument out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class PublishProject

        ''' <summary>
        ''' Starts at 0, the Integer default. Nothing here rejects 0 or negative values, so any
        ''' range check is up to the caller.
        ''' </summary>
        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply type holding one ObjectId; if the reply carries no ObjectId element the property keeps
    ''' 0, so this class alone cannot tell a missing value from an explicit 0. SerializableAttribute
    ''' allows runtime serialization, which copies private fields, whereas XmlSerializer works only
    ''' through the public properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyWBSFromTemplateResponse

        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Both Integers are always sent, ObjectId first and TemplateWbsObjectId second, following the
    ''' order the properties are declared in; moving one property block above the other changes the
    ''' element order on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyWBSFromTemplate

        Private objectIdField As Integer

        ''' <summary>
        ''' Same type as objectIdField, so assigning the two identifiers the wrong way round still
        ''' compiles and serializes; only setting each through its own property name keeps them
        ''' apart.
        ''' </summary>
        Private templateWbsObjectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TemplateWbsObjectId() As Integer
            Get
                Return Me.templateWbsObjectIdField
            End Get
            Set(ByVal value As Integer)
                Me.templateWbsObjectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply type with a single ObjectId that the serializer fills from the reply element of that
    ''' name. It is not related by inheritance to the other one-ObjectId replies, so code that
    ''' handles several of them must name each type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CreateProjectFromTemplateResponse

        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request holding two always-sent Integers, ObjectId and EPSObjectId, followed by eighteen
    ''' optional Boolean switches. A fresh instance has every Specified flag False, so it sends only
    ''' the two identifiers and gives the server no choice for any switch. For each switch the
    ''' caller wants to send, both its value and its Specified flag must be set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CreateProjectFromTemplate

        ''' <summary>
        ''' Written as the first element of the request because it is the first property declared; a
        ''' value of 0 is sent as 0, not omitted.
        ''' </summary>
        Private objectIdField As Integer

        ''' <summary>
        ''' Independent of ObjectId. The class never checks that either one is set, so forgetting
        ''' this one sends EPSObjectId 0.
        ''' </summary>
        Private ePSObjectIdField As Integer

        ''' <summary>
        ''' Value half of an option pair. XmlSerializer writes a CopyRisks element only while
        ''' copyRisksFieldSpecified is True, so this field on its own changes nothing in the
        ''' message.
        ''' </summary>
        Private copyRisksField As Boolean

        ''' <summary>
        ''' Presence flag that XmlSerializer links to CopyRisks through the XSpecified naming rule.
        ''' When deserializing, it becomes True only if a CopyRisks element was present.
        ''' </summary>
        Private copyRisksFieldSpecified As Boolean

        ''' <summary>
        ''' Defaults to False. A Boolean has no third state, so it is the separate Specified field
        ''' that records whether the caller made a choice at all.
        ''' </summary>
        Private copyIssuesThresholdsField As Boolean

        Private copyIssuesThresholdsFieldSpecified As Boolean

        Private copyReportsField As Boolean

        Private copyReportsFieldSpecified As Boolean

        Private copyProjectDocumentsField As Boolean

        Private copyProjectDocumentsFieldSpecified As Boolean

        Private copyFundingSourcesField As Boolean

        Private copyFundingSourcesFieldSpecified As Boolean

        Private copySummaryDataField As Boolean

        ''' <summary>
        ''' Like every Specified field in this class it is private and reached only through its
        ''' XmlIgnore-marked property; the serializer consults that public property, not this field.
        ''' </summary>
        Private copySummaryDataFieldSpecified As Boolean

        Private copyProjectNotesField As Boolean

        Private copyProjectNotesFieldSpecified As Boolean

        Private copyWBSMilestonesField As Boolean

        Private copyWBSMilestonesFieldSpecified As Boolean

        Private copyActivitiesField As Boolean

        Private copyActivitiesFieldSpecified As Boolean

        Private copyHighLevelResourcePlanningField As Boolean

        Private copyHighLevelResourcePlanningFieldSpecified As Boolean

        Private copyResourceAndRoleAssignmentsField As Boolean

        Private copyResourceAndRoleAssignmentsFieldSpecified As Boolean

        Private copyRelationshipsField As Boolean

        Private copyRelationshipsFieldSpecified As Boolean

        ''' <summary>
        ''' Sent or withheld by its own Specified flag, independently of CopyRelationships. The
        ''' class enforces no link between the two, so it accepts this switch even while
        ''' CopyRelationships is left unspecified.
        ''' </summary>
        Private copyOnlyBetweenCopiedActivitiesField As Boolean

        Private copyOnlyBetweenCopiedActivitiesFieldSpecified As Boolean

        Private copyActivityExpensesField As Boolean

        Private copyActivityExpensesFieldSpecified As Boolean

        Private copyActivityCodesField As Boolean

        Private copyActivityCodesFieldSpecified As Boolean

        Private copyActivityNotesField As Boolean

        Private copyActivityNotesFieldSpecified As Boolean

        Private copyActivityStepsField As Boolean

        Private copyActivityStepsFieldSpecified As Boolean

        Private copyPastPeriodActualsField As Boolean

        ''' <summary>
        ''' Last of the eighteen pairs. A new switch needs both a value field and a Specified
        ''' property with the matching name; otherwise XmlSerializer treats the new Boolean as
        ''' always present and sends it on every call.
        ''' </summary>
        Private copyPastPeriodActualsFieldSpecified As Boolean

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EPSObjectId() As Integer
            Get
                Return Me.ePSObjectIdField
            End Get
            Set(ByVal value As Integer)
                Me.ePSObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyRisks() As Boolean
            Get
                Return Me.copyRisksField
            End Get
            Set(ByVal value As Boolean)
                ' Setting the value leaves CopyRisksSpecified unchanged. Callers must also set
                ' CopyRisksSpecified = True, or the choice is dropped during serialization.
                Me.copyRisksField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyRisksSpecified() As Boolean
            Get
                ' XmlIgnoreAttribute keeps this flag from becoming an element of its own; the
                ' serializer only reads it to decide whether CopyRisks goes out. Example:
                ' CopyRisks = True with CopyRisksSpecified = False sends nothing for risks, while
                ' setting both to True sends a CopyRisks element with the value true.
                Return Me.copyRisksFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyRisksFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyIssuesThresholds() As Boolean
            Get
                Return Me.copyIssuesThresholdsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyIssuesThresholdsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyIssuesThresholdsSpecified() As Boolean
            Get
                Return Me.copyIssuesThresholdsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyIssuesThresholdsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyReports() As Boolean
            Get
                Return Me.copyReportsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyReportsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyReportsSpecified() As Boolean
            Get
                Return Me.copyReportsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyReportsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyProjectDocuments() As Boolean
            Get
                Return Me.copyProjectDocumentsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyProjectDocumentsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyProjectDocumentsSpecified() As Boolean
            Get
                Return Me.copyProjectDocumentsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyProjectDocumentsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyFundingSources() As Boolean
            Get
                Return Me.copyFundingSourcesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyFundingSourcesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyFundingSourcesSpecified() As Boolean
            Get
                Return Me.copyFundingSourcesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyFundingSourcesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopySummaryData() As Boolean
            Get
                Return Me.copySummaryDataField
            End Get
            Set(ByVal value As Boolean)
                Me.copySummaryDataField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopySummaryDataSpecified() As Boolean
            Get
                Return Me.copySummaryDataFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copySummaryDataFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyProjectNotes() As Boolean
            Get
                Return Me.copyProjectNotesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyProjectNotesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyProjectNotesSpecified() As Boolean
            Get
                Return Me.copyProjectNotesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyProjectNotesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyWBSMilestones() As Boolean
            Get
                Return Me.copyWBSMilestonesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyWBSMilestonesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyWBSMilestonesSpecified() As Boolean
            Get
                Return Me.copyWBSMilestonesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyWBSMilestonesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivities() As Boolean
            Get
                ' Returns whatever was last assigned, even while CopyActivitiesSpecified is False,
                ' so a True here does not show that the switch will be sent.
                Return Me.copyActivitiesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivitiesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivitiesSpecified() As Boolean
            Get
                ' An explicit false is different from absence. CopyActivities = False with
                ' CopyActivitiesSpecified = True writes a CopyActivities element of false, whereas
                ' leaving this flag False writes no element, and the server receives no choice for
                ' activities.
                Return Me.copyActivitiesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivitiesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyHighLevelResourcePlanning() As Boolean
            Get
                Return Me.copyHighLevelResourcePlanningField
            End Get
            Set(ByVal value As Boolean)
                Me.copyHighLevelResourcePlanningField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyHighLevelResourcePlanningSpecified() As Boolean
            Get
                Return Me.copyHighLevelResourcePlanningFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyHighLevelResourcePlanningFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyResourceAndRoleAssignments() As Boolean
            Get
                Return Me.copyResourceAndRoleAssignmentsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyResourceAndRoleAssignmentsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyResourceAndRoleAssignmentsSpecified() As Boolean
            Get
                Return Me.copyResourceAndRoleAssignmentsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyResourceAndRoleAssignmentsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyRelationships() As Boolean
            Get
                Return Me.copyRelationshipsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyRelationshipsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyRelationshipsSpecified() As Boolean
            Get
                Return Me.copyRelationshipsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyRelationshipsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyOnlyBetweenCopiedActivities() As Boolean
            Get
                Return Me.copyOnlyBetweenCopiedActivitiesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyOnlyBetweenCopiedActivitiesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyOnlyBetweenCopiedActivitiesSpecified() As Boolean
            Get
                Return Me.copyOnlyBetweenCopiedActivitiesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyOnlyBetweenCopiedActivitiesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivityExpenses() As Boolean
            Get
                Return Me.copyActivityExpensesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityExpensesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivityExpensesSpecified() As Boolean
            Get
                Return Me.copyActivityExpensesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityExpensesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivityCodes() As Boolean
            Get
                Return Me.copyActivityCodesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityCodesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivityCodesSpecified() As Boolean
            Get
                Return Me.copyActivityCodesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityCodesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivityNotes() As Boolean
            Get
                Return Me.copyActivityNotesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityNotesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivityNotesSpecified() As Boolean
            Get
                Return Me.copyActivityNotesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityNotesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivitySteps() As Boolean
            Get
                Return Me.copyActivityStepsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityStepsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivityStepsSpecified() As Boolean
            Get
                Return Me.copyActivityStepsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityStepsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyPastPeriodActuals() As Boolean
            Get
                Return Me.copyPastPeriodActualsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyPastPeriodActualsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyPastPeriodActualsSpecified() As Boolean
            Get
                Return Me.copyPastPeriodActualsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyPastPeriodActualsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to the template-copy request. It holds one ObjectId read from the reply element of
    ''' that name and stays 0 when that element is absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CreateCopyAsTemplateResponse

        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same layout as CreateProjectFromTemplate plus CopyActualToPlannedValues, nineteen switches
    ''' in all. The two classes share no base type or code, so changing the switch set or its order
    ''' in one leaves the other untouched; both must be edited to stay consistent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CreateCopyAsTemplate

        Private objectIdField As Integer

        Private ePSObjectIdField As Integer

        Private copyRisksField As Boolean

        Private copyRisksFieldSpecified As Boolean

        Private copyIssuesThresholdsField As Boolean

        Private copyIssuesThresholdsFieldSpecified As Boolean

        Private copyReportsField As Boolean

        Private copyReportsFieldSpecified As Boolean

        Private copyProjectDocumentsField As Boolean

        Private copyProjectDocumentsFieldSpecified As Boolean

        Private copyFundingSourcesField As Boolean

        Private copyFundingSourcesFieldSpecified As Boolean

        Private copySummaryDataField As Boolean

        Private copySummaryDataFieldSpecified As Boolean

        Private copyProjectNotesField As Boolean

        Private copyProjectNotesFieldSpecified As Boolean

        ''' <summary>
        ''' The switch that only this request class has. It is declared between CopyProjectNotes and
        ''' CopyWBSMilestones, which fixes where its element lands in the serialized sequence.
        ''' </summary>
        Private copyActualToPlannedValuesField As Boolean

        ''' <summary>
        ''' Like every Specified field here it starts False, so CopyActualToPlannedValues is not
        ''' sent until this is set True.
        ''' </summary>
        Private copyActualToPlannedValuesFieldSpecified As Boolean

        Private copyWBSMilestonesField As Boolean

        Private copyWBSMilestonesFieldSpecified As Boolean

        Private copyActivitiesField As Boolean

        Private copyActivitiesFieldSpecified As Boolean

        Private copyHighLevelResourcePlanningField As Boolean

        Private copyHighLevelResourcePlanningFieldSpecified As Boolean

        Private copyResourceAndRoleAssignmentsField As Boolean

        Private copyResourceAndRoleAssignmentsFieldSpecified As Boolean

        Private copyRelationshipsField As Boolean

        Private copyRelationshipsFieldSpecified As Boolean

        Private copyOnlyBetweenCopiedActivitiesField As Boolean

        Private copyOnlyBetweenCopiedActivitiesFieldSpecified As Boolean

        Private copyActivityExpensesField As Boolean

        Private copyActivityExpensesFieldSpecified As Boolean

        Private copyActivityCodesField As Boolean

        Private copyActivityCodesFieldSpecified As Boolean

        Private copyActivityNotesField As Boolean

        Private copyActivityNotesFieldSpecified As Boolean

        Private copyActivityStepsField As Boolean

        Private copyActivityStepsFieldSpecified As Boolean

        Private copyPastPeriodActualsField As Boolean

        Private copyPastPeriodActualsFieldSpecified As Boolean

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EPSObjectId() As Integer
            Get
                Return Me.ePSObjectIdField
            End Get
            Set(ByVal value As Integer)
                Me.ePSObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyRisks() As Boolean
            Get
                Return Me.copyRisksField
            End Get
            Set(ByVal value As Boolean)
                Me.copyRisksField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyRisksSpecified() As Boolean
            Get
                Return Me.copyRisksFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyRisksFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyIssuesThresholds() As Boolean
            Get
                Return Me.copyIssuesThresholdsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyIssuesThresholdsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyIssuesThresholdsSpecified() As Boolean
            Get
                Return Me.copyIssuesThresholdsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyIssuesThresholdsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyReports() As Boolean
            Get
                Return Me.copyReportsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyReportsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyReportsSpecified() As Boolean
            Get
                Return Me.copyReportsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyReportsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyProjectDocuments() As Boolean
            Get
                Return Me.copyProjectDocumentsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyProjectDocumentsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyProjectDocumentsSpecified() As Boolean
            Get
                Return Me.copyProjectDocumentsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyProjectDocumentsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyFundingSources() As Boolean
            Get
                Return Me.copyFundingSourcesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyFundingSourcesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyFundingSourcesSpecified() As Boolean
            Get
                Return Me.copyFundingSourcesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyFundingSourcesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopySummaryData() As Boolean
            Get
                Return Me.copySummaryDataField
            End Get
            Set(ByVal value As Boolean)
                Me.copySummaryDataField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopySummaryDataSpecified() As Boolean
            Get
                Return Me.copySummaryDataFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copySummaryDataFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyProjectNotes() As Boolean
            Get
                Return Me.copyProjectNotesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyProjectNotesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyProjectNotesSpecified() As Boolean
            Get
                Return Me.copyProjectNotesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyProjectNotesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActualToPlannedValues() As Boolean
            Get
                Return Me.copyActualToPlannedValuesField
            End Get
            Set(ByVal value As Boolean)
                ' Assigning True here has no effect on the request unless
                ' CopyActualToPlannedValuesSpecified is also True.
                Me.copyActualToPlannedValuesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActualToPlannedValuesSpecified() As Boolean
            Get
                ' XmlIgnoreAttribute excludes this flag from the XML; its only role is to decide
                ' whether the CopyActualToPlannedValues element is written.
                Return Me.copyActualToPlannedValuesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActualToPlannedValuesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyWBSMilestones() As Boolean
            Get
                Return Me.copyWBSMilestonesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyWBSMilestonesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyWBSMilestonesSpecified() As Boolean
            Get
                Return Me.copyWBSMilestonesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyWBSMilestonesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivities() As Boolean
            Get
                Return Me.copyActivitiesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivitiesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivitiesSpecified() As Boolean
            Get
                Return Me.copyActivitiesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivitiesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyHighLevelResourcePlanning() As Boolean
            Get
                Return Me.copyHighLevelResourcePlanningField
            End Get
            Set(ByVal value As Boolean)
                Me.copyHighLevelResourcePlanningField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyHighLevelResourcePlanningSpecified() As Boolean
            Get
                Return Me.copyHighLevelResourcePlanningFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyHighLevelResourcePlanningFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyResourceAndRoleAssignments() As Boolean
            Get
                Return Me.copyResourceAndRoleAssignmentsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyResourceAndRoleAssignmentsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyResourceAndRoleAssignmentsSpecified() As Boolean
            Get
                Return Me.copyResourceAndRoleAssignmentsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyResourceAndRoleAssignmentsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyRelationships() As Boolean
            Get
                Return Me.copyRelationshipsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyRelationshipsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyRelationshipsSpecified() As Boolean
            Get
                Return Me.copyRelationshipsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyRelationshipsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyOnlyBetweenCopiedActivities() As Boolean
            Get
                Return Me.copyOnlyBetweenCopiedActivitiesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyOnlyBetweenCopiedActivitiesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyOnlyBetweenCopiedActivitiesSpecified() As Boolean
            Get
                Return Me.copyOnlyBetweenCopiedActivitiesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Setting this False after it was True withdraws the
                ' CopyOnlyBetweenCopiedActivities element, even though the value field keeps
                ' whatever was last assigned.
                Me.copyOnlyBetweenCopiedActivitiesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivityExpenses() As Boolean
            Get
                Return Me.copyActivityExpensesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityExpensesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivityExpensesSpecified() As Boolean
            Get
                Return Me.copyActivityExpensesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityExpensesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivityCodes() As Boolean
            Get
                Return Me.copyActivityCodesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityCodesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivityCodesSpecified() As Boolean
            Get
                Return Me.copyActivityCodesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityCodesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivityNotes() As Boolean
            Get
                Return Me.copyActivityNotesField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityNotesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivityNotesSpecified() As Boolean
            Get
                Return Me.copyActivityNotesFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityNotesFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyActivitySteps() As Boolean
            Get
                Return Me.copyActivityStepsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityStepsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyActivityStepsSpecified() As Boolean
            Get
                Return Me.copyActivityStepsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copyActivityStepsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CopyPastPeriodActuals() As Boolean
            Get
                Return Me.copyPastPeriodActualsField
            End Get
            Set(ByVal value As Boolean)
                Me.copyPastPeriodActualsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property CopyPastPeriodActualsSpecified() As Boolean
            Get
                Return Me.copyPastPeriodActualsFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' Final pair of this class. Because elements follow declaration order,
                ' CopyPastPeriodActuals, when sent, is the last element of the request.
                Me.copyPastPeriodActualsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Score is a plain Integer read from the reply. A missing Score element leaves 0, so 0 on its
    ''' own does not show whether the server sent a score.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CalculateProjectScoreResponse

        Private scoreField As Integer

        '''<remarks/>
        Public Property Score() As Integer
            Get
                Return Me.scoreField
            End Get
            Set(ByVal value As Integer)
                Me.scoreField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request that pairs one project ObjectId with any number of code type ObjectIds.
    ''' ProjectObjectId is always sent; the array contributes only as many elements as it has
    ''' entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CalculateProjectScore

        Private projectObjectIdField As Integer

        ''' <summary>
        ''' Holds Nothing until assigned. XmlElementAttribute makes each entry a repeated
        ''' ProjectCodeTypeObjectId element directly inside the request, with no wrapping array
        ''' element. For example, {12, 40} produces two such elements, 12 then 40, while Nothing or
        ''' an empty array produces none.
        ''' </summary>
        Private projectCodeTypeObjectIdField() As Integer

        '''<remarks/>
        Public Property ProjectObjectId() As Integer
            Get
                Return Me.projectObjectIdField
            End Get
            Set(ByVal value As Integer)
                Me.projectObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ProjectCodeTypeObjectId")> _
         Public Property ProjectCodeTypeObjectId() As Integer()
            Get
                ' Returns the stored array itself, so changing an entry through the returned
                ' reference changes what the next serialization sends.
                Return Me.projectCodeTypeObjectIdField
            End Get
            Set(ByVal value As Integer())
                ' Keeps the caller's array reference rather than a copy, so edits the caller makes
                ' to that array after assignment also reach the request.
                Me.projectCodeTypeObjectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The reply element here is BaselineProjectObjectId, not ObjectId as in the other replies. The
    ''' property name fixes that element name, so renaming the property would leave the value unread
    ''' at 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class ConvertProjectToBaselineResponse

        Private baselineProjectObjectIdField As Integer

        '''<remarks/>
        Public Property BaselineProjectObjectId() As Integer
            Get
                Return Me.baselineProjectObjectIdField
            End Get
            Set(ByVal value As Integer)
                Me.baselineProjectObjectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Two always-sent Integers, OriginalProjectObjectId then TargetProjectObjectId in declaration
    ''' order; a target that is never set goes out as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class ConvertProjectToBaseline

        Private originalProjectObjectIdField As Integer

        ''' <summary>
        ''' Same type as the original identifier, so swapping the two assignments compiles and sends
        ''' the identifiers in reversed roles.
        ''' </summary>
        Private targetProjectObjectIdField As Integer

        '''<remarks/>
        Public Property OriginalProjectObjectId() As Integer
            Get
                Return Me.originalProjectObjectIdField
            End Get
            Set(ByVal value As Integer)
                Me.originalProjectObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TargetProjectObjectId() As Integer
            Get
                Return Me.targetProjectObjectIdField
            End Get
            Set(ByVal value As Integer)
                Me.targetProjectObjectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One-ObjectId reply with the same members as CopyProjectAsBaselineResponse and
    ''' CopyProjectResponse. The types are distinct, so an instance of one cannot be passed where
    ''' another is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyProjectAsReflectionResponse

        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request whose only argument is ObjectId; it is always sent, and is 0 if never set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyProjectAsReflection

        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyProjectAsBaselineResponse

        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same single-argument content as CopyProjectAsReflection. The separate class gives this
    ''' request its own XML type name even though both carry only an ObjectId element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyProjectAsBaseline

        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply holding one ObjectId. The setter is public because XmlSerializer can fill only public
    ''' read/write members during deserialization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyProjectResponse

        Private objectIdField As Integer

        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set(ByVal value As Integer)
                Me.objectIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One project as the Project service reads it; the server fills in only the fields named in
    ''' the request.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class Project
        ''' <summary>
        ''' Not nullable, so when a reply omits ObjectId it reads as 0. The Integer? and
        ''' ProjectStatus? members below read as Nothing instead, which lets callers tell a field
        ''' that was not returned from one that came back with a value.
        ''' </summary>
        Public Property ObjectId As Integer
        ''' <summary>
        ''' A String reference that stays Nothing when the reply contains no Id element.
        ''' </summary>
        Public Property Id As String
        Public Property Name As String
        ''' <summary>
        ''' HasValue is False when the reply left this out. Check HasValue before reading .Value,
        ''' which throws InvalidOperationException when there is no value.
        ''' </summary>
        Public Property ParentEPSObjectId As Integer?
        ''' <summary>
        ''' Nothing here means no status came back; reading .Value without checking HasValue first
        ''' throws, as with ParentEPSObjectId.
        ''' </summary>
        Public Property Status As ProjectStatus?
    End Class

    ''' <summary>
    ''' Handler signature for a completion event: the sender object plus a
    ''' CopyBaselineCompletedEventArgs. This follows the .NET event pattern, so a method with
    ''' matching parameters can be attached with AddHandler or Handles.
    ''' </summary>
    Public Delegate Sub CopyBaselineCompletedEventHandler(ByVal sender As Object, ByVal e As CopyBaselineCompletedEventArgs)
    ''' <summary>
    ''' Each delegate fixes its own e type, so a method written for this one takes a
    ''' CopyProjectCompletedEventArgs as its second parameter.
    ''' </summary>
    Public Delegate Sub CopyProjectCompletedEventHandler(ByVal sender As Object, ByVal e As CopyProjectCompletedEventArgs)
    Public Delegate Sub CopyProjectAsBaselineCompletedEventHandler(ByVal sender As Object, ByVal e As CopyProjectAsBaselineCompletedEventArgs)
    Public Delegate Sub CopyProjectAsReflectionCompletedEventHandler(ByVal sender As Object, ByVal e As CopyProjectAsReflectionCompletedEventArgs)
    Public Delegate Sub ConvertProjectToBaselineCompletedEventHandler(ByVal sender As Object, ByVal e As ConvertProjectToBaselineCompletedEventArgs)
    ''' <summary>
    ''' Its e is CalculateProjectScoreCompletedEventArgs, a different type from the
    ''' CalculateProjectScoreResponse class above; the handler receives that argument object, not
    ''' the reply class itself.
    ''' </summary>
    Public Delegate Sub CalculateProjectScoreCompletedEventHandler(ByVal sender As Object, ByVal e As CalculateProjectScoreCompletedEventArgs)
    Public Delegate Sub CreateCopyAsTemplateCompletedEventHandler(ByVal sender As Object, ByVal e As CreateCopyAsTemplateCompletedEventArgs)
    ''' <summary>
    ''' Last of the eight delegates. All share the (sender As Object, e) shape and differ only in
    ''' the type of e.
    ''' </summary>
    Public Delegate Sub CopyWBSFromTemplateCompletedEventHandler(ByVal sender As Object, ByVal e As CopyWBSFromTemplateCompletedEventArgs)

End Namespace
