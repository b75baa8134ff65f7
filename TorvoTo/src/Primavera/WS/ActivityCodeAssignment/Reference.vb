' Defines the XML data shapes exchanged with a SOAP web service that creates, reads, updates and
' deletes activity code assignments, plus the argument types that deliver results of asynchronous
' calls. XmlSerializer maps each public property to a child element in the shared XML namespace,
' and value-type members carry a companion Specified flag that decides whether the element is
' written at all. Read requests carry field selectors with filter and ordering text, while create
' results and delete requests are pairs of an activity id and a code type id. Each completed-event
' argument class keeps the raw results array and, when read, rethrows any recorded error before
' casting its first slot.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.ActivityCodeAssignment
    
    ''' <summary>
    ''' One assignment record, used in both directions; every member is optional on the wire.
    ''' Strings are left out when Nothing, while numbers, Booleans, dates and the scope value are
    ''' left out unless their paired flag is True. This lets a caller send only the columns it means
    ''' to set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Public Class ActivityCodeAssignment
        
        Private activityCodeDescriptionField As String
        
        ''' <summary>
        ''' An Integer cannot be Nothing, so 0 is ambiguous on its own; the Specified field beside
        ''' it records whether the value is real. Example: ActivityCodeObjectId = 0 with the flag
        ''' False writes no element, while the same 0 with the flag True writes the element
        ''' containing 0.
        ''' </summary>
        Private activityCodeObjectIdField As Integer
        
        Private activityCodeObjectIdFieldSpecified As Boolean
        
        Private activityCodeTypeNameField As String
        
        Private activityCodeTypeObjectIdField As Integer
        
        Private activityCodeTypeObjectIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Defaults to its zero value when never set, so, as with the integers, only its Specified
        ''' flag tells XmlSerializer whether to emit it.
        ''' </summary>
        Private activityCodeTypeScopeField As ActivityCodeAssignmentActivityCodeTypeScope
        
        Private activityCodeTypeScopeFieldSpecified As Boolean
        
        Private activityCodeValueField As String
        
        Private activityIdField As String
        
        Private activityNameField As String
        
        Private activityObjectIdField As Integer
        
        Private activityObjectIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Dates and the project and WBS ids combine Nullable with a Specified flag, which gives
        ''' three states. A False flag omits the element, a True flag with a value writes it, and a
        ''' True flag with Nothing writes an explicit nil element because the property is marked
        ''' IsNullable.
        ''' </summary>
        Private createDateField As System.Nullable(Of Date)
        
        Private createDateFieldSpecified As Boolean
        
        Private createUserField As String
        
        ''' <summary>
        ''' The Boolean members need Specified companions because False is both the default and a
        ''' real answer. Without a companion, XmlSerializer would always write the element and send
        ''' False for values the caller never set.
        ''' </summary>
        Private isBaselineField As Boolean
        
        Private isBaselineFieldSpecified As Boolean
        
        Private isTemplateField As Boolean
        
        Private isTemplateFieldSpecified As Boolean
        
        Private lastUpdateDateField As System.Nullable(Of Date)
        
        Private lastUpdateDateFieldSpecified As Boolean
        
        Private lastUpdateUserField As String
        
        Private projectIdField As String
        
        Private projectObjectIdField As System.Nullable(Of Integer)
        
        Private projectObjectIdFieldSpecified As Boolean
        
        Private wBSObjectIdField As System.Nullable(Of Integer)
        
        Private wBSObjectIdFieldSpecified As Boolean
        
        Public Property ActivityCodeDescription() As String
            Get
                Return Me.activityCodeDescriptionField
            End Get
            Set
                Me.activityCodeDescriptionField = value
            End Set
        End Property
        
        Public Property ActivityCodeObjectId() As Integer
            Get
                Return Me.activityCodeObjectIdField
            End Get
            Set
                Me.activityCodeObjectIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still finds it by naming
        ''' convention before writing ActivityCodeObjectId, and it sets the flag to True when that
        ''' element appears in incoming XML. Setting ActivityCodeObjectId does not touch this flag,
        ''' so a caller must set both.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ActivityCodeObjectIdSpecified() As Boolean
            Get
                Return Me.activityCodeObjectIdFieldSpecified
            End Get
            Set
                Me.activityCodeObjectIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' String members have no flag: a Nothing value is simply omitted, while an empty string
        ''' writes an empty element, so the two are not interchangeable.
        ''' </summary>
        Public Property ActivityCodeTypeName() As String
            Get
                Return Me.activityCodeTypeNameField
            End Get
            Set
                Me.activityCodeTypeNameField = value
            End Set
        End Property
        
        Public Property ActivityCodeTypeObjectId() As Integer
            Get
                Return Me.activityCodeTypeObjectIdField
            End Get
            Set
                Me.activityCodeTypeObjectIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ActivityCodeTypeObjectIdSpecified() As Boolean
            Get
                Return Me.activityCodeTypeObjectIdFieldSpecified
            End Get
            Set
                Me.activityCodeTypeObjectIdFieldSpecified = value
            End Set
        End Property
        
        Public Property ActivityCodeTypeScope() As ActivityCodeAssignmentActivityCodeTypeScope
            Get
                Return Me.activityCodeTypeScopeField
            End Get
            Set
                Me.activityCodeTypeScopeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ActivityCodeTypeScopeSpecified() As Boolean
            Get
                Return Me.activityCodeTypeScopeFieldSpecified
            End Get
            Set
                Me.activityCodeTypeScopeFieldSpecified = value
            End Set
        End Property
        
        Public Property ActivityCodeValue() As String
            Get
                Return Me.activityCodeValueField
            End Get
            Set
                Me.activityCodeValueField = value
            End Set
        End Property
        
        Public Property ActivityId() As String
            Get
                Return Me.activityIdField
            End Get
            Set
                Me.activityIdField = value
            End Set
        End Property
        
        Public Property ActivityName() As String
            Get
                Return Me.activityNameField
            End Get
            Set
                Me.activityNameField = value
            End Set
        End Property
        
        Public Property ActivityObjectId() As Integer
            Get
                Return Me.activityObjectIdField
            End Get
            Set
                Me.activityObjectIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ActivityObjectIdSpecified() As Boolean
            Get
                Return Me.activityObjectIdFieldSpecified
            End Get
            Set
                Me.activityObjectIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable lets Nothing travel as an element marked nil rather than vanishing, but only
        ''' when CreateDateSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property CreateDate() As System.Nullable(Of Date)
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When False, CreateDate is skipped on output even if it holds a date.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CreateDateSpecified() As Boolean
            Get
                Return Me.createDateFieldSpecified
            End Get
            Set
                Me.createDateFieldSpecified = value
            End Set
        End Property
        
        Public Property CreateUser() As String
            Get
                Return Me.createUserField
            End Get
            Set
                Me.createUserField = value
            End Set
        End Property
        
        Public Property IsBaseline() As Boolean
            Get
                Return Me.isBaselineField
            End Get
            Set
                Me.isBaselineField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsBaselineSpecified() As Boolean
            Get
                Return Me.isBaselineFieldSpecified
            End Get
            Set
                Me.isBaselineFieldSpecified = value
            End Set
        End Property
        
        Public Property IsTemplate() As Boolean
            Get
                Return Me.isTemplateField
            End Get
            Set
                Me.isTemplateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsTemplateSpecified() As Boolean
            Get
                Return Me.isTemplateFieldSpecified
            End Get
            Set
                Me.isTemplateFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property LastUpdateDate() As System.Nullable(Of Date)
            Get
                Return Me.lastUpdateDateField
            End Get
            Set
                Me.lastUpdateDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LastUpdateDateSpecified() As Boolean
            Get
                Return Me.lastUpdateDateFieldSpecified
            End Get
            Set
                Me.lastUpdateDateFieldSpecified = value
            End Set
        End Property
        
        Public Property LastUpdateUser() As String
            Get
                Return Me.lastUpdateUserField
            End Get
            Set
                Me.lastUpdateUserField = value
            End Set
        End Property
        
        Public Property ProjectId() As String
            Get
                Return Me.projectIdField
            End Get
            Set
                Me.projectIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike ActivityObjectId, this id is Nullable. A request can set ProjectObjectIdSpecified
        ''' to True and leave the value Nothing to send an explicit nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property ProjectObjectId() As System.Nullable(Of Integer)
            Get
                Return Me.projectObjectIdField
            End Get
            Set
                Me.projectObjectIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProjectObjectIdSpecified() As Boolean
            Get
                Return Me.projectObjectIdFieldSpecified
            End Get
            Set
                Me.projectObjectIdFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property WBSObjectId() As System.Nullable(Of Integer)
            Get
                Return Me.wBSObjectIdField
            End Get
            Set
                Me.wBSObjectIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WBSObjectIdSpecified() As Boolean
            Get
                Return Me.wBSObjectIdFieldSpecified
            End Get
            Set
                Me.wBSObjectIdFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response body of the delete operation; its only content is the Boolean result element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Public Class DeleteActivityCodeAssignmentsResponse
        
        Private returnField As Boolean
        
        ''' <summary>
        ''' Square brackets escape the Visual Basic keyword Return so it can serve as the property
        ''' and element name. With no Specified flag it is always written, and when the element is
        ''' missing on read the field keeps its default of False.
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
    
    ''' <summary>
    ''' Response body of the update operation, shaped like the delete response but kept as a
    ''' distinct type so each operation maps to its own XML type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Public Class UpdateActivityCodeAssignmentsResponse
        
        Private returnField As Boolean
        
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request body for a read: the caller chooses which columns come back and passes filter and
    ''' ordering expressions through as plain text, with no checking in this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Public Class ReadActivityCodeAssignments
        
        Private fieldField() As ActivityCodeAssignmentFieldType
        
        Private filterField As String
        
        Private orderByField As String
        
        ''' <summary>
        ''' Naming the element Field with no array wrapper writes one Field element per array entry
        ''' directly inside the request; an empty or Nothing array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Field")>  _
        Public Property Field() As ActivityCodeAssignmentFieldType()
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent verbatim; a Nothing value omits the element entirely, and OrderBy follows the same
        ''' rule.
        ''' </summary>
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
    
    ''' <summary>
    ''' Pair of integers returned for each created assignment: the activity id and the code type id
    ''' together. AnonymousType means the schema declares this shape inline inside its element
    ''' rather than as a named type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Public Class CreateActivityCodeAssignmentsResponseObjectId
        
        ''' <summary>
        ''' Both ids are plain Integers with no Specified flag, so both are always written and stay
        ''' 0 when absent from incoming XML.
        ''' </summary>
        Private activityObjectIdField As Integer
        
        Private activityCodeTypeObjectIdField As Integer
        
        Public Property ActivityObjectId() As Integer
            Get
                Return Me.activityObjectIdField
            End Get
            Set
                Me.activityObjectIdField = value
            End Set
        End Property
        
        Public Property ActivityCodeTypeObjectId() As Integer
            Get
                Return Me.activityCodeTypeObjectIdField
            End Get
            Set
                Me.activityCodeTypeObjectIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same two-integer shape as the create result, used as delete input; both ids are always
    ''' written, so an id left unset is sent as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Public Class DeleteActivityCodeAssignmentsObjectId
        
        Private activityObjectIdField As Integer
        
        Private activityCodeTypeObjectIdField As Integer
        
        Public Property ActivityObjectId() As Integer
            Get
                Return Me.activityObjectIdField
            End Get
            Set
                Me.activityObjectIdField = value
            End Set
        End Property
        
        Public Property ActivityCodeTypeObjectId() As Integer
            Get
                Return Me.activityCodeTypeObjectIdField
            End Get
            Set
                Me.activityCodeTypeObjectIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous create call to its completion handler, inheriting
    ''' error, cancellation and user-state reporting from AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateActivityCodeAssignmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw results slots supplied at construction; this class reads only index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend keeps construction inside this assembly. The array reference is stored, not
        ''' copied, so later changes to the caller's array show through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result after a failed or cancelled call throws instead of returning data, so a
        ''' handler should check Error and Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As CreateActivityCodeAssignmentsResponseObjectId()
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' an error was recorded, otherwise an InvalidOperationException when Cancelled is
                ' True.
                Me.RaiseExceptionIfNecessary
                ' Casts slot 0 to the array of id pairs. A Nothing slot yields Nothing, an object
                ' of another type makes CType throw InvalidCastException, and an empty results
                ' array raises IndexOutOfRangeException.
                Return CType(Me.results(0),CreateActivityCodeAssignmentsResponseObjectId())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern for read results: after the error check, slot 0 is returned as an array of full
    ''' assignment records, one per assignment sent back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadActivityCodeAssignmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ActivityCodeAssignment()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ActivityCodeAssignment())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Update completion arguments; unlike create and read, Result is a single response object
    ''' whose Return property holds the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateActivityCodeAssignmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As UpdateActivityCodeAssignmentsResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpdateActivityCodeAssignmentsResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Delete completion arguments, mirroring the update case with a
    ''' DeleteActivityCodeAssignmentsResponse expected in slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteActivityCodeAssignmentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A Nothing result means slot 0 held Nothing, which is not the same as a response whose
        ''' Return is False.
        ''' </summary>
        Public ReadOnly Property Result() As DeleteActivityCodeAssignmentsResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),DeleteActivityCodeAssignmentsResponse)
            End Get
        End Property
    End Class
    
End Namespace
