' Defines the XML message shapes exchanged with a project web service and the event-argument types
' that deliver results of its asynchronous calls. The request and response classes are plain
' holders: each public property reads and writes one private backing field, and XmlSerializer
' turns them into elements under the namespace named on each type. In CopyProject, each optional
' Boolean option travels with a companion Specified flag that XmlSerializer checks to decide
' whether the element is written at all, so a caller has to set both before the request is
' serialized. Each CompletedEventArgs class keeps the raw result array given to its constructor.
' When Result is read, it first rethrows any stored error or cancellation, then casts the array's
' first element to the type the caller expects.
Option Strict On
Option Explicit On


Namespace Primavera.WS.Project
    
    ''' <summary>
    ''' XmlSerializer writes this type's elements under the namespace given in XmlTypeAttribute, so
    ''' that string has to stay identical to the one the service reads for the element names to
    ''' match. DebuggerStepThrough makes the debugger step over these accessors, and Serializable
    ''' also allows runtime serialization of instances besides the XML form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyProject
        
        ''' <summary>
        ''' Unlike the Boolean options below, this Integer has no Specified partner, so
        ''' XmlSerializer always writes it; if it is never assigned, the request carries 0.
        ''' </summary>
        Private objectIdField As Integer
        
        ''' <summary>
        ''' Also has no Specified flag and is always serialized, so it goes out as 0 unless set;
        ''' nothing in this class checks that either id is nonzero or positive.
        ''' </summary>
        Private ePSObjectIdField As Integer
        
        ''' <summary>
        ''' Value half of a pair; copyRisksFieldSpecified below decides whether this value is sent
        ''' at all. A Boolean starts as False, so a new instance has the option off and also left
        ''' out of the request.
        ''' </summary>
        Private copyRisksField As Boolean
        
        ''' <summary>
        ''' Specified flags start False, so until a caller sets this to True the CopyRisks element
        ''' is omitted from the serialized request, whatever copyRisksField holds.
        ''' </summary>
        Private copyRisksFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same value/Specified pairing as the risks option. The two fields are independent, and
        ''' setting one never changes the other.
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
        
        Private copySummaryDataFieldSpecified As Boolean
        
        Private copyProjectNotesField As Boolean
        
        Private copyProjectNotesFieldSpecified As Boolean
        
        Private copyWBSMilestonesField As Boolean
        
        Private copyWBSMilestonesFieldSpecified As Boolean
        
        ''' <summary>
        ''' Each option from here on follows the same pairing. Sending only some options means
        ''' setting only their Specified flags, and every other element stays absent from the XML.
        ''' </summary>
        Private copyActivitiesField As Boolean
        
        Private copyActivitiesFieldSpecified As Boolean
        
        Private copyHighLevelResourcePlanningField As Boolean
        
        Private copyHighLevelResourcePlanningFieldSpecified As Boolean
        
        Private copyResourceAndRoleAssignmentsField As Boolean
        
        Private copyResourceAndRoleAssignmentsFieldSpecified As Boolean
        
        Private copyRelationshipsField As Boolean
        
        Private copyRelationshipsFieldSpecified As Boolean
        
        ''' <summary>
        ''' This option is an ordinary pair like the rest. Nothing in this class links it to any
        ''' other option, so any combination of values and Specified flags is accepted and sent as
        ''' set.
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
        ''' Last pair of the pattern. Adding a new option needs both fields and both properties, and
        ''' the Specified property needs XmlIgnoreAttribute so the flag is not written as an element
        ''' of its own.
        ''' </summary>
        Private copyPastPeriodActualsFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set
                ' No validation or change notification. Any Integer, including 0 or a negative
                ' value, is stored and later serialized as is.
                Me.objectIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EPSObjectId() As Integer
            Get
                Return Me.ePSObjectIdField
            End Get
            Set
                ' Stored unchecked, like ObjectId. Because neither id has a Specified flag, the
                ' two always appear together in the XML.
                Me.ePSObjectIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyRisks() As Boolean
            Get
                Return Me.copyRisksField
            End Get
            Set
                ' Setting CopyRisks does not touch CopyRisksSpecified. For example, CopyRisks =
                ' True alone leaves the Specified flag False, so the serialized request has no
                ' CopyRisks element and the True never reaches the service. Set CopyRisksSpecified
                ' = True as well.
                Me.copyRisksField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyRisksSpecified() As Boolean
            Get
                ' XmlSerializer reads this getter while writing the request to decide whether to
                ' emit the CopyRisks element. XmlIgnoreAttribute keeps the flag itself out of the
                ' XML.
                Return Me.copyRisksFieldSpecified
            End Get
            Set
                ' When XmlSerializer reads XML containing a CopyRisks element, it calls this
                ' setter with True. After deserialization the flag therefore tells a present False
                ' apart from one that was simply never sent.
                Me.copyRisksFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyIssuesThresholds() As Boolean
            Get
                Return Me.copyIssuesThresholdsField
            End Get
            Set
                ' Setting this to False still sends False only if CopyIssuesThresholdsSpecified is
                ' True. With the flag False, nothing is sent, which is not the same message as an
                ' explicit False.
                Me.copyIssuesThresholdsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyIssuesThresholdsSpecified() As Boolean
            Get
                Return Me.copyIssuesThresholdsFieldSpecified
            End Get
            Set
                ' Toggling this flag back to False after setting the value drops the element from
                ' the next serialization, while the stored value stays untouched.
                Me.copyIssuesThresholdsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyReports() As Boolean
            Get
                Return Me.copyReportsField
            End Get
            Set
                Me.copyReportsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyReportsSpecified() As Boolean
            Get
                Return Me.copyReportsFieldSpecified
            End Get
            Set
                Me.copyReportsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyProjectDocuments() As Boolean
            Get
                Return Me.copyProjectDocumentsField
            End Get
            Set
                Me.copyProjectDocumentsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyProjectDocumentsSpecified() As Boolean
            Get
                Return Me.copyProjectDocumentsFieldSpecified
            End Get
            Set
                Me.copyProjectDocumentsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyFundingSources() As Boolean
            Get
                Return Me.copyFundingSourcesField
            End Get
            Set
                Me.copyFundingSourcesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyFundingSourcesSpecified() As Boolean
            Get
                Return Me.copyFundingSourcesFieldSpecified
            End Get
            Set
                Me.copyFundingSourcesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopySummaryData() As Boolean
            Get
                Return Me.copySummaryDataField
            End Get
            Set
                Me.copySummaryDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopySummaryDataSpecified() As Boolean
            Get
                Return Me.copySummaryDataFieldSpecified
            End Get
            Set
                Me.copySummaryDataFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyProjectNotes() As Boolean
            Get
                Return Me.copyProjectNotesField
            End Get
            Set
                Me.copyProjectNotesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyProjectNotesSpecified() As Boolean
            Get
                Return Me.copyProjectNotesFieldSpecified
            End Get
            Set
                Me.copyProjectNotesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyWBSMilestones() As Boolean
            Get
                Return Me.copyWBSMilestonesField
            End Get
            Set
                Me.copyWBSMilestonesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyWBSMilestonesSpecified() As Boolean
            Get
                Return Me.copyWBSMilestonesFieldSpecified
            End Get
            Set
                Me.copyWBSMilestonesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyActivities() As Boolean
            Get
                Return Me.copyActivitiesField
            End Get
            Set
                ' Assigning a value here has no effect on the other activity-related options. Each
                ' one has to be set, and marked Specified, on its own.
                Me.copyActivitiesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivitiesSpecified() As Boolean
            Get
                Return Me.copyActivitiesFieldSpecified
            End Get
            Set
                ' Read by XmlSerializer at write time only, so the flag must be set before the
                ' request object is serialized. Changes made afterwards do not alter a message
                ' already written.
                Me.copyActivitiesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyHighLevelResourcePlanning() As Boolean
            Get
                Return Me.copyHighLevelResourcePlanningField
            End Get
            Set
                Me.copyHighLevelResourcePlanningField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyHighLevelResourcePlanningSpecified() As Boolean
            Get
                Return Me.copyHighLevelResourcePlanningFieldSpecified
            End Get
            Set
                Me.copyHighLevelResourcePlanningFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyResourceAndRoleAssignments() As Boolean
            Get
                Return Me.copyResourceAndRoleAssignmentsField
            End Get
            Set
                Me.copyResourceAndRoleAssignmentsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyResourceAndRoleAssignmentsSpecified() As Boolean
            Get
                Return Me.copyResourceAndRoleAssignmentsFieldSpecified
            End Get
            Set
                Me.copyResourceAndRoleAssignmentsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyRelationships() As Boolean
            Get
                Return Me.copyRelationshipsField
            End Get
            Set
                ' Plain setter with no coupling to any other property. The request carries exactly
                ' the combination of values and flags the caller left on the object.
                Me.copyRelationshipsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyRelationshipsSpecified() As Boolean
            Get
                Return Me.copyRelationshipsFieldSpecified
            End Get
            Set
                Me.copyRelationshipsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyOnlyBetweenCopiedActivities() As Boolean
            Get
                Return Me.copyOnlyBetweenCopiedActivitiesField
            End Get
            Set
                Me.copyOnlyBetweenCopiedActivitiesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyOnlyBetweenCopiedActivitiesSpecified() As Boolean
            Get
                Return Me.copyOnlyBetweenCopiedActivitiesFieldSpecified
            End Get
            Set
                ' Same Specified contract as the other options. False means the element is left
                ' out, True means the current value of CopyOnlyBetweenCopiedActivities is sent.
                Me.copyOnlyBetweenCopiedActivitiesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyActivityExpenses() As Boolean
            Get
                Return Me.copyActivityExpensesField
            End Get
            Set
                Me.copyActivityExpensesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivityExpensesSpecified() As Boolean
            Get
                Return Me.copyActivityExpensesFieldSpecified
            End Get
            Set
                Me.copyActivityExpensesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyActivityCodes() As Boolean
            Get
                Return Me.copyActivityCodesField
            End Get
            Set
                Me.copyActivityCodesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivityCodesSpecified() As Boolean
            Get
                Return Me.copyActivityCodesFieldSpecified
            End Get
            Set
                Me.copyActivityCodesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyActivityNotes() As Boolean
            Get
                Return Me.copyActivityNotesField
            End Get
            Set
                Me.copyActivityNotesField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivityNotesSpecified() As Boolean
            Get
                Return Me.copyActivityNotesFieldSpecified
            End Get
            Set
                Me.copyActivityNotesFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyActivitySteps() As Boolean
            Get
                Return Me.copyActivityStepsField
            End Get
            Set
                Me.copyActivityStepsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivityStepsSpecified() As Boolean
            Get
                Return Me.copyActivityStepsFieldSpecified
            End Get
            Set
                Me.copyActivityStepsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CopyPastPeriodActuals() As Boolean
            Get
                Return Me.copyPastPeriodActualsField
            End Get
            Set
                ' For the last option, as for the others, the value persists on the object between
                ' serializations, so reusing one instance for a second request resends every
                ' option still marked Specified.
                Me.copyPastPeriodActualsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyPastPeriodActualsSpecified() As Boolean
            Get
                Return Me.copyPastPeriodActualsFieldSpecified
            End Get
            Set
                ' Resetting every Specified flag to False is the way to reuse an instance for a
                ' request that sends none of the optional elements. Only ObjectId and EPSObjectId
                ' are then written.
                Me.copyPastPeriodActualsFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyBaselineResponse
        
        ''' <summary>
        ''' Filled by XmlSerializer from the response. If the element is absent, it keeps the
        ''' default 0, and with no Specified flag a caller cannot tell that apart from a real 0.
        ''' </summary>
        Private objectIdField As Integer
        
        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set
                ' The setter is public so XmlSerializer can populate it during deserialization.
                ' Callers can overwrite it too, since nothing here locks the value.
                Me.objectIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class CopyBaseline
        
        ''' <summary>
        ''' Has no Specified partner, so it is always written and defaults to 0 when unset.
        ''' </summary>
        Private objectIdField As Integer
        
        ''' <summary>
        ''' Always serialized alongside ObjectId. The two are independent Integers, and nothing here
        ''' checks that they differ or refer to existing records.
        ''' </summary>
        Private baselineObjectIdField As Integer
        
        '''<remarks/>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set
                Me.objectIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BaselineObjectId() As Integer
            Get
                Return Me.baselineObjectIdField
            End Get
            Set
                Me.baselineObjectIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class DeleteProjectsResponse
        
        ''' <summary>
        ''' The response's outcome flag. An absent element leaves it False, which cannot be told
        ''' apart from a False the service actually sent.
        ''' </summary>
        Private returnField As Boolean
        
        '''<remarks/>
        Public Property [Return]() As Boolean
            Get
                ' The brackets around Return only escape the Visual Basic keyword, so the property
                ' name, and the XML element XmlSerializer maps to it, is plain Return.
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class UpdateProjectsResponse
        
        ''' <summary>
        ''' Same layout as DeleteProjectsResponse. UpdateProjectsCompletedEventArgs.Result returns
        ''' an instance of this class rather than a bare Boolean, so handlers read Result.Return.
        ''' </summary>
        Private returnField As Boolean
        
        '''<remarks/>
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Project/V2")>  _
    Public Class ReadProjects
        
        ''' <summary>
        ''' XmlElementAttribute("Field") on the property makes XmlSerializer write each array entry
        ''' as its own Field element with no wrapping parent element. A Nothing array writes no
        ''' Field elements.
        ''' </summary>
        Private fieldField() As ProjectFieldType
        
        ''' <summary>
        ''' Sent verbatim, and nothing in this class parses or checks its syntax. A Nothing value is
        ''' left out of the request by XmlSerializer.
        ''' </summary>
        Private filterField As String
        
        ''' <summary>
        ''' Passed through unchanged like Filter. Ordering is whatever the service does with this
        ''' string, since no sorting happens on this side.
        ''' </summary>
        Private orderByField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Field")>  _
        Public Property Field() As ProjectFieldType()
            Get
                ' Returns the stored array reference itself. Changes a caller makes to the array
                ' elements are visible here and in any later serialization.
                Return Me.fieldField
            End Get
            Set
                ' Keeps the caller's array reference rather than a copy, so reusing or mutating
                ' that array before the request is serialized changes what is sent.
                Me.fieldField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Filter() As String
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrderBy() As String
            Get
                Return Me.orderByField
            End Get
            Set
                Me.orderByField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateProjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the outputs of the completed call exactly as passed to the constructor. Only
        ''' element 0 is ever read, by Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly, so event handlers receive instances but
        ''' cannot build them. Exception, cancelled and userState go to AsyncCompletedEventArgs,
        ''' which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base call comes first, as Visual Basic requires. It records the error and
            ' cancellation state that RaiseExceptionIfNecessary checks when Result is read.
            MyBase.New(exception, cancelled, userState)
            ' Stores the reference, not a copy of the array.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer()
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' the call failed, or an InvalidOperationException when it was cancelled. Result
                ' therefore never returns a value from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Option Strict forbids the implicit narrowing from Object, hence the explicit
                ' CType. If results(0) is Nothing the cast yields Nothing, and an element of any
                ' type other than Integer() throws InvalidCastException.
                Return CType(Me.results(0),Integer())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadProjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same storage as in the other CompletedEventArgs classes. The UserState passed alongside
        ''' is the token the caller supplied when starting the call, which lets one handler tell
        ''' overlapping calls apart.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As [Project]()
            Get
                ' Reading Result in a handler for a failed call throws at this line. Checking
                ' Error or Cancelled first lets a handler deal with failures without catching an
                ' exception.
                Me.RaiseExceptionIfNecessary
                ' Returns the array as stored, so a Nothing element comes back as Nothing rather
                ' than an empty array, and callers should test for it before iterating.
                Return CType(Me.results(0),[Project]())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateProjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UpdateProjectsResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Unlike the array results above, this returns the wrapper object, and the Boolean
                ' outcome sits in its Return property.
                Return CType(Me.results(0),UpdateProjectsResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteProjectsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Every CompletedEventArgs class repeats this constructor and differs only in the type
            ' Result casts to. A new one follows the same shape.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DeleteProjectsResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' A handler wanting the success flag reads Result.Return. Reading Result throws
                ' first if the call failed or was cancelled, so the flag is only reached on
                ' completion.
                Return CType(Me.results(0),DeleteProjectsResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CopyBaselineCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CopyBaselineResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' CopyBaselineResponse carries only ObjectId, so that Integer is the single value
                ' a handler gets out of this call.
                Return CType(Me.results(0),CopyBaselineResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CopyProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CopyProjectResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Same check-then-cast sequence. The cast succeeds only if the code that completed
                ' the call put a CopyProjectResponse, or Nothing, into the first slot of results.
                Return CType(Me.results(0),CopyProjectResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CopyProjectAsBaselineCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CopyProjectAsBaselineResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Type checking happens here rather than at construction, so a wrongly typed
                ' results array is not detected until a handler reads Result.
                Return CType(Me.results(0),CopyProjectAsBaselineResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CopyProjectAsReflectionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CopyProjectAsReflectionResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast yields the response object as it was deserialized. No copy is made, so
                ' handlers sharing this event argument see the same instance.
                Return CType(Me.results(0),CopyProjectAsReflectionResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConvertProjectToBaselineCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ConvertProjectToBaselineResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Errors surface in order: a stored exception or cancellation is raised first, and
                ' only then can the cast fail with InvalidCastException.
                Return CType(Me.results(0),ConvertProjectToBaselineResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CalculateProjectScoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CalculateProjectScoreResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' A cancelled call makes this getter throw InvalidOperationException before the
                ' cast is reached, even if results holds data.
                Return CType(Me.results(0),CalculateProjectScoreResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateCopyAsTemplateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CreateCopyAsTemplateResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Result may be read any number of times, and each read repeats the error check
                ' and the cast on the same stored element.
                Return CType(Me.results(0),CreateCopyAsTemplateResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateProjectFromTemplateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CreateProjectFromTemplateResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing here caches the cast value. Reading Result twice returns the same
                ' reference because results(0) does not change after construction.
                Return CType(Me.results(0),CreateProjectFromTemplateResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CopyWBSFromTemplateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CopyWBSFromTemplateResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Handlers that only need UserState or Error can read those base properties
                ' without triggering this check or the cast.
                Return CType(Me.results(0),CopyWBSFromTemplateResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PublishProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As PublishProjectResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' RaiseExceptionIfNecessary has to stay before the index. If the two were swapped,
                ' a failed or cancelled call would reach the cast and either return a value or
                ' fail with an index or cast error instead of raising the stored Error.
                Return CType(Me.results(0),PublishProjectResponse)
            End Get
        End Property
    End Class
    
End Namespace
