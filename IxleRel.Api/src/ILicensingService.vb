' Declares the WCF service contract that ServerClient reaches through a ChannelFactory. Operations
' are keyed by the machine ID and, once a licence is held, by its licence ID string. GetLicence or
' BorrowLicence obtains a licence, IsValidLease checks it, and ReleaseLicence or ReturnLicence
' gives it back. The remaining operations are queries for the maximum lease time, licence logs,
' denials of service and the server version.
Imports System.ServiceModel

<ServiceContract()> _
Public Interface ILicensingService

    <OperationContract()> _
    Function GetLicence(machineID As String, type As LicenceType, activatedOnly As Boolean) As LicenceLeaseResponse

    <OperationContract()> _
    Function IsValidLease(machineID As String, licenceID As String) As Boolean

    <OperationContract()> _
    Function ReleaseLicence(machineID As String, licenceID As String) As Boolean

    <OperationContract()> _
    Function ReleaseLicences(machineID As String) As Boolean

    <OperationContract()> _
    Function BorrowLicence(machineID As String, type As LicenceType, leaseEnd As Date, activatedOnly As Boolean) As LicenceLeaseResponse

    <OperationContract()> _
    Function ReturnLicence(machineID As String, licenceID As String) As Boolean

    <OperationContract()> _
    Function GetMaximumLeaseTime() As TimeSpan

    <OperationContract()> _
    Function GetLicenceLogs() As List(Of LicenceLog)

    <OperationContract()> _
    Function GetDenialsOfService() As List(Of DenialOfService)

    <OperationContract()> _
    Function GetVersion() As Version

End Interface
