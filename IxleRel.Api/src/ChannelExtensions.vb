Imports System.Runtime.CompilerServices
Imports System.ServiceModel

Friend Module ChannelExtensions

    ''' <summary>Closes a client channel, or aborts it when it is faulted or fails to close.</summary>
    <Extension()>
    Friend Sub CloseOrAbort(channel As ILicensingService)
        Dim comm As ICommunicationObject = TryCast(channel, ICommunicationObject)
        If comm Is Nothing Then Exit Sub
        Try
            If comm.State = CommunicationState.Faulted Then comm.Abort() Else comm.Close()
        Catch
            comm.Abort()
        End Try
    End Sub

End Module
