' Client-side wrapper that obtains, keeps alive and gives back a licence from the licensing server
' for this machine. Each server call opens its own channel from one ChannelFactory and closes it
' in a Finally block. The current seat lives in _Seat, and SetLicence is the only place it
' changes; SetLicence also stops and restarts the lease timer, whose ticks run CheckLease to ping,
' renew, or raise the expiring and expired events. Borrowed licences are kept as a lease token
' file, which is restored at construction and after a release.
Imports System.ServiceModel
Imports System.Security.Cryptography
Imports System.IO
Imports System.Timers

Public Class ServerClient
    Implements IDisposable

#Region "Constructor 1"

    ''' <summary>
    ''' Both are fixed at construction. The machine ID identifies this client in every service call,
    ''' and the key is passed to Licence whenever a seat is built from a response or a lease token.
    ''' </summary>
    Private ReadOnly _MachineID As String
    Private ReadOnly _PublicKey As String

    Private _Factory As ChannelFactory(Of ILicensingService)

    Public Sub New(serverUrl As String, key As String, requiresLicenceActivation As Boolean)

        _MachineID = Licence.GetMachineID()
        _PublicKey = key
        _RequiresLicenceActivation = requiresLicenceActivation

        _Factory = New ChannelFactory(Of ILicensingService)(Server.GetBinding(), New EndpointAddress(serverUrl))

        ' The token is looked up under the "Default" folder, because LeaseTokenFolder can only be
        ' set after construction.
        If HasLeaseToken() Then
            RestaureLeaseToken()
        End If

    End Sub

#End Region

#Region "Constructor 2"

#End Region

#Region "Identification"

    Private _Seat As Licence

    Public ReadOnly Property ServerUrl() As String
        Get
            Return _Factory.Endpoint.Address.Uri.AbsoluteUri
        End Get
    End Property

    Public ReadOnly Property Seat As Licence
        Get
            Return _Seat
        End Get
    End Property

    Public ReadOnly Property HasValidLicence() As Boolean
        Get
            ' Any held seat counts, leased or borrowed; the server is not consulted here.
            Return _Seat IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property LicenceId() As String
        Get
            If (Seat Is Nothing) Then Return Nothing

            Return Seat.Id
        End Get
    End Property

    Public ReadOnly Property LicenceType() As LicenceType
        Get
            If _Seat Is Nothing Then Return LicenceType.None

            Return _Seat.Type
        End Get
    End Property

    ''' <summary>
    ''' The lease timer is set to the recommended ping, which is 90% of the server's lease span.
    ''' </summary>
    Private Sub SetLicence(response As LicenceLeaseResponse)
        SetLicence(Licence.FromServerResponse(response, _PublicKey), response.RecommendedLeasePing())
    End Sub

    Private Sub SetLicence(value As Licence, leaseSpan As TimeSpan)
        ' The old timer is stopped before the seat is replaced, so no timer keeps pinging for a
        ' licence that is no longer held.
        If _Seat IsNot Nothing Then TerminateLeaseTimer()

        _Seat = value

        ' Borrowed seats get no timer and are never pinged. Passing Nothing clears the seat and
        ' leaves no timer running.
        If _Seat IsNot Nothing AndAlso Not _Seat.IsBorrowed Then InitiateLeaseTimer(leaseSpan)
    End Sub

#End Region

#Region "Acquirement"
    Private _RequiresLicenceActivation As Boolean = False

    Public ReadOnly Property RequiresLicenceActivation() As Boolean
        Get
            Return _RequiresLicenceActivation
        End Get
    End Property
    ''' <summary>
    ''' Asking for the type already held returns without a server call. A held leased seat of
    ''' another type is released first, but a borrowed one is not. Any failure clears the seat and
    ''' rethrows, including a non-success status, which becomes an ArgumentException carrying the
    ''' server's message.
    ''' </summary>
    Public Sub GetLicence(type As LicenceType)
        Try
            'Check if we already have a static activation of this type to save round trip 
            If (_Seat IsNot Nothing) Then
                If _Seat.Type = type Then Exit Sub

                If Not _Seat.IsBorrowed Then ReleaseLicence()
            End If

            Dim response = GetLicenceResponse(type)

            If response.Status = LicenceLeaseResponseType.Success Then
                SetLicence(response)
            Else
                Throw New ArgumentException(response.Message)
            End If

        Catch
            SetLicence(Nothing, Nothing)
            Throw
        End Try
    End Sub

    Private Function GetLicenceResponse(type As LicenceType) As LicenceLeaseResponse

        Dim channel As ILicensingService = Nothing

        Try
            channel = _Factory.CreateChannel()

            Return channel.GetLicence(_MachineID, type, _RequiresLicenceActivation)

        Finally
            ' Runs even when the call throws, so a failed request does not leave the channel open.
            If channel IsNot Nothing Then channel.CloseOrAbort()
        End Try
    End Function

    Public Sub ReleaseLicence()
        Dim channel As ILicensingService = Nothing

        Try
            If Seat Is Nothing Then Exit Sub

            channel = _Factory.CreateChannel()
            channel.ReleaseLicence(_MachineID, Seat.Id.ToString())

        Finally
            ' The seat is cleared even if the server call failed. A stored token is then loaded
            ' again, so releasing a lease falls back to any borrowed seat for this folder.
            SetLicence(Nothing, Nothing)
            If channel IsNot Nothing Then channel.CloseOrAbort()
            If HasLeaseToken() Then
                RestaureLeaseToken()
            End If
        End Try
    End Sub


    Private _LeaseTokenFolder As String = "Default"
    ''' <summary>
    ''' Chooses the subfolder of the token file. Set it before borrowing or returning to work with a
    ''' different token.
    ''' </summary>
    Public Property LeaseTokenFolder() As String
        Get
            Return _LeaseTokenFolder
        End Get
        Set(ByVal value As String)
            _LeaseTokenFolder = value
        End Set
    End Property
    Private Function GetLeaseTokenPath() As String
        ' This resolves to CommonApplicationData\IxleRel\Activations\<LeaseTokenFolder>\state.dat,
        ' so there is one token per folder name.
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "IxleRel", "Activations", LeaseTokenFolder, String.Format("state.dat"))
    End Function

    Public Function GetMaximumLeaseTime() As TimeSpan

        Dim channel As ILicensingService = Nothing

        Try
            channel = _Factory.CreateChannel()
            Return channel.GetMaximumLeaseTime()

        Finally
            If channel IsNot Nothing Then channel.CloseOrAbort()
        End Try
    End Function

    ''' <summary>
    ''' Any held seat is given back first. A borrowed seat is returned. A leased seat is released,
    ''' and because ReleaseLicence reloads a stored token, that borrowed seat is then returned too.
    ''' On success the new seat is written as a lease token; on failure the seat is cleared and the
    ''' exception rethrown.
    ''' </summary>
    Public Sub BorrowLicence(type As LicenceType, leaseEnd As DateTime)
        Try
            'Check if we already have a static activation of this type to save round trip
            If (_Seat IsNot Nothing) Then
                If _Seat.IsBorrowed Then
                    ReturnLicence()
                Else
                    ReleaseLicence()
                    If HasLeaseToken() Then
                        RestaureLeaseToken()
                        ReturnLicence()
                    End If
                End If
            End If

            Dim response As LicenceLeaseResponse = BorrowLicenceResponse(type, leaseEnd)

            If response.Status = LicenceLeaseResponseType.Success Then

                SetLicence(response)

                ' The token file is what lets the constructor bring this borrowed seat back in a
                ' later session.
                Seat.SaveLeaseToken(GetLeaseTokenPath())

            Else
                Throw New ArgumentException(response.Message)
            End If

        Catch
            SetLicence(Nothing, Nothing)
            Throw
        End Try
    End Sub

    Private Function BorrowLicenceResponse(type As LicenceType, leaseEnd As Date) As Object
        Dim channel As ILicensingService = Nothing

        Try
            channel = _Factory.CreateChannel()

            Return channel.BorrowLicence(_MachineID, type, leaseEnd, _RequiresLicenceActivation)

        Finally
            If channel IsNot Nothing Then channel.CloseOrAbort()
        End Try
    End Function

    Public Sub ReturnLicence()
        Dim channel As ILicensingService = Nothing

        Try
            If Seat Is Nothing Then Exit Sub

            channel = _Factory.CreateChannel()
            channel.ReturnLicence(_MachineID, Seat.Id.ToString())

        Finally
            ' The token is deleted and the seat cleared even if the server call fails, so local
            ' state always ends with nothing borrowed in this folder.
            ClearLeaseToken()
            SetLicence(Nothing, Nothing)
            If channel IsNot Nothing Then channel.CloseOrAbort()
        End Try
    End Sub

    ''' <summary>
    ''' A failure to read the token is swallowed and SetLicence is not reached, so the current seat
    ''' stays unchanged. The Nothing span means zero.
    ''' </summary>
    Private Sub RestaureLeaseToken()
        Try
            Dim restored = Licence.FromLeaseToken(GetLeaseTokenPath(), _PublicKey)
            SetLicence(restored, Nothing)
        Catch
            ' token file not found or expired ..
        End Try
    End Sub

    Private Function HasLeaseToken() As Boolean
        Return System.IO.File.Exists(GetLeaseTokenPath())
    End Function

    Private Sub ClearLeaseToken()
        If HasLeaseToken() Then System.IO.File.Delete(GetLeaseTokenPath())
    End Sub

    Public Function GetLicenceLogs() As List(Of LicenceLog)
        Dim channel As ILicensingService = Nothing

        Try
            channel = _Factory.CreateChannel()
            Return channel.GetLicenceLogs()
        Finally
            If channel IsNot Nothing Then channel.CloseOrAbort()
        End Try

    End Function
#End Region


    Public Function GetDenialsOfService() As List(Of DenialOfService)
        Dim channel As ILicensingService = Nothing

        Try
            channel = _Factory.CreateChannel()
            Return channel.GetDenialsOfService()
        Finally
            If channel IsNot Nothing Then channel.CloseOrAbort()
        End Try
    End Function

    Public Function GetServerVersion() As Version
        Dim channel As ILicensingService = Nothing

        Try
            channel = _Factory.CreateChannel()
            Return channel.GetVersion()
        Finally
            If channel IsNot Nothing Then channel.CloseOrAbort()
        End Try
    End Function

#Region "Lease Timer"

    ''' <summary>
    ''' WithEvents lets the Handles clause follow each new Timer assigned here. A Timers.Timer
    ''' repeats by default, so it fires every span until stopped.
    ''' </summary>
    Private WithEvents _LeaseTimer As Timer

    Private Sub InitiateLeaseTimer(span As TimeSpan)
        _LeaseTimer = New Timer(span.TotalMilliseconds)
        _LeaseTimer.Start()
    End Sub

    Private Sub TerminateLeaseTimer()
        If _LeaseTimer Is Nothing Then Return

        _LeaseTimer.Stop()
        _LeaseTimer = Nothing
    End Sub

    Private _IsRunningTimerElapsed As Boolean
    Private _IsLeaseLost As Boolean
    ''' <summary>
    ''' Values are in milliseconds. 360000 is a 6-minute grace period after a lease is found lost,
    ''' and the reminder interval is a third of that: 120000 ms, or 2 minutes.
    ''' </summary>
    Private _ExpiryRecoveryDuration As Integer = 360000
    Private _ExpiryReminderInterval As Double = _ExpiryRecoveryDuration / 3 'Reminder at 1/3, 2/3 and 3/3 
    Private _ExpiryFinalTime As DateTime

    Private Sub OnTimerElapsed(sender As Object, e As ElapsedEventArgs) Handles _LeaseTimer.Elapsed

        Try
            ' Elapsed runs on thread-pool threads, so a tick that arrives while CheckLease is
            ' still busy is dropped instead of overlapping.
            If _IsRunningTimerElapsed Then Exit Sub

            _IsRunningTimerElapsed = True
            CheckLease()
        Finally
            _IsRunningTimerElapsed = False
        End Try

    End Sub

    ''' <summary>
    ''' Example: a ping fails at 10:00, so the deadline becomes 10:06. If renewal keeps failing,
    ''' LicenceLeaseExpiring is raised at about 10:00, 10:02 and 10:04 with roughly 6, 4 and 2
    ''' minutes left. From about 10:06 on, LicenceLeaseExpired is raised every 2 minutes. A
    ''' successful renewal at any point replaces the seat and the timer and clears the lost flag.
    ''' </summary>
    Private Sub CheckLease()
        If Seat Is Nothing Then
            TerminateLeaseTimer()
            Exit Sub
        End If

        If Not _IsLeaseLost Then
            'try to ping the server
            Dim channel As ILicensingService = Nothing

            Try

                channel = _Factory.CreateChannel()
                _IsLeaseLost = Not channel.IsValidLease(_MachineID, Seat.Id)

            Catch
                _IsLeaseLost = True

            Finally
                If channel IsNot Nothing Then channel.CloseOrAbort()
            End Try

            If _IsLeaseLost Then
                ' The deadline is set only when the loss is first detected, so later retries do
                ' not push it back.
                _ExpiryFinalTime = DateAndTime.Now.AddMilliseconds(_ExpiryRecoveryDuration)
            End If
        End If

        If Not _IsLeaseLost Then Exit Sub


        Try
            'try to renew
            Dim response = GetLicenceResponse(Seat.Type)

            If response.Status = LicenceLeaseResponseType.Success Then
                ' SetLicence stops this timer and starts a new one at the new ping interval.
                SetLicence(response)
                _IsLeaseLost = False
            End If

        Catch
            _IsLeaseLost = True

        End Try

        If Not _IsLeaseLost Then Exit Sub

        ' Changes the current timer from pings to retries every reminder interval.
        _LeaseTimer.Interval = _ExpiryReminderInterval
        _LeaseTimer.Start()

        If _ExpiryFinalTime > DateAndTime.Now Then
            ' Event handlers run on the timer's thread-pool thread.
            RaiseEvent LicenceLeaseExpiring(Me, New LicenceExpiringEventArgs(_ExpiryFinalTime - DateAndTime.Now))
        Else
            RaiseEvent LicenceLeaseExpired(Me, EventArgs.Empty)
        End If
    End Sub

#Region "Events: LicenceLeaseExpiring, LicenceLeaseExpired"

    Public Event LicenceLeaseExpiring(ByVal sender As Object, ByVal e As LicenceExpiringEventArgs)
    Public Event LicenceLeaseExpired(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Only a leased seat is given back here, through ReturnLicence. A borrowed seat is
                ' kept, so the loan outlives this client.
                If HasValidLicence AndAlso Not Seat.IsBorrowed Then
                    ReturnLicence()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class

Public Class LicenceExpiringEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' The time left until the expiry deadline at the moment the event was raised.
    ''' </summary>
    Public ReadOnly timeleft As TimeSpan
    Public Sub New(timeleft As TimeSpan)
        Me.timeleft = timeleft
    End Sub
End Class
