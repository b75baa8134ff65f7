Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace Primavera.WS.Authentication

    ''' <summary>
    ''' The database kinds a server reports for its instances.
    ''' </summary>
    <System.SerializableAttribute(),  _
     XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/Authentication/V1")>  _
    Public Enum DatabaseTypeType
        Oracle
        SQLServer
    End Enum

    ''' <summary>
    ''' The kind of fault a service reports in the detail of a SOAP fault.
    ''' </summary>
    <System.SerializableAttribute(),  _
     XmlTypeAttribute([Namespace]:="http://xmlns.oracle.com/Primavera/P6/WS/IntegrationFaultType/V1")>  _
    Public Enum IntegrationFaultCodeType
        Client
        Server
    End Enum

    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
    Public Delegate Sub LogoutCompletedEventHandler(ByVal sender As Object, ByVal e As LogoutCompletedEventArgs)
    Public Delegate Sub ReadDatabaseInstancesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadDatabaseInstancesCompletedEventArgs)
    Public Delegate Sub ReadSessionPropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadSessionPropertiesCompletedEventArgs)
    Public Delegate Sub UpdateSessionPropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSessionPropertiesCompletedEventArgs)

End Namespace
