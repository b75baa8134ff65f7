Imports System.Runtime.Serialization

''' <summary>
''' A snapshot of one seat and its current lease, as the server reports it to its clients.
''' </summary>
Public Class LicenceLog

    Public Sub New()
    End Sub

    Friend Sub New(seat As LicenceLeaseManager)
        Id = seat.Id
        SeatNumber = seat.SeatNumber
        Type = seat.Type
        ExpiryDate = seat.ExpiryDate
        IsActivated = seat.IsActivated
        Machine = seat.Machine
        User = seat.User
        LastMachine = seat.LastMachine
        LastUser = seat.LastUser
        UserHandles = seat.UserHandles
        LeasesCount = seat.LeasesCount
        LeaseStartDate = seat.LeaseStartDate
        LeaseEndDate = seat.LeaseEndDate
        LastPing = seat.LastPing
    End Sub

    <DataMember()>
    Public Property Id As String

    <DataMember()>
    Public Property SeatNumber As Integer

    <DataMember()>
    Public Property Type As LicenceType

    <DataMember()>
    Public Property ExpiryDate As Date

    <DataMember()>
    Public Property IsActivated As Boolean

    <DataMember()>
    Public Property Machine As String

    <DataMember()>
    Public Property User As String

    <DataMember()>
    Public Property LastMachine As String

    <DataMember()>
    Public Property LastUser As String

    <DataMember()>
    Public Property UserHandles As Integer

    <DataMember()>
    Public Property LeasesCount As Integer

    <DataMember()>
    Public Property LeaseStartDate As Date

    <DataMember()>
    Public Property LeaseEndDate As Date

    <DataMember()>
    Public Property LastPing As Date

End Class

''' <summary>
''' A lease request that the server refused for want of a free seat.
''' </summary>
Public Class DenialOfService

    <DataMember()>
    Public Property RequestDate As Date

    <DataMember()>
    Public Property Type As LicenceType

    <DataMember()>
    Public Property User As String

    <DataMember()>
    Public Property IP As String

End Class

''' <summary>
''' A lease that ended, kept in memory by the server.
''' </summary>
Friend Class LicenceLeaseInfo

    Public ReadOnly Id As String
    Public ReadOnly Type As LicenceType
    Public ReadOnly User As String
    Public ReadOnly Machine As String
    Public ReadOnly EndDate As Date

    Public Sub New(seat As LicenceLeaseManager)
        Id = seat.Id
        Type = seat.Type
        User = seat.LastUser
        Machine = seat.LastMachine
        EndDate = seat.LeaseEndedDate
    End Sub

End Class
