' Carries the server's answer to a lease or borrow request: the status, the message, the content
' string, the seat and user details, and the lease timing that the client uses to schedule its
' pings.
Imports System.Runtime.Serialization

Public Enum LicenceLeaseResponseType
    Unknown = -1

    Failed = 0
    Success = 1
End Enum

Public Class LicenceLeaseResponse

    Public Sub New()
        ' Unknown (-1) marks a response whose status was never set.
        Status = LicenceLeaseResponseType.Unknown
    End Sub

    <DataMember()> _
    Public Property Message As String

    <DataMember()> _
    Public Property Status As LicenceLeaseResponseType

    <DataMember()> _
    Public Property Content As String

    <DataMember()> _
    Public Property ValidLeaseSpan As TimeSpan

    <DataMember()> _
    Public Property LeaseEndDate As Date

    Public Function RecommendedLeasePing() As TimeSpan
        ' Pings at 90% of the lease span; for example, 600 s gives 540 s, so each check lands
        ' before the lease runs out.
        Return TimeSpan.FromSeconds(ValidLeaseSpan.TotalSeconds * 0.9)
    End Function

    <DataMember()> _
    Public Property Seat As Integer

    <DataMember()> _
    Public Property User As String

    <DataMember()> _
    Public Property IsActivated As Boolean

End Class
