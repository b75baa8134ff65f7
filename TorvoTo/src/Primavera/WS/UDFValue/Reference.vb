' Maps the UDFValue web service's enumerated XML values onto .NET enums and declares handler
' signatures for the completion of its read, update, delete, create and read-calculated calls. The
' subject-area and data-type enums repeat sets defined for the UDFType service, but they are
' distinct types in a different XML namespace. UDFValueUDFTypeDataType also lacks the None member
' of UDFTypeDataType, so its values run one lower and convert correctly only by name.
' UDFValueIndicator maps the empty string to Item, which takes value 0 and pushes None to 1. The
' calculated-value data type holds only the five date and numeric kinds, StartDate through
' Integer, numbered 0 to 4.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.UDFValue
    
    ''' <summary>
    ''' A named schema type whose members serialize by their exact identifiers, with no XmlEnum
    ''' overrides. [Double] and [Integer] are bracketed only because those words are VB keywords,
    ''' and they go on the wire as "Double" and "Integer". Values follow declaration order,
    ''' ConditionalIndicator 0 through UDFTypeObjectId 8, so adding a member anywhere but the end
    ''' renumbers the rest. Its nine members all reappear by name in UDFValueFieldType, yet the
    ''' shared names carry different numbers there: Cost is 1 here and 2 there, so map between the
    ''' two by name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")>  _
    Public Enum CalculatedUDFValueFieldType
        
        '''<remarks/>
        ConditionalIndicator
        
        '''<remarks/>
        Cost
        
        '''<remarks/>
        [Double]
        
        '''<remarks/>
        FinishDate
        
        '''<remarks/>
        [Integer]
        
        '''<remarks/>
        ProjectObjectId
        
        '''<remarks/>
        StartDate
        
        '''<remarks/>
        UDFTypeDataType
        
        '''<remarks/>
        UDFTypeObjectId
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")>  _
    Public Enum UDFValueFieldType
        
        '''<remarks/>
        CodeValue
        
        '''<remarks/>
        ConditionalIndicator
        
        '''<remarks/>
        Cost
        
        '''<remarks/>
        CreateDate
        
        '''<remarks/>
        CreateUser
        
        '''<remarks/>
        Description
        
        '''<remarks/>
        [Double]
        
        '''<remarks/>
        FinishDate
        
        '''<remarks/>
        ForeignObjectId
        
        '''<remarks/>
        Indicator
        
        '''<remarks/>
        [Integer]
        
        '''<remarks/>
        IsBaseline
        
        '''<remarks/>
        IsTemplate
        
        '''<remarks/>
        IsUDFTypeCalculated
        
        '''<remarks/>
        IsUDFTypeConditional
        
        '''<remarks/>
        LastUpdateDate
        
        '''<remarks/>
        LastUpdateUser
        
        '''<remarks/>
        ProjectObjectId
        
        '''<remarks/>
        StartDate
        
        '''<remarks/>
        Text
        
        '''<remarks/>
        UDFCodeObjectId
        
        '''<remarks/>
        UDFTypeDataType
        
        '''<remarks/>
        UDFTypeObjectId
        
        '''<remarks/>
        UDFTypeSubjectArea
        
        '''<remarks/>
        UDFTypeTitle
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")>  _
    Public Enum UDFValueUDFTypeSubjectArea
        
        '''<remarks/>
        Activity
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Activity Expense")>  _
        ActivityExpense
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Activity Step")>  _
        ActivityStep
        
        '''<remarks/>
        Project
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Project Issue")>  _
        ProjectIssue
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Project Risk")>  _
        ProjectRisk
        
        '''<remarks/>
        Resource
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Resource Assignment")>  _
        ResourceAssignment
        
        '''<remarks/>
        WBS
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Work Products and Documents")>  _
        WorkProductsandDocuments
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Activity Step Template Item")>  _
        ActivityStepTemplateItem
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")>  _
    Public Enum UDFValueIndicator
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("")>  _
        Item
        
        '''<remarks/>
        None
        
        '''<remarks/>
        Red
        
        '''<remarks/>
        Yellow
        
        '''<remarks/>
        Green
        
        '''<remarks/>
        Blue
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")>  _
    Public Enum UDFValueUDFTypeDataType
        
        '''<remarks/>
        Text
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Start Date")>  _
        StartDate
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Finish Date")>  _
        FinishDate
        
        '''<remarks/>
        Cost
        
        '''<remarks/>
        [Double]
        
        '''<remarks/>
        [Integer]
        
        '''<remarks/>
        Indicator
        
        '''<remarks/>
        Code
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFValue/V1")>  _
    Public Enum ReadCalculatedUDFValuesResponseCalculatedUDFValueCalculatedUDFTypeDataType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Start Date")>  _
        StartDate
        
        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("Finish Date")>  _
        FinishDate
        
        '''<remarks/>
        Cost
        
        '''<remarks/>
        [Double]
        
        '''<remarks/>
        [Integer]
    End Enum
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ReadUDFValuesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadUDFValuesCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub UpdateUDFValuesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateUDFValuesCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub DeleteUDFValuesCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteUDFValuesCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub CreateUDFValuesCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUDFValuesCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ReadCalculatedUDFValuesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadCalculatedUDFValuesCompletedEventArgs)
    
End Namespace
