' Holds a point-in-time snapshot of one licence seat's lease for diagnostic reporting. The
' constructor copies the seat's licence details, lease counters and current holder from a
' LicenceSeatMonitor, and the properties are marked as data members for serialization.
Imports System.Runtime.Serialization

Public Class DiagnosticLicenceStatus

    ''' <summary>
    ''' Parameterless constructor used when an instance is built without a monitor; every property
    ''' keeps its default value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The values are read once, so later checkouts, pings or releases on the seat do not change
    ''' this snapshot.
    ''' </summary>
    Public Sub New(seat As LicenceSeatMonitor)
        Id = seat.Id
        Type = seat.Type
        ExpiryDate = seat.ExpiryDate
        LeasesCount = seat.LeasesCount
        CurrentMachine = seat.Machine
        CurrentUser = seat.User
        CurrentHandles = seat.UserHandles
        CurrentLeaseStartDate = seat.LeaseStartDate
        CurrentLeaseLastPing = seat.LastPing
    End Sub

    <DataMember()>
    Public Property Id As String

    <DataMember()>
    Public Property Type As LicenceType
    
    <DataMember()>
    Public Property ExpiryDate As Date
    
    <DataMember()>
    Public Property LeasesCount As Integer

    <DataMember()>
    Public Property CurrentMachine As String

    <DataMember()>
    Public Property CurrentUser As String
   
    <DataMember()>
    Public Property CurrentHandles As Integer

    <DataMember()>
    Public Property CurrentLeaseStartDate As Date

    <DataMember()>
    Public Property CurrentLeaseLastPing As Date


End Class
