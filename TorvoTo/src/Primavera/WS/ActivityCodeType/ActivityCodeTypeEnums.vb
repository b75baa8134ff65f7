Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace Primavera.WS.ActivityCodeType

    ''' <summary>
    ''' The fields a ReadActivityCodeTypes request can ask for: one per ActivityCodeType property.
    ''' </summary>
    <System.SerializableAttribute(),  _
     XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")>  _
    Public Enum ActivityCodeTypeFieldType
        CreateDate
        CreateUser
        EPSObjectId
        IsBaseline
        IsSecureCode
        IsTemplate
        LastUpdateDate
        LastUpdateUser
        Length
        Name
        ObjectId
        ProjectObjectId
        Scope
        SequenceNumber
    End Enum

    ''' <summary>
    ''' Where a code type applies: to every project, to the projects of one EPS node, or to one project.
    ''' </summary>
    <System.SerializableAttribute(),  _
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeType/V1")>  _
    Public Enum ActivityCodeTypeScope
        [Global]
        EPS
        Project
    End Enum

    Public Delegate Sub CreateActivityCodeTypesCompletedEventHandler(ByVal sender As Object, ByVal e As CreateActivityCodeTypesCompletedEventArgs)
    Public Delegate Sub ReadActivityCodeTypesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadActivityCodeTypesCompletedEventArgs)
    Public Delegate Sub UpdateActivityCodeTypesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateActivityCodeTypesCompletedEventArgs)
    Public Delegate Sub DeleteActivityCodeTypesCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteActivityCodeTypesCompletedEventArgs)

End Namespace
