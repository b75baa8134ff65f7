' Defines the XML-serializable request and response messages for an activity web service, plus the
' completion arguments that the event-based asynchronous calls of its proxy hand back. Request
' classes (ReadActivities, ReadAllActivitiesByWBS, CopyActivity) hold plain fields behind
' properties, and XmlSerializer turns them into SOAP body elements in the service namespace set by
' each XmlTypeAttribute. Response classes carry the single value the service returns. Each
' CompletedEventArgs class receives the raw results array and error state when a call finishes,
' and its Result property rethrows any stored failure before casting the first result element to
' the operation's return type.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.Activity
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Partial Public Class ReadAllActivitiesByWBS
        
        ''' <summary>
        ''' An Integer has no Specified companion here, so XmlSerializer always emits this element;
        ''' if the caller never sets it, the request carries 0.
        ''' </summary>
        Private wBSObjectIdField As Integer
        
        ''' <summary>
        ''' Each requested column becomes its own repeated Field element because of the
        ''' XmlElementAttribute on the property; a Nothing or empty array produces no Field elements
        ''' at all.
        ''' </summary>
        Private fieldField() As ActivityFieldType
        
        ''' <summary>
        ''' Sent as element text exactly as given; XmlSerializer omits the element when the string
        ''' is Nothing, so Nothing and an empty string are not the same on the wire.
        ''' </summary>
        Private filterField As String
        
        ''' <summary>
        ''' Passed through without validation; like Filter, it is left out of the message when
        ''' Nothing.
        ''' </summary>
        Private orderByField As String
        
        Public Property WBSObjectId() As Integer
            Get
                Return Me.wBSObjectIdField
            End Get
            Set
                Me.wBSObjectIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElementAttribute without an array wrapper flattens the array, so Field = {A, B}
        ''' serializes as two sibling Field elements rather than one container holding two items.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Field")>  _
        Public Property Field() As ActivityFieldType()
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property Filter() As String
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
        
        Public Property OrderBy() As String
            Get
                Return Me.orderByField
            End Get
            Set
                Me.orderByField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Partial Public Class CopyActivityResponse
        
        ''' <summary>
        ''' Carries the identifier returned by the copy operation, which
        ''' CopyActivityCompletedEventArgs.Result exposes for asynchronous calls.
        ''' </summary>
        Private objectIdField As Integer
        
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set
                Me.objectIdField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Partial Public Class CopyActivity
        
        ''' <summary>
        ''' Identifies the activity to copy; as a value type without a Specified flag, it is always
        ''' serialized, and it is 0 when left unset.
        ''' </summary>
        Private objectIdField As Integer
        
        ''' <summary>
        ''' Serialized only when TargetProjectObjectIdSpecified is True; setting this value alone
        ''' does not put it in the request.
        ''' </summary>
        Private targetProjectObjectIdField As Integer
        
        ''' <summary>
        ''' Backing flag for the XmlSerializer "Specified" convention: False suppresses the matching
        ''' element on output, and on input the serializer sets it True when the element is present.
        ''' </summary>
        Private targetProjectObjectIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same pairing as the project target: the value is sent only when
        ''' targetWBSObjectIdFieldSpecified is True.
        ''' </summary>
        Private targetWBSObjectIdField As Integer
        
        Private targetWBSObjectIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' A reference type, so it needs no Specified flag; XmlSerializer omits it when Nothing and
        ''' emits it otherwise, even when it is empty.
        ''' </summary>
        Private targetActivityIdField As String
        
        ''' <summary>
        ''' Every copy option below is paired with a Specified flag, so each one has three states on
        ''' the wire: omitted, explicitly True, or explicitly False.
        ''' </summary>
        Private copyResourceAndRoleAssignmentsField As Boolean
        
        Private copyResourceAndRoleAssignmentsFieldSpecified As Boolean
        
        Private copyRelationshipsField As Boolean
        
        Private copyRelationshipsFieldSpecified As Boolean
        
        Private copyActivityCodesField As Boolean
        
        Private copyActivityCodesFieldSpecified As Boolean
        
        Private copyActivityNotesField As Boolean
        
        Private copyActivityNotesFieldSpecified As Boolean
        
        Private copyActivityExpensesField As Boolean
        
        Private copyActivityExpensesFieldSpecified As Boolean
        
        Private copyActivityStepsField As Boolean
        
        Private copyActivityStepsFieldSpecified As Boolean
        
        Private copyProjectDocumentsField As Boolean
        
        Private copyProjectDocumentsFieldSpecified As Boolean
        
        Private copyPastPeriodActualsField As Boolean
        
        Private copyPastPeriodActualsFieldSpecified As Boolean
        
        ''' <summary>
        ''' Source activity key for the copy request.
        ''' </summary>
        Public Property ObjectId() As Integer
            Get
                Return Me.objectIdField
            End Get
            Set
                Me.objectIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: TargetProjectObjectId = 42 with TargetProjectObjectIdSpecified left False sends
        ''' no target project element, and the 42 is silently dropped.
        ''' </summary>
        Public Property TargetProjectObjectId() As Integer
            Get
                Return Me.targetProjectObjectIdField
            End Get
            Set
                Me.targetProjectObjectIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; XmlSerializer still reads it by name to
        ''' decide whether TargetProjectObjectId is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TargetProjectObjectIdSpecified() As Boolean
            Get
                Return Me.targetProjectObjectIdFieldSpecified
            End Get
            Set
                Me.targetProjectObjectIdFieldSpecified = value
            End Set
        End Property
        
        Public Property TargetWBSObjectId() As Integer
            Get
                Return Me.targetWBSObjectIdField
            End Get
            Set
                Me.targetWBSObjectIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True alongside TargetWBSObjectId, or the target WBS is not transmitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TargetWBSObjectIdSpecified() As Boolean
            Get
                Return Me.targetWBSObjectIdFieldSpecified
            End Get
            Set
                Me.targetWBSObjectIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent whenever it is not Nothing; no companion flag is involved.
        ''' </summary>
        Public Property TargetActivityId() As String
            Get
                Return Me.targetActivityIdField
            End Get
            Set
                Me.targetActivityIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Changing this value does not mark it for sending;
        ''' CopyResourceAndRoleAssignmentsSpecified must also be True.
        ''' </summary>
        Public Property CopyResourceAndRoleAssignments() As Boolean
            Get
                Return Me.copyResourceAndRoleAssignmentsField
            End Get
            Set
                Me.copyResourceAndRoleAssignmentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: with CopyResourceAndRoleAssignments = False and this flag True, the request
        ''' contains an explicit False element; with this flag False, the element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyResourceAndRoleAssignmentsSpecified() As Boolean
            Get
                Return Me.copyResourceAndRoleAssignmentsFieldSpecified
            End Get
            Set
                Me.copyResourceAndRoleAssignmentsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only when CopyRelationshipsSpecified is True.
        ''' </summary>
        Public Property CopyRelationships() As Boolean
            Get
                Return Me.copyRelationshipsField
            End Get
            Set
                Me.copyRelationshipsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls whether CopyRelationships is emitted; a deserialized instance reports True here
        ''' only if the element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyRelationshipsSpecified() As Boolean
            Get
                Return Me.copyRelationshipsFieldSpecified
            End Get
            Set
                Me.copyRelationshipsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only when CopyActivityCodesSpecified is True.
        ''' </summary>
        Public Property CopyActivityCodes() As Boolean
            Get
                Return Me.copyActivityCodesField
            End Get
            Set
                Me.copyActivityCodesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivityCodesSpecified() As Boolean
            Get
                Return Me.copyActivityCodesFieldSpecified
            End Get
            Set
                Me.copyActivityCodesFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only when CopyActivityNotesSpecified is True.
        ''' </summary>
        Public Property CopyActivityNotes() As Boolean
            Get
                Return Me.copyActivityNotesField
            End Get
            Set
                Me.copyActivityNotesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivityNotesSpecified() As Boolean
            Get
                Return Me.copyActivityNotesFieldSpecified
            End Get
            Set
                Me.copyActivityNotesFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only when CopyActivityExpensesSpecified is True.
        ''' </summary>
        Public Property CopyActivityExpenses() As Boolean
            Get
                Return Me.copyActivityExpensesField
            End Get
            Set
                Me.copyActivityExpensesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivityExpensesSpecified() As Boolean
            Get
                Return Me.copyActivityExpensesFieldSpecified
            End Get
            Set
                Me.copyActivityExpensesFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only when CopyActivityStepsSpecified is True.
        ''' </summary>
        Public Property CopyActivitySteps() As Boolean
            Get
                Return Me.copyActivityStepsField
            End Get
            Set
                Me.copyActivityStepsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyActivityStepsSpecified() As Boolean
            Get
                Return Me.copyActivityStepsFieldSpecified
            End Get
            Set
                Me.copyActivityStepsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only when CopyProjectDocumentsSpecified is True.
        ''' </summary>
        Public Property CopyProjectDocuments() As Boolean
            Get
                Return Me.copyProjectDocumentsField
            End Get
            Set
                Me.copyProjectDocumentsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyProjectDocumentsSpecified() As Boolean
            Get
                Return Me.copyProjectDocumentsFieldSpecified
            End Get
            Set
                Me.copyProjectDocumentsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last option of the copy request; like the others, it depends on its Specified flag to be
        ''' serialized.
        ''' </summary>
        Public Property CopyPastPeriodActuals() As Boolean
            Get
                Return Me.copyPastPeriodActualsField
            End Get
            Set
                Me.copyPastPeriodActualsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnored flag that gates the CopyPastPeriodActuals element, following the same
        ''' convention as every other option in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CopyPastPeriodActualsSpecified() As Boolean
            Get
                Return Me.copyPastPeriodActualsFieldSpecified
            End Get
            Set
                Me.copyPastPeriodActualsFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Partial Public Class DeleteActivitiesResponse
        
        ''' <summary>
        ''' Boolean outcome of the delete call; it defaults to False when the response carried no
        ''' Return element.
        ''' </summary>
        Private returnField As Boolean
        
        ''' <summary>
        ''' Brackets escape the Return keyword so it can serve as a property name; the serialized
        ''' element name stays Return.
        ''' </summary>
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Partial Public Class UpdateActivitiesResponse
        
        ''' <summary>
        ''' Boolean outcome of the update call, read back by
        ''' UpdateActivitiesCompletedEventArgs.Result.
        ''' </summary>
        Private returnField As Boolean
        
        ''' <summary>
        ''' Bracketed for the same keyword reason as DeleteActivitiesResponse.Return.
        ''' </summary>
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/Activity/V1")>  _
    Partial Public Class ReadActivities
        
        ''' <summary>
        ''' Same request shape as ReadAllActivitiesByWBS without the WBS key, so the read is not
        ''' scoped to one WBS node.
        ''' </summary>
        Private fieldField() As ActivityFieldType
        
        Private filterField As String
        
        Private orderByField As String
        
        ''' <summary>
        ''' Flattened into repeated Field elements; leaving it Nothing sends no field list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Field")>  _
        Public Property Field() As ActivityFieldType()
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property Filter() As String
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
        
        Public Property OrderBy() As String
            Get
                Return Me.orderByField
            End Get
            Set
                Me.orderByField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CreateActivitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw return values of the finished call, stored as Object so one constructor shape serves
        ''' every operation; only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend so that only code in this assembly builds these arguments when an asynchronous
        ''' call completes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, the cancellation flag and the caller's user
            ' state, which RaiseExceptionIfNecessary and UserState rely on.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the Integer array produced by the create operation.
        ''' </summary>
        Public ReadOnly Property Result() As Integer()
            Get
                ' Throws if the call failed or was cancelled, so Result never hands back a value
                ' from an unsuccessful call; callers should check Error or Cancelled first to
                ' avoid the exception.
                Me.RaiseExceptionIfNecessary
                ' The cast is checked at run time, so a result of another type raises
                ' InvalidCastException here rather than when the event is raised.
                Return CType(Me.results(0),Integer())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ReadActivitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the read call's results; element 0 is the activity array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Activities returned by ReadActivities, after any stored error is rethrown.
        ''' </summary>
        Public ReadOnly Property Result() As Activity()
            Get
                ' Guards against reading results from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Activity())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateActivitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the update call's results; element 0 is the response object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Unwraps the UpdateActivitiesResponse, whose Return property carries the service's
        ''' Boolean outcome.
        ''' </summary>
        Public ReadOnly Property Result() As UpdateActivitiesResponse
            Get
                ' Raises the stored failure instead of returning a partial result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateActivitiesResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeleteActivitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the delete call's results; element 0 is the response object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Unwraps the DeleteActivitiesResponse, whose Return property carries the Boolean outcome.
        ''' </summary>
        Public ReadOnly Property Result() As DeleteActivitiesResponse
            Get
                ' Same guard as the other Result properties: an error or cancellation surfaces as
                ' an exception on access.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DeleteActivitiesResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CopyActivityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the copy call's results; element 0 is the CopyActivityResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The new identifier is read through Result.ObjectId once the call has succeeded.
        ''' </summary>
        Public ReadOnly Property Result() As CopyActivityResponse
            Get
                ' Prevents reading ObjectId from a copy that did not complete.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CopyActivityResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ReadAllActivitiesByWBSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the WBS-scoped read's results; element 0 is the activity array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same return type as ReadActivitiesCompletedEventArgs.Result, but filled from the
        ''' WBS-scoped read.
        ''' </summary>
        Public ReadOnly Property Result() As Activity()
            Get
                ' Rethrows the call's stored error, or signals cancellation, before the cast below
                ' runs.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Activity())
            End Get
        End Property
    End Class
    
End Namespace
