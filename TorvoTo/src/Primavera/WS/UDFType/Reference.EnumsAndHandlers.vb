' Maps the UDFType web service's enumerated XML values onto .NET enums and declares handler
' signatures for the completion of its create, read, update and delete calls. Members with an
' XmlEnum attribute travel as that text, for example StartDate as "Start Date" and
' WorkProductsandDocuments as "Work Products and Documents"; the rest travel as their own names.
' UDFTypeFieldType is a named schema type, while the data-type and subject-area enums are
' anonymous types nested in element definitions.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Primavera.WS.UDFType
    
    ''' <summary>
    ''' Value 0 here is None, which has no counterpart in UDFValueUDFTypeDataType, so every other
    ''' member sits one higher than its namesake there: Text is 1 here but 0 there, and Code is 8
    ''' here but 7 there. Convert between the two by name, not by integer cast. None is also the
    ''' default of any unassigned field of this type, and because it has no XmlEnum attribute
    ''' XmlSerializer writes it as the text "None". [Double] and [Integer] are bracketed only to
    ''' escape VB keywords; they serialize as "Double" and "Integer".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")>  _
    Public Enum UDFTypeDataType

        ''' <summary>No storage type: a field that is not a user-defined field.</summary>
        None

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
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")>  _
    Public Enum UDFTypeFieldType
        
        '''<remarks/>
        CreateDate
        
        '''<remarks/>
        CreateUser
        
        '''<remarks/>
        DataType
        
        '''<remarks/>
        IsCalculated
        
        '''<remarks/>
        IsConditional
        
        '''<remarks/>
        IsSecureCode
        
        '''<remarks/>
        LastUpdateDate
        
        '''<remarks/>
        LastUpdateUser
        
        '''<remarks/>
        ObjectId
        
        '''<remarks/>
        SubjectArea
        
        '''<remarks/>
        Title
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3190.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://xmlns.oracle.com/Primavera/P6/WS/UDFType/V1")>  _
    Public Enum UDFTypeSubjectArea
        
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
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub CreateUDFTypesCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUDFTypesCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub ReadUDFTypesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadUDFTypesCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub UpdateUDFTypesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateUDFTypesCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3190.0")>  _
    Public Delegate Sub DeleteUDFTypesCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteUDFTypesCompletedEventArgs)
    
End Namespace
