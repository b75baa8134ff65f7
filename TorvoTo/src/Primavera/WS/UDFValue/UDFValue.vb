' Defines the XML-serializable record and message types for the UDF value web service, plus the
' event-argument types that deliver results of asynchronous calls. UDFValue carries one value
' record, ReadUDFValues and ReadCalculatedUDFValues describe read requests, the two ObjectId
' classes pair a UDF type id with a foreign object id, and the two Response classes each carry one
' Boolean outcome. Most value-type members have an XmlIgnore'd companion Specified flag that
' decides whether XmlSerializer writes the element at all. Each CompletedEventArgs class keeps the
' raw results array and, when Result is read, rethrows any failure before casting the first
' element.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.UDFValue

    ''' <summary>
    ''' Serializable allows runtime serialization of instances, and DebuggerStepThrough makes the
    ''' debugger step over these trivial accessors. The XmlType namespace puts the type's child
    ''' elements in the service's UDFValue namespace; if that URI changes, XmlSerializer no longer
    ''' matches the service's elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> _
    Public Class UDFValue

        ''' <summary>
        ''' String members have no Specified companion: XmlSerializer leaves the element out when
        ''' the value is Nothing and writes it for any other value.
        ''' </summary>
        Private codeValueField As String

        ''' <summary>
        ''' Each value and its flag work as a pair. XmlSerializer writes ConditionalIndicator only
        ''' when ConditionalIndicatorSpecified is True, and it sets the flag to True itself when it
        ''' reads the element from a response.
        ''' </summary>
        Private conditionalIndicatorField As System.Nullable(Of Integer)

        ''' <summary>
        ''' Starts as False, so a newly built UDFValue sends none of its optional value-type
        ''' elements until the caller sets the matching flags.
        ''' </summary>
        Private conditionalIndicatorFieldSpecified As Boolean

        ''' <summary>
        ''' With Cost = 12.5 and CostSpecified False, no Cost element is sent. With CostSpecified
        ''' True and Cost = 12.5, the element holds 12.5. With CostSpecified True and Cost =
        ''' Nothing, the element is written with xsi:nil because of IsNullable.
        ''' </summary>
        Private costField As System.Nullable(Of Double)

        Private costFieldSpecified As Boolean

        ''' <summary>
        ''' The dates are Nullable, so a nil element from the service becomes Nothing rather than
        ''' Date.MinValue.
        ''' </summary>
        Private createDateField As System.Nullable(Of Date)

        Private createDateFieldSpecified As Boolean

        Private createUserField As String

        Private descriptionField As String

        ''' <summary>
        ''' Double, Integer, Cost, Text, CodeValue and the dates are separate slots. Nothing in this
        ''' class keeps them consistent with UDFTypeDataType, so a caller can fill several at once
        ''' and every filled, flagged slot is sent.
        ''' </summary>
        Private doubleField As System.Nullable(Of Double)

        Private doubleFieldSpecified As Boolean

        Private finishDateField As System.Nullable(Of Date)

        Private finishDateFieldSpecified As Boolean

        ''' <summary>
        ''' This is a plain Integer, not Nullable, so its default of 0 looks the same as a real id.
        ''' ForeignObjectIdSpecified alone decides whether the element is written.
        ''' </summary>
        Private foreignObjectIdField As Integer

        Private foreignObjectIdFieldSpecified As Boolean

        ''' <summary>
        ''' Starts at the enum's zero value. Without IndicatorSpecified set, that default never
        ''' reaches the XML.
        ''' </summary>
        Private indicatorField As UDFValueIndicator

        Private indicatorFieldSpecified As Boolean

        Private integerField As System.Nullable(Of Integer)

        Private integerFieldSpecified As Boolean

        ''' <summary>
        ''' IsBaseline is Nullable(Of Boolean), so once IsBaselineSpecified is True it can send
        ''' True, False, or a nil element.
        ''' </summary>
        Private isBaselineField As System.Nullable(Of Boolean)

        Private isBaselineFieldSpecified As Boolean

        ''' <summary>
        ''' IsTemplate is a plain Boolean, unlike the Nullable IsBaseline. False is sent only when
        ''' IsTemplateSpecified is True; otherwise the element is missing rather than False.
        ''' </summary>
        Private isTemplateField As Boolean

        Private isTemplateFieldSpecified As Boolean

        Private isUDFTypeCalculatedField As System.Nullable(Of Boolean)

        Private isUDFTypeCalculatedFieldSpecified As Boolean

        Private isUDFTypeConditionalField As System.Nullable(Of Boolean)

        Private isUDFTypeConditionalFieldSpecified As Boolean

        Private lastUpdateDateField As System.Nullable(Of Date)

        Private lastUpdateDateFieldSpecified As Boolean

        Private lastUpdateUserField As String

        ''' <summary>
        ''' ProjectObjectId is Nullable with a flag here, whereas the calculated-value record
        ''' further down declares it as a plain Integer that is always written.
        ''' </summary>
        Private projectObjectIdField As System.Nullable(Of Integer)

        Private projectObjectIdFieldSpecified As Boolean

        Private startDateField As System.Nullable(Of Date)

        Private startDateFieldSpecified As Boolean

        ''' <summary>
        ''' Like the other String members, Text is written whenever it is not Nothing; no flag is
        ''' needed because Nothing already means absent.
        ''' </summary>
        Private textField As String

        Private uDFCodeObjectIdField As System.Nullable(Of Integer)

        Private uDFCodeObjectIdFieldSpecified As Boolean

        ''' <summary>
        ''' UDFTypeDataType and UDFTypeSubjectArea are enum-typed. Once their Specified flag is set,
        ''' XmlSerializer writes the XML name of the chosen member, not its numeric value.
        ''' </summary>
        Private uDFTypeDataTypeField As UDFValueUDFTypeDataType

        Private uDFTypeDataTypeFieldSpecified As Boolean

        ''' <summary>
        ''' With UDFTypeObjectIdSpecified False, this element is left out entirely, even when a
        ''' non-zero id has been assigned.
        ''' </summary>
        Private uDFTypeObjectIdField As Integer

        Private uDFTypeObjectIdFieldSpecified As Boolean

        Private uDFTypeSubjectAreaField As UDFValueUDFTypeSubjectArea

        Private uDFTypeSubjectAreaFieldSpecified As Boolean

        ''' <summary>
        ''' The last member is a String, so it has no flag.
        ''' </summary>
        Private uDFTypeTitleField As String

        '''<remarks/>
        Public Property CodeValue() As String
            Get
                ' The accessors only store and return values, with no validation. Whatever value
                ' and flag combination the caller sets is serialized as it stands.
                Return Me.codeValueField
            End Get
            Set(value As String)
                Me.codeValueField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property ConditionalIndicator() As System.Nullable(Of Integer)
            Get
                Return Me.conditionalIndicatorField
            End Get
            Set(value As System.Nullable(Of Integer))
                Me.conditionalIndicatorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ConditionalIndicatorSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself from appearing as an element. XmlSerializer
                ' still reads it because its name is the member name followed by Specified.
                Return Me.conditionalIndicatorFieldSpecified
            End Get
            Set(value As Boolean)
                ' Setting this to False after a read suppresses the element on the next write,
                ' even though ConditionalIndicator still holds the value that was read.
                Me.conditionalIndicatorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property Cost() As System.Nullable(Of Double)
            Get
                Return Me.costField
            End Get
            Set(value As System.Nullable(Of Double))
                Me.costField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CostSpecified() As Boolean
            Get
                Return Me.costFieldSpecified
            End Get
            Set(value As Boolean)
                ' A caller sending a cost must set CostSpecified to True explicitly; assigning
                ' Cost alone leaves the flag False and the cost unsent.
                Me.costFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property CreateDate() As System.Nullable(Of Date)
            Get
                Return Me.createDateField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.createDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CreateDateSpecified() As Boolean
            Get
                Return Me.createDateFieldSpecified
            End Get
            Set(value As Boolean)
                Me.createDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CreateUser() As String
            Get
                Return Me.createUserField
            End Get
            Set(value As String)
                Me.createUserField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(value As String)
                Me.descriptionField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property [Double]() As System.Nullable(Of Double)
            Get
                ' Double is bracketed because it is a VB keyword; the element name is still
                ' Double.
                Return Me.doubleField
            End Get
            Set(value As System.Nullable(Of Double))
                Me.doubleField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property DoubleSpecified() As Boolean
            Get
                Return Me.doubleFieldSpecified
            End Get
            Set(value As Boolean)
                Me.doubleFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property FinishDate() As System.Nullable(Of Date)
            Get
                Return Me.finishDateField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.finishDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property FinishDateSpecified() As Boolean
            Get
                Return Me.finishDateFieldSpecified
            End Get
            Set(value As Boolean)
                Me.finishDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property ForeignObjectId() As Integer
            Get
                ' If the response contained this element, the record comes back with
                ' ForeignObjectIdSpecified True. Passing that record back into a request therefore
                ' resends the id unless the flag is cleared.
                Return Me.foreignObjectIdField
            End Get
            Set(value As Integer)
                Me.foreignObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ForeignObjectIdSpecified() As Boolean
            Get
                Return Me.foreignObjectIdFieldSpecified
            End Get
            Set(value As Boolean)
                Me.foreignObjectIdFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Indicator() As UDFValueIndicator
            Get
                Return Me.indicatorField
            End Get
            Set(value As UDFValueIndicator)
                Me.indicatorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IndicatorSpecified() As Boolean
            Get
                Return Me.indicatorFieldSpecified
            End Get
            Set(value As Boolean)
                Me.indicatorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property [Integer]() As System.Nullable(Of Integer)
            Get
                ' Integer is bracketed because it is a keyword; the element is still named
                ' Integer.
                Return Me.integerField
            End Get
            Set(value As System.Nullable(Of Integer))
                Me.integerField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IntegerSpecified() As Boolean
            Get
                Return Me.integerFieldSpecified
            End Get
            Set(value As Boolean)
                Me.integerFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property IsBaseline() As System.Nullable(Of Boolean)
            Get
                Return Me.isBaselineField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.isBaselineField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsBaselineSpecified() As Boolean
            Get
                Return Me.isBaselineFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isBaselineFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property IsTemplate() As Boolean
            Get
                Return Me.isTemplateField
            End Get
            Set(value As Boolean)
                ' The setter stores the value only and leaves IsTemplateSpecified untouched, so
                ' assigning True here sends nothing until the flag is also set.
                Me.isTemplateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsTemplateSpecified() As Boolean
            Get
                Return Me.isTemplateFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isTemplateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property IsUDFTypeCalculated() As System.Nullable(Of Boolean)
            Get
                Return Me.isUDFTypeCalculatedField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.isUDFTypeCalculatedField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsUDFTypeCalculatedSpecified() As Boolean
            Get
                Return Me.isUDFTypeCalculatedFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isUDFTypeCalculatedFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property IsUDFTypeConditional() As System.Nullable(Of Boolean)
            Get
                Return Me.isUDFTypeConditionalField
            End Get
            Set(value As System.Nullable(Of Boolean))
                Me.isUDFTypeConditionalField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsUDFTypeConditionalSpecified() As Boolean
            Get
                Return Me.isUDFTypeConditionalFieldSpecified
            End Get
            Set(value As Boolean)
                Me.isUDFTypeConditionalFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property LastUpdateDate() As System.Nullable(Of Date)
            Get
                Return Me.lastUpdateDateField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.lastUpdateDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property LastUpdateDateSpecified() As Boolean
            Get
                Return Me.lastUpdateDateFieldSpecified
            End Get
            Set(value As Boolean)
                Me.lastUpdateDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property LastUpdateUser() As String
            Get
                Return Me.lastUpdateUserField
            End Get
            Set(value As String)
                Me.lastUpdateUserField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property ProjectObjectId() As System.Nullable(Of Integer)
            Get
                Return Me.projectObjectIdField
            End Get
            Set(value As System.Nullable(Of Integer))
                Me.projectObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ProjectObjectIdSpecified() As Boolean
            Get
                ' Clearing this flag is the only way to leave ProjectObjectId out of the XML.
                ' Setting ProjectObjectId to Nothing while the flag is True still writes a nil
                ' element.
                Return Me.projectObjectIdFieldSpecified
            End Get
            Set(value As Boolean)
                Me.projectObjectIdFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property StartDate() As System.Nullable(Of Date)
            Get
                Return Me.startDateField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.startDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property StartDateSpecified() As Boolean
            Get
                Return Me.startDateFieldSpecified
            End Get
            Set(value As Boolean)
                Me.startDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Text() As String
            Get
                ' Returns the stored reference; Nothing here means the element was absent from the
                ' response or was never assigned.
                Return Me.textField
            End Get
            Set(value As String)
                Me.textField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property UDFCodeObjectId() As System.Nullable(Of Integer)
            Get
                Return Me.uDFCodeObjectIdField
            End Get
            Set(value As System.Nullable(Of Integer))
                Me.uDFCodeObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UDFCodeObjectIdSpecified() As Boolean
            Get
                Return Me.uDFCodeObjectIdFieldSpecified
            End Get
            Set(value As Boolean)
                Me.uDFCodeObjectIdFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property UDFTypeDataType() As UDFValueUDFTypeDataType
            Get
                Return Me.uDFTypeDataTypeField
            End Get
            Set(value As UDFValueUDFTypeDataType)
                Me.uDFTypeDataTypeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UDFTypeDataTypeSpecified() As Boolean
            Get
                Return Me.uDFTypeDataTypeFieldSpecified
            End Get
            Set(value As Boolean)
                ' When a read response lacks the UDFTypeDataType element, this stays False and
                ' UDFTypeDataType keeps the enum's zero value, which does not mean the service
                ' sent it.
                Me.uDFTypeDataTypeFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property UDFTypeObjectId() As Integer
            Get
                Return Me.uDFTypeObjectIdField
            End Get
            Set(value As Integer)
                Me.uDFTypeObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UDFTypeObjectIdSpecified() As Boolean
            Get
                Return Me.uDFTypeObjectIdFieldSpecified
            End Get
            Set(value As Boolean)
                Me.uDFTypeObjectIdFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property UDFTypeSubjectArea() As UDFValueUDFTypeSubjectArea
            Get
                Return Me.uDFTypeSubjectAreaField
            End Get
            Set(value As UDFValueUDFTypeSubjectArea)
                Me.uDFTypeSubjectAreaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UDFTypeSubjectAreaSpecified() As Boolean
            Get
                Return Me.uDFTypeSubjectAreaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.uDFTypeSubjectAreaFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property UDFTypeTitle() As String
            Get
                Return Me.uDFTypeTitleField
            End Get
            Set(value As String)
                Me.uDFTypeTitleField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> _
    Public Class ReadCalculatedUDFValues

        ''' <summary>
        ''' Each of the three arrays maps to repeated sibling elements with no wrapping element,
        ''' because XmlElement is used rather than XmlArray. A three-entry Field array produces
        ''' three Field elements, and a Nothing array writes none.
        ''' </summary>
        Private fieldField() As CalculatedUDFValueFieldType

        ''' <summary>
        ''' UDFTypeObjectId and ProjectObjectId are separate Integer arrays. Their lengths are
        ''' independent of each other and of Field, and nothing here pairs entries by index.
        ''' </summary>
        Private uDFTypeObjectIdField() As Integer

        Private projectObjectIdField() As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Field")> _
        Public Property Field() As CalculatedUDFValueFieldType()
            Get
                ' Returns the stored array itself, so changes made through the returned reference
                ' alter what will be serialized.
                Return Me.fieldField
            End Get
            Set(value As CalculatedUDFValueFieldType())
                Me.fieldField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("UDFTypeObjectId")> _
        Public Property UDFTypeObjectId() As Integer()
            Get
                Return Me.uDFTypeObjectIdField
            End Get
            Set(value As Integer())
                Me.uDFTypeObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ProjectObjectId")> _
        Public Property ProjectObjectId() As Integer()
            Get
                Return Me.projectObjectIdField
            End Get
            Set(value As Integer())
                Me.projectObjectIdField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> _
    Public Class DeleteUDFValuesResponse

        ''' <summary>
        ''' Return is a plain Boolean with no Specified flag. It is always written, and it reads as
        ''' False when the element is missing from the response.
        ''' </summary>
        Private returnField As Boolean

        '''<remarks/>
        Public Property [Return]() As Boolean
            Get
                ' Return is bracketed because it is a VB keyword.
                Return Me.returnField
            End Get
            Set(value As Boolean)
                Me.returnField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> _
    Public Class UpdateUDFValuesResponse

        ''' <summary>
        ''' Same single-Boolean shape as DeleteUDFValuesResponse, and the same rule applies: a
        ''' missing element reads as False.
        ''' </summary>
        Private returnField As Boolean

        '''<remarks/>
        Public Property [Return]() As Boolean
            Get
                Return Me.returnField
            End Get
            Set(value As Boolean)
                Me.returnField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> _
    Public Class ReadUDFValues

        ''' <summary>
        ''' Serialized as one Field element per array entry, in array order.
        ''' </summary>
        Private fieldField() As UDFValueFieldType

        ''' <summary>
        ''' Filter and OrderBy are passed through as strings; nothing in this class parses or checks
        ''' them, and Nothing leaves the element out.
        ''' </summary>
        Private filterField As String

        Private orderByField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Field")> _
        Public Property Field() As UDFValueFieldType()
            Get
                Return Me.fieldField
            End Get
            Set(value As UDFValueFieldType())
                Me.fieldField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Filter() As String
            Get
                Return Me.filterField
            End Get
            Set(value As String)
                Me.filterField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OrderBy() As String
            Get
                Return Me.orderByField
            End Get
            Set(value As String)
                Me.orderByField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> _
    Public Class CreateUDFValuesResponseObjectId

        ''' <summary>
        ''' AnonymousType marks this as an inline schema type inside the create response. Both ids
        ''' are plain Integers with no Specified flag, so both are always written, as 0 if unset.
        ''' </summary>
        Private uDFTypeObjectIdField As Integer

        Private foreignObjectIdField As Integer

        '''<remarks/>
        Public Property UDFTypeObjectId() As Integer
            Get
                Return Me.uDFTypeObjectIdField
            End Get
            Set(value As Integer)
                Me.uDFTypeObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ForeignObjectId() As Integer
            Get
                Return Me.foreignObjectIdField
            End Get
            Set(value As Integer)
                Me.foreignObjectIdField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> _
    Public Class DeleteUDFValuesObjectId

        ''' <summary>
        ''' Same id pair as CreateUDFValuesResponseObjectId. A delete request built without setting
        ''' UDFTypeObjectId sends 0 for it.
        ''' </summary>
        Private uDFTypeObjectIdField As Integer

        Private foreignObjectIdField As Integer

        '''<remarks/>
        Public Property UDFTypeObjectId() As Integer
            Get
                Return Me.uDFTypeObjectIdField
            End Get
            Set(value As Integer)
                Me.uDFTypeObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ForeignObjectId() As Integer
            Get
                Return Me.foreignObjectIdField
            End Get
            Set(value As Integer)
                Me.foreignObjectIdField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")> _
    Public Class ReadCalculatedUDFValuesResponseCalculatedUDFValue

        ''' <summary>
        ''' In this record, ProjectObjectId, CalculatedUDFTypeDataType and UDFTypeObjectId have no
        ''' flag and are always present in the XML. The remaining value members follow the Specified
        ''' pattern.
        ''' </summary>
        Private conditionalIndicatorField As System.Nullable(Of Integer)

        Private conditionalIndicatorFieldSpecified As Boolean

        Private costField As System.Nullable(Of Double)

        Private costFieldSpecified As Boolean

        Private doubleField As System.Nullable(Of Double)

        Private doubleFieldSpecified As Boolean

        Private finishDateField As System.Nullable(Of Date)

        Private finishDateFieldSpecified As Boolean

        Private integerField As System.Nullable(Of Integer)

        Private integerFieldSpecified As Boolean

        ''' <summary>
        ''' ProjectObjectId is a plain Integer here, unlike UDFValue's Nullable one, so a missing
        ''' element reads as 0.
        ''' </summary>
        Private projectObjectIdField As Integer

        Private startDateField As System.Nullable(Of Date)

        Private startDateFieldSpecified As Boolean

        ''' <summary>
        ''' This has no Specified companion, so the enum's zero value is written whenever it is
        ''' unset.
        ''' </summary>
        Private calculatedUDFTypeDataTypeField As ReadCalculatedUDFValuesResponseCalculatedUDFValueCalculatedUDFTypeDataType

        ''' <summary>
        ''' As with ProjectObjectId, a response without this element leaves 0 here.
        ''' </summary>
        Private uDFTypeObjectIdField As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property ConditionalIndicator() As System.Nullable(Of Integer)
            Get
                Return Me.conditionalIndicatorField
            End Get
            Set(value As System.Nullable(Of Integer))
                Me.conditionalIndicatorField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ConditionalIndicatorSpecified() As Boolean
            Get
                Return Me.conditionalIndicatorFieldSpecified
            End Get
            Set(value As Boolean)
                Me.conditionalIndicatorFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property Cost() As System.Nullable(Of Double)
            Get
                Return Me.costField
            End Get
            Set(value As System.Nullable(Of Double))
                Me.costField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CostSpecified() As Boolean
            Get
                Return Me.costFieldSpecified
            End Get
            Set(value As Boolean)
                Me.costFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property [Double]() As System.Nullable(Of Double)
            Get
                Return Me.doubleField
            End Get
            Set(value As System.Nullable(Of Double))
                Me.doubleField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property DoubleSpecified() As Boolean
            Get
                Return Me.doubleFieldSpecified
            End Get
            Set(value As Boolean)
                Me.doubleFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property FinishDate() As System.Nullable(Of Date)
            Get
                Return Me.finishDateField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.finishDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property FinishDateSpecified() As Boolean
            Get
                Return Me.finishDateFieldSpecified
            End Get
            Set(value As Boolean)
                Me.finishDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property [Integer]() As System.Nullable(Of Integer)
            Get
                Return Me.integerField
            End Get
            Set(value As System.Nullable(Of Integer))
                Me.integerField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IntegerSpecified() As Boolean
            Get
                Return Me.integerFieldSpecified
            End Get
            Set(value As Boolean)
                Me.integerFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property ProjectObjectId() As Integer
            Get
                Return Me.projectObjectIdField
            End Get
            Set(value As Integer)
                Me.projectObjectIdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=True)> _
        Public Property StartDate() As System.Nullable(Of Date)
            Get
                Return Me.startDateField
            End Get
            Set(value As System.Nullable(Of Date))
                Me.startDateField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property StartDateSpecified() As Boolean
            Get
                Return Me.startDateFieldSpecified
            End Get
            Set(value As Boolean)
                Me.startDateFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CalculatedUDFTypeDataType() As ReadCalculatedUDFValuesResponseCalculatedUDFValueCalculatedUDFTypeDataType
            Get
                Return Me.calculatedUDFTypeDataTypeField
            End Get
            Set(value As ReadCalculatedUDFValuesResponseCalculatedUDFValueCalculatedUDFTypeDataType)
                Me.calculatedUDFTypeDataTypeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UDFTypeObjectId() As Integer
            Get
                Return Me.uDFTypeObjectIdField
            End Get
            Set(value As Integer)
                Me.uDFTypeObjectIdField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class CreateUDFValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the array passed in when the asynchronous call completes; only slot 0 is ever
        ''' read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' This constructor is Friend, so only code in the same assembly can build these args. The
        ''' exception, the cancellation flag and the user state go to AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(results() As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference as given, without copying it.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As CreateUDFValuesResponseObjectId()
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when the call was
                ' cancelled, and a TargetInvocationException wrapping Error when it failed. Result
                ' therefore never returns data from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary()
                ' The first element must be a CreateUDFValuesResponseObjectId array: any other
                ' type makes CType throw InvalidCastException, and a Nothing element yields
                ' Nothing. An empty results array throws IndexOutOfRangeException, and a Nothing
                ' array throws NullReferenceException.
                Return CType(Me.results(0), CreateUDFValuesResponseObjectId())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReadUDFValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(results() As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As UDFValue()
            Get
                ' Handlers should check Error and Cancelled before reading Result; otherwise this
                ' guard throws inside the handler.
                Me.RaiseExceptionIfNecessary()
                ' Yields the UDFValue records from slot 0. Each record's Specified flags show
                ' which elements the response actually contained.
                Return CType(Me.results(0), UDFValue())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class UpdateUDFValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(results() As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As UpdateUDFValuesResponse
            Get
                ' Same guard as the other Result properties: cancellation or an error surfaces
                ' here as an exception.
                Me.RaiseExceptionIfNecessary()
                ' Yields a single response object, not an array, unlike the create and read
                ' results.
                Return CType(Me.results(0), UpdateUDFValuesResponse)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class DeleteUDFValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(results() As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As DeleteUDFValuesResponse
            Get
                ' Reading Result on a cancelled delete throws rather than returning False.
                Me.RaiseExceptionIfNecessary()
                ' A present result whose Return is False is still a completed call; only Error and
                ' Cancelled make the guard throw.
                Return CType(Me.results(0), DeleteUDFValuesResponse)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReadCalculatedUDFValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(results() As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array reference as given, so whoever passed it in must not reuse it before
            ' Result is read.
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As ReadCalculatedUDFValuesResponseCalculatedUDFValue()
            Get
                ' Only Error and Cancelled make this guard throw.
                Me.RaiseExceptionIfNecessary()
                ' Casts slot 0 to an array of calculated-value records. A mismatched type throws
                ' InvalidCastException here rather than in the code that filled the array.
                Return CType(Me.results(0), ReadCalculatedUDFValuesResponseCalculatedUDFValue())
            End Get
        End Property
    End Class
End Namespace
