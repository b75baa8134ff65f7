Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace Primavera.WS.ActivityCodeAssignment

    ''' <summary>
    ''' The fields a ReadActivityCodeAssignments request can ask for: one per ActivityCodeAssignment
    ''' property.
    ''' </summary>
    <System.SerializableAttribute(),  _
     XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Public Enum ActivityCodeAssignmentFieldType
        ''' <summary>
        ''' Lists the field names a ReadActivityCodeAssignments request can ask for, the scope
        ''' values an assignment reports, and the completion-handler signatures for the four
        ''' asynchronous assignment calls. Enum members go on the wire as their names, so
        ''' ActivityCodeDescription is sent as that text and its numeric value, 0, is not.
        ''' </summary>
        ActivityCodeDescription
        ActivityCodeObjectId
        ActivityCodeTypeName
        ActivityCodeTypeObjectId
        ActivityCodeTypeScope
        ActivityCodeValue
        ActivityId
        ActivityName
        ActivityObjectId
        CreateDate
        CreateUser
        IsBaseline
        IsTemplate
        LastUpdateDate
        LastUpdateUser
        ProjectId
        ProjectObjectId
        WBSObjectId
    End Enum

    ''' <summary>
    ''' The scope of the code type of an assigned code (see ActivityCodeType.ActivityCodeTypeScope).
    ''' </summary>
    <System.SerializableAttribute(),  _
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/ActivityCodeAssignment/V1")>  _
    Public Enum ActivityCodeAssignmentActivityCodeTypeScope
        ''' <summary>
        ''' Global is a Visual Basic keyword, hence the brackets; the XML text is still Global.
        ''' AnonymousType makes this an inline type of its element rather than a named schema type.
        ''' </summary>
        [Global]
        EPS
        Project
    End Enum

    ''' <summary>
    ''' Handler signature for the completion of an asynchronous create call; e carries the call's
    ''' outcome.
    ''' </summary>
    Public Delegate Sub CreateActivityCodeAssignmentsCompletedEventHandler(ByVal sender As Object, ByVal e As CreateActivityCodeAssignmentsCompletedEventArgs)
    Public Delegate Sub ReadActivityCodeAssignmentsCompletedEventHandler(ByVal sender As Object, ByVal e As ReadActivityCodeAssignmentsCompletedEventArgs)
    Public Delegate Sub UpdateActivityCodeAssignmentsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateActivityCodeAssignmentsCompletedEventArgs)
    Public Delegate Sub DeleteActivityCodeAssignmentsCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteActivityCodeAssignmentsCompletedEventArgs)

End Namespace
