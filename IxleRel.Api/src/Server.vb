Imports System.IO
Imports System.ServiceModel
Imports System.Reflection
Imports System.Security.Cryptography

Public Class Server
    Implements ILicensingService

    ''' <summary>
    ''' Equals the relative endpoint address given in Start, so GetEndPointName(url) builds the
    ''' address clients must call.
    ''' </summary>
    Public Const SERVICE_NAME As String = "Server"
    Public Const CMD_DIAGNOSTIC = "diag"
    ''' <summary>
    ''' Created in Start and set back to Nothing by Stop; Stop treats Nothing as "not running", so
    ''' calling it twice does nothing the second time.
    ''' </summary>
    Private _Host As ServiceHost
    Public Property Logger As IServerLogger
    ''' <summary>
    ''' Holds one manager per seat read from the licence files; every lookup scans this list in load
    ''' order, so the first matching seat wins.
    ''' </summary>
    Private _Seats As New List(Of LicenceLeaseManager)
    Private LeasesStatusPath As String 'Path to store the running status of each seat

    ''' <summary>
    ''' Serves both as the idle limit for non-borrowed seats in CheckLeases and as the unlock
    ''' timer's period, and is sent to clients as ValidLeaseSpan.
    ''' </summary>
    Public ReadOnly LicenceUnlockSpan As TimeSpan
    ''' <summary>
    ''' Only the last two constructors set this; with the others it stays TimeSpan.Zero, so
    ''' GetLicence turns down any borrow whose end lies in the future.
    ''' </summary>
    Public ReadOnly MaxLeaseDuration As TimeSpan 'Maximum amount of days to borrow a licence

    ''' <summary>
    ''' Sets the unlock span to 11 minutes. Logger is still Nothing while the seats load, so load
    ''' and restore messages are dropped.
    ''' </summary>
    Public Sub New(poolDirectory As String, licenceKey As String, activationKey As String)
        ' The state file sits next to the assembly that called this constructor; SaveLeasesStatus
        ' and RestaureLeasesStatus both use this one path.
        LeasesStatusPath = IO.Path.Combine(IO.Path.GetDirectoryName([Assembly].GetCallingAssembly().Location), "state.dat")
        LoadLicencesSeat(poolDirectory, licenceKey, activationKey)
        LicenceUnlockSpan = TimeSpan.FromMinutes(11)
    End Sub

    ''' <summary>
    ''' Same as the first constructor, except that the unlock span comes from expiryTimerMinutes;
    ''' MaxLeaseDuration stays zero.
    ''' </summary>
    Public Sub New(poolDirectory As String, licenceKey As String, activationKey As String, expiryTimerMinutes As Integer)
        LeasesStatusPath = IO.Path.Combine(IO.Path.GetDirectoryName([Assembly].GetCallingAssembly().Location), "state.dat")
        LoadLicencesSeat(poolDirectory, licenceKey, activationKey)
        LicenceUnlockSpan = TimeSpan.FromMinutes(expiryTimerMinutes)
    End Sub

    ''' <summary>
    ''' Adds the borrow limit in whole days, but Logger is still unset during loading.
    ''' </summary>
    Public Sub New(poolDirectory As String, licenceKey As String, activationKey As String, expiryTimerMinutes As Integer, maxLeaseDuration As Integer)
        LeasesStatusPath = IO.Path.Combine(IO.Path.GetDirectoryName([Assembly].GetCallingAssembly().Location), "state.dat")
        LoadLicencesSeat(poolDirectory, licenceKey, activationKey)
        LicenceUnlockSpan = TimeSpan.FromMinutes(expiryTimerMinutes)
        Me.MaxLeaseDuration = TimeSpan.FromDays(maxLeaseDuration)
    End Sub

    ''' <summary>
    ''' Only this constructor sets Logger before LoadLicencesSeat, so only here do load and restore
    ''' messages reach a logger.
    ''' </summary>
    Public Sub New(poolDirectory As String, licenceKey As String, activationKey As String, expiryTimerMinutes As Integer, maxLeaseDuration As Integer, logger As IServerLogger)
        LeasesStatusPath = IO.Path.Combine(IO.Path.GetDirectoryName([Assembly].GetCallingAssembly().Location), "state.dat")
        Me.Logger = logger
        LoadLicencesSeat(poolDirectory, licenceKey, activationKey)
        LicenceUnlockSpan = TimeSpan.FromMinutes(expiryTimerMinutes)
        Me.MaxLeaseDuration = TimeSpan.FromDays(maxLeaseDuration)
    End Sub

    Public Sub Start(url As String)
        Dim behavior As ServiceBehaviorAttribute

        Try
            ' The host gets this instance rather than a type, so every client shares one Server
            ' and its seat list; WCF accepts an instance only when InstanceContextMode is Single,
            ' which is set below before Open.
            _Host = New ServiceHost(Me, New Uri() {New Uri(url)})
            _Host.AddServiceEndpoint(GetType(ILicensingService), GetBinding(), "Server")

            ' The ServiceBehaviorAttribute in the host description governs this instance; Single
            ' concurrency makes WCF dispatch one service call at a time.
            behavior = DirectCast(_Host.Description.Behaviors(GetType(ServiceBehaviorAttribute)), ServiceBehaviorAttribute)
            behavior.ConcurrencyMode = ConcurrencyMode.Single
            behavior.InstanceContextMode = InstanceContextMode.Single

            ' HttpGetEnabled publishes metadata over HTTP GET at the base address, which requires
            ' url to be an http address.
            Dim smb As New ServiceModel.Description.ServiceMetadataBehavior() With {
                .HttpGetEnabled = True
                }
            _Host.Description.Behaviors.Add(smb)

            _Host.Open()
            ' The timer starts only once Open has succeeded.
            InitiateUnlockTimer()

        Catch
            ' Stop aborts or closes the partly built host and clears it before the exception is
            ' rethrown, so Start can be tried again.
            [Stop]()
            Throw
        End Try
    End Sub

    Public Sub [Stop]()
        If _Host IsNot Nothing Then
            ' A faulted host cannot be closed cleanly, so it is aborted instead.
            If _Host.State = CommunicationState.Faulted Then
                _Host.Abort()
            Else
                _Host.Close()
            End If

            _Host = Nothing
            TerminateUnlockTimer()
        End If
    End Sub

    ''' <summary>
    ''' Earlier seats are cleared, then each *.lic file is parsed on its own; a file that throws is
    ''' logged and skipped, so one bad file does not stop the rest.
    ''' </summary>
    Private Sub LoadLicencesSeat(LicenceDirectory As String, licenceKey As String, activationKey As String)
        _Seats.Clear()

        If Not Directory.Exists(LicenceDirectory) Then Throw New ArgumentException($"The Licences directory provided does not exist or is not accessible: '{LicenceDirectory}'")
        Dim files As String() = Directory.GetFiles(LicenceDirectory, "*.lic")
        Dim seats As List(Of Licence)
        Dim seat As Licence

        For Each file As String In files
            Try
                seats = Licence.FromFloatingFile(file, licenceKey, activationKey)
                seat = seats.FirstOrDefault()
                If seat Is Nothing Then
                    LogMessage($"Licence file {file} has no valid seat", LogMessageType.Warning)
                    Continue For
                End If
                ' Only the first seat of a file is checked for expiry and activation, and both
                ' checks only log; expired or unactivated seats are still added.
                If seat.Expired Then LogMessage($"Licence file {file} expired", LogMessageType.Warning)
                If Not seat.IsActivated Then LogMessage($"Licence file {file} is not activated", LogMessageType.Warning)
                For Each lic In seats
                    ' Seat ids must be unique across all files. This Continue For moves on to the
                    ' next seat, not the next file. Example: two files both holding id A give one
                    ' manager and one warning.
                    If _Seats.FirstOrDefault(Function(el) el.Id = lic.Id) IsNot Nothing Then
                        LogMessage($"Ignored duplicate seat id {lic.Id} from file {file}", LogMessageType.Warning)
                        Continue For
                    End If

                    _Seats.Add(New LicenceLeaseManager(lic))
                Next
            Catch ex As Exception
                LogMessage($"Failed to load licence from file {file}: {ex.Message}", LogMessageType.Error)
            End Try
        Next

        LogMessage($"{_Seats.Count} seat(s) loaded from {files.Count} file(s)", LogMessageType.Information)

        'Try to restaure existing leases
        Try
            ' Restore errors are only logged, so an unreadable state file never stops start-up;
            ' the server then begins with all seats free.
            RestaureLeasesStatus()
        Catch ex As Exception
            LogMessage("Failed to reload server leases status: " & ex.Message, LogMessageType.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so denials from every Server in the process collect here; entries are only added,
    ''' and GetDenialsOfService hands out a copy.
    ''' </summary>
    Private Shared _Denials As New List(Of DenialOfService)
    ''' <summary>
    ''' Called inside a service call, so the user and IP come from the caller's operation context.
    ''' </summary>
    Private Shared Sub LogLicenceDenial(type As LicenceType)
        _Denials.Add(New DenialOfService() With {
            .RequestDate = Now,
            .Type = type,
            .User = GetClientUser(),
            .IP = GetClientIP()
        })
    End Sub

    ''' <summary>
    ''' Shared like _Denials; the release paths and CheckLeases append a snapshot of each seat they
    ''' free.
    ''' </summary>
    Private Shared _Leases As New List(Of LicenceLeaseInfo)
    Private Shared Sub LogLicenceLease(lic As LicenceLeaseManager)
        _Leases.Add(New LicenceLeaseInfo(lic))
    End Sub

    ''' <summary>
    ''' Get the licence corresponding to the specified argument's seat and lease it for the current user session
    ''' </summary>
    ''' <param name="machineID"></param>
    ''' <param name="type"></param>
    ''' <param name="activatedOnly"></param>
    Public Function GetLicence(machineID As String, type As LicenceType, activatedOnly As Boolean) As LicenceLeaseResponse Implements ILicensingService.GetLicence
        ' Passing Nothing gives Date's default value, which GetLicence treats as "no borrow", so
        ' the maximum duration check is skipped.
        Return GetLicence(machineID, type, Nothing, activatedOnly)
    End Function

    Public Function ReleaseLicence(machineID As String, licenceID As String) As Boolean Implements ILicensingService.ReleaseLicence
        ' With IsReturn False, a borrowed seat is refused here and must come back through
        ' ReturnLicence.
        Return ReleaseLicence(machineID, licenceID, False)
    End Function

    Public Function BorrowLicence(machineID As String, type As LicenceType, leaseEnd As Date, activatedOnly As Boolean) As LicenceLeaseResponse Implements ILicensingService.BorrowLicence
        Dim result As LicenceLeaseResponse = GetLicence(machineID, type, leaseEnd, activatedOnly)
        ' A failed borrow returns before the state file is touched.
        If result.Status <> LicenceLeaseResponseType.Success Then Return result

        'Permanently record leases that may have to survive crashes and that are virtually checked out/unavailable
        SaveLeasesStatus()
        Return result
    End Function

    Public Function ReturnLicence(machineID As String, licenceID As String) As Boolean Implements ILicensingService.ReturnLicence
        Dim result As Boolean = ReleaseLicence(machineID, licenceID, True)
        ' An unknown id or another machine's seat returns False and leaves the file alone. A seat
        ' that is not checked out still returns True, so that case rewrites the file.
        If Not result Then Return False

        SaveLeasesStatus()
        Return True
    End Function

    ''' <summary>
    ''' Writes only borrowed seats as Seat elements, encrypts the XML with DPAPI for the current
    ''' Windows user and overwrites the whole file. The date pattern must match the one
    ''' RestaureLeasesStatus parses.
    ''' </summary>
    Private Sub SaveLeasesStatus()
        Dim x As New System.Xml.XmlDocument
        Dim root As System.Xml.XmlElement = x.CreateElement("Leases")
        root.SetAttribute("Timestamp", Now.ToString("yyyy-MM-dd HH:mm:ss"))

        For Each s In _Seats
            If Not s.IsBorrowed Then Continue For
            Dim el As System.Xml.XmlElement = x.CreateElement("Seat")
            el.SetAttribute("Id", s.Id)
            el.SetAttribute("SeatNumber", s.SeatNumber.ToString())
            el.SetAttribute("IsBorrowed", s.IsBorrowed.ToString())
            el.SetAttribute("User", s.User)
            el.SetAttribute("Machine", s.Machine)
            el.SetAttribute("LeaseEndDate", s.LeaseEndDate.ToString("yyyy-MM-dd HH:mm:ss"))
            root.AppendChild(el)
        Next

        x.AppendChild(root)

        Dim contents As String = x.OuterXml
        Dim protectedContents As Byte() = ProtectText(contents)
        IO.File.WriteAllBytes(LeasesStatusPath, protectedContents)
    End Sub

    ''' <summary>
    ''' Runs after the seats are loaded, because it can only check out again seats already in
    ''' _Seats; a missing file means there is nothing to restore.
    ''' </summary>
    Private Sub RestaureLeasesStatus()
        If Not IO.File.Exists(LeasesStatusPath) Then Exit Sub
        Dim protectedContents As Byte() = IO.File.ReadAllBytes(LeasesStatusPath)
        Dim contents As String = UnProtectText(protectedContents)
        Dim x As New System.Xml.XmlDocument()
        x.LoadXml(contents)

        For Each el As System.Xml.XmlElement In x.GetElementsByTagName("Seat")
            Dim isBorrowed As Boolean = Boolean.Parse(el.GetAttribute("IsBorrowed"))
            ' A malformed attribute throws here and ends the restore for all following entries;
            ' LoadLicencesSeat catches and logs it.
            Dim leaseEnd As Date = Date.ParseExact(el.GetAttribute("LeaseEndDate"), "yyyy-MM-dd HH:mm:ss", Nothing)
            'Skip resetting from expired borrowed leses
            If isBorrowed AndAlso leaseEnd > Now Then
                Dim id As String = el.GetAttribute("Id")
                Dim seat As Integer = Integer.Parse(el.GetAttribute("SeatNumber"))
                ' Matches on both Id and SeatNumber; a saved seat whose licence file is no longer
                ' loaded is skipped.
                Dim mgr As LicenceLeaseManager = _Seats.FirstOrDefault(Function(m) m.Id = id AndAlso m.SeatNumber = seat)
                If mgr IsNot Nothing Then
                    Dim machine As String = el.GetAttribute("Machine")
                    Dim user As String = el.GetAttribute("User")
                    ' The saved user is passed back because there is no client context during
                    ' start-up.
                    mgr.Checkout(machine, leaseEnd, user)
                End If
            End If
        Next

        ' Rewriting straight away drops skipped entries from the file. Example: a lease that ended
        ' yesterday is skipped above and is absent after this save.
        SaveLeasesStatus()
    End Sub

    ''' <summary>
    ''' Serves both plain leases (leaseEnd equal to Nothing) and borrows; a borrow is refused when
    ''' leaseEnd - Now exceeds MaxLeaseDuration.
    ''' </summary>
    Private Function GetLicence(machineID As String, type As LicenceType, leaseEnd As Date, activatedOnly As Boolean) As LicenceLeaseResponse
        Dim errorMsg As String = ""

        Dim clientUSer As String = GetClientUser()

        'Take Care of borrowing that should exceed the maximum duration of a borrowed licence
        If leaseEnd <> Nothing AndAlso leaseEnd - Now > MaxLeaseDuration Then
            ' Example: with maxLeaseDuration 30 the message shows "30.00:00:00"; a borrow ending
            ' 31 days ahead fails and one ending 29 days ahead passes.
            errorMsg = $"Maximum lease duration is '{MaxLeaseDuration.ToString()}' days"
            Return New LicenceLeaseResponse() With {
                .Message = errorMsg,
                        .Status = LicenceLeaseResponseType.Failed
            }
        End If

        ' A seat of this type already held by the same machine and Windows user is reused first,
        ' so repeat requests from one client take no extra seat. Otherwise the first free seat of
        ' the type is taken, restricted to activated seats when activatedOnly is set.
        Dim lic As LicenceLeaseManager = _Seats.FirstOrDefault(Function(s) s.Type = type AndAlso s.Machine = machineID AndAlso s.User = clientUSer)
        If lic Is Nothing Then lic = _Seats.FirstOrDefault(Function(s) s.Type = type AndAlso s.Available AndAlso (Not activatedOnly OrElse s.IsActivated))

        If lic Is Nothing Then
            LogLicenceDenial(type)
            errorMsg = $"No '{type.ToString()}' licence available"
            LogMessage(errorMsg, LogMessageType.Warning)
            Return New LicenceLeaseResponse() With {
                    .Message = errorMsg,
                    .Status = LicenceLeaseResponseType.Failed
            }
        Else
            ' Checkout gets no user here; the name returned to the client comes from
            ' GetClientUser.
            Dim content As String = lic.Checkout(machineID, leaseEnd, Nothing)
            'At Server level, validate that the usage is ok for the selected client credential
            Dim machineSeats As Integer = GetMachineLicences(machineID).Count
            ' The counts are taken after checkout, so they include the seat just taken, and they
            ' only add a warning to Message while the status stays Success. Example: a machine
            ' already holding one seat takes a second, machineSeats is 2, and the warning is
            ' returned.
            If machineSeats > 1 Then
                errorMsg = $"User checked out {machineSeats} licences from the same machine"
                LogMessage(errorMsg, LogMessageType.Warning)
            Else
                Dim clientSeats As Integer = GetUserLicences().Count
                If clientSeats > 1 Then
                    errorMsg = $"User checked out {clientSeats} licences from different machines"
                    LogMessage(errorMsg, LogMessageType.Warning)
                End If
            End If

            ' ValidLeaseSpan is the same span CheckLeases allows between pings on a non-borrowed
            ' seat.
            Return New LicenceLeaseResponse() With {
                        .Message = errorMsg,
                        .Status = LicenceLeaseResponseType.Success,
                        .Content = content,
                        .Seat = lic.SeatNumber,
                        .User = clientUSer,
                        .ValidLeaseSpan = LicenceUnlockSpan,
                        .IsActivated = lic.IsActivated,
                        .LeaseEndDate = leaseEnd
                }
        End If
    End Function

    ''' <summary>
    ''' The checks run in order: an unknown id gives False, a seat not checked out gives True (so a
    ''' second release does nothing), another machine gives False, and a borrow without IsReturn
    ''' gives False.
    ''' </summary>
    Private Function ReleaseLicence(machineID As String, licenceID As String, IsReturn As Boolean) As Boolean
        Dim licID As String = licenceID
        Dim lic As LicenceLeaseManager = (From l As LicenceLeaseManager In _Seats Where l.Id = licID Select l).FirstOrDefault()
        If lic Is Nothing Then
            LogMessage($"Attempt to release licence id {licID}, that was not found", LogMessageType.Warning)
            Return False
        End If

        If Not lic.CheckedOut Then
            LogMessage($"Attempt to release licence id {licID}, that is not checked out", LogMessageType.Warning)
            Return True
        End If

        If lic.Machine <> machineID Then
            LogMessage($"Attempt to release licence id {licID}, that is checked out by {lic.Machine}", LogMessageType.Warning)
            Return False
        End If

        If lic.IsBorrowed AndAlso Not IsReturn Then
            LogMessage($"Attempt to release borrowed licence id {licID} by {lic.Machine}. Borrowed Licences must be returned using the dedicated ReturnLicence service", LogMessageType.Warning)
            Return False
        End If

        'Regardless on IsActivated status, we allow releasing the licence
        lic.Release(lic.IsBorrowed)
        ' The lease snapshot is logged only when UserHandles reaches zero after this release.
        If lic.UserHandles = 0 Then LogLicenceLease(lic)
        Return True
    End Function

    ''' <summary>
    ''' Frees every seat whose Machine matches, including borrowed ones and whoever holds them, and
    ''' logs each one; an empty list still counts as success. The state file is not rewritten here.
    ''' </summary>
    Public Function ReleaseLicences(machineID As String) As Boolean Implements ILicensingService.ReleaseLicences
        Dim managers As List(Of LicenceLeaseManager) = GetMachineLicences(machineID)
        If managers.Count = 0 Then Return True


        For Each lic As LicenceLeaseManager In managers
            lic.Release(True)
            LogLicenceLease(lic)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Uses the same lookups as ReleaseLicence, but every failed check returns False, including a
    ''' seat that is not checked out.
    ''' </summary>
    Public Function IsValidLease(machineID As String, licenceID As String) As Boolean Implements ILicensingService.IsValidLease

        Dim licID As String = licenceID
        Dim lic As LicenceLeaseManager = (From l As LicenceLeaseManager In _Seats Where l.Id = licID Select l).FirstOrDefault()

        If lic Is Nothing Then
            LogMessage($"Attempt to confirm a lease on missing licence {licID}", LogMessageType.Warning)
            Return False
        End If

        If Not lic.CheckedOut Then
            LogMessage($"Attempt to confirm a lease on licence {licID} that was not checked out", LogMessageType.Warning)
            Return False
        End If

        If lic.Machine <> machineID Then
            LogMessage($"Attempt to confirm the lease on licence {licID} that is already checked out by {lic.Machine}", LogMessageType.Warning)
            Return False
        End If


        '	Methods may be seen as commands when the alter the internal status of the object
        lic.Ping()
        Return True
    End Function

    Public Function GetLicenceLogs() As List(Of LicenceLog) Implements ILicensingService.GetLicenceLogs
        ' Builds one LicenceLog per loaded seat, free or held, at the time of the call.
        Return (From s As LicenceLeaseManager In _Seats Select New LicenceLog(s)).ToList()
    End Function

    Public Function GetDenialsOfService() As List(Of DenialOfService) Implements ILicensingService.GetDenialsOfService
        Return _Denials.ToList()
    End Function

    Public Function GetVersion() As Version Implements ILicensingService.GetVersion
        ' Gives the version of the assembly that contains Server, not the caller's version.
        Return [Assembly].GetExecutingAssembly().GetName().Version
    End Function

    ''' <summary>
    ''' WithEvents lets the Handles clause below follow whichever timer is stored here; setting it
    ''' to Nothing detaches the handler.
    ''' </summary>
    Private WithEvents _LicencesUnlockTimer As Timers.Timer
    Private Sub InitiateUnlockTimer()
        ' Timers.Timer repeats by default, so the leases are checked once per LicenceUnlockSpan.
        _LicencesUnlockTimer = New Timers.Timer(LicenceUnlockSpan.TotalMilliseconds)
        _LicencesUnlockTimer.Start()
    End Sub

    Private Sub TerminateUnlockTimer()
        If _LicencesUnlockTimer Is Nothing Then Exit Sub

        _LicencesUnlockTimer.Stop()
        _LicencesUnlockTimer = Nothing
    End Sub

    Private Sub CheckLeasesTimer_Tick(sender As Object, e As Timers.ElapsedEventArgs) Handles _LicencesUnlockTimer.Elapsed
        CheckLeases()
    End Sub

    ''' <summary>
    ''' A borrowed seat is reclaimed once its end date has passed, any other seat once Now -
    ''' LastPing exceeds the span. Because checks run once per span, a lapsed seat can stay held
    ''' almost twice as long. Example: with 11 minutes, a ping at 10:00 and ticks at 10:05 and
    ''' 10:16, the seat is freed at 10:16.
    ''' </summary>
    Private Sub CheckLeases()
        ' Only an expired borrow changes what the state file holds, so reclaiming an idle plain
        ' lease triggers no save.
        Dim shouldPersistLeases As Boolean = False
        Try
            For Each seat In _Seats
                If Not seat.CheckedOut Then Continue For
                Dim msg As String = Nothing
                If seat.IsBorrowed Then
                    'Check if a borrowed licence is to be returned
                    If seat.LeaseEndDate < Now Then
                        msg = $"Licence '{seat.Id}' of '{seat.User}' was forcibly released because its borrow lease expired."
                        shouldPersistLeases = True
                    End If
                ElseIf Now - seat.LastPing > LicenceUnlockSpan Then
                    msg = $"Licence '{seat.Id}' of '{seat.User}' was forcibly released because it was inactive for too long."
                End If
                ' msg stays Nothing when no rule matched, and VB compares a Nothing string as
                ' equal to "", so only flagged seats are released.
                If msg <> "" Then
                    seat.Release(True)
                    LogLicenceLease(seat)
                    LogMessage(msg, LogMessageType.Warning)
                End If
            Next
        Finally
            ' Placed in Finally so that borrows already reclaimed are saved even when a later seat
            ' throws.
            If shouldPersistLeases Then SaveLeasesStatus()
        End Try
    End Sub

    Public Function GetMaximumLeaseTime() As TimeSpan Implements ILicensingService.GetMaximumLeaseTime
        Return MaxLeaseDuration
    End Function

    ''' <summary>
    ''' machineID is untyped, so the comparison is late-bound; the result includes every seat whose
    ''' Machine equals it.
    ''' </summary>
    Private Function GetMachineLicences(machineID) As List(Of LicenceLeaseManager)
        Return (From l As LicenceLeaseManager In _Seats Where l.Machine = machineID Select l).ToList()
    End Function

    ''' <summary>
    ''' Matches on the caller's Windows name, or on NO_CONTEXT_NAME outside a service call.
    ''' </summary>
    Private Function GetUserLicences() As List(Of LicenceLeaseManager)
        Dim user As String = GetClientUser()
        Return (From l As LicenceLeaseManager In _Seats Where l.User = user Select l).ToList()
    End Function

    ''' <summary>
    ''' Returned as user and IP when there is no WCF operation context, which happens for in-process
    ''' calls.
    ''' </summary>
    Public Const NO_CONTEXT_NAME As String = "Server"

    Public Shared Function GetClientIP() As String
        Dim oContext As ServiceModel.OperationContext = ServiceModel.OperationContext.Current
        If oContext Is Nothing Then Return NO_CONTEXT_NAME

        Dim prop As Channels.MessageProperties = oContext.IncomingMessageProperties
        ' Reads the remote address property that WCF attaches to each incoming message.
        Dim endpoint As Channels.RemoteEndpointMessageProperty = DirectCast(prop(Channels.RemoteEndpointMessageProperty.Name), Channels.RemoteEndpointMessageProperty)
        Return endpoint.Address
    End Function

    Public Shared Function GetClientUser() As String
        If ServiceModel.OperationContext.Current Is Nothing Then Return NO_CONTEXT_NAME
        ' The binding uses Windows client credentials, so this is the caller's Windows account
        ' name.
        Return ServiceModel.OperationContext.Current.ServiceSecurityContext.PrimaryIdentity.Name
    End Function

    ''' <summary>
    ''' All logging passes through here, so a missing Logger just silences the messages.
    ''' </summary>
    Private Sub LogMessage(message As String, Optional type As LogMessageType = LogMessageType.Information)
        If Logger Is Nothing Then Exit Sub
        Logger.LogMessage(message, type)
    End Sub

    ''' <summary>
    ''' Shared, so clients can build a matching binding: message security with Windows credentials.
    ''' The size limits are raised to Int32.MaxValue so large replies such as log lists are not
    ''' rejected by the default quotas.
    ''' </summary>
    Public Shared Function GetBinding() As System.ServiceModel.WSHttpBinding
        Dim WSBinding As System.ServiceModel.WSHttpBinding = New System.ServiceModel.WSHttpBinding(ServiceModel.SecurityMode.Message)
        WSBinding.Security.Message.ClientCredentialType = ServiceModel.MessageCredentialType.Windows
        WSBinding.Security.Message.NegotiateServiceCredential = True
        WSBinding.MaxBufferPoolSize = Int32.MaxValue
        WSBinding.MaxReceivedMessageSize = Int32.MaxValue
        WSBinding.ReaderQuotas.MaxStringContentLength = Int32.MaxValue
        Return WSBinding
    End Function

    Public Shared Function GetEndPointName(url As String) As String
        Return url & "/" & SERVICE_NAME
    End Function

    ''' <summary>
    ''' UnProtectText must use the same entropy and the CurrentUser scope, or Unprotect throws.
    ''' </summary>
    Private Function ProtectText(clearText As String) As Byte()
        Dim buffer() As Byte = Text.Encoding.UTF8.GetBytes(clearText)
        Dim returns() As Byte = ProtectedData.Protect(buffer, Entropy, DataProtectionScope.CurrentUser)
        Return returns
    End Function

    Private Function UnProtectText(protectedBytes As Byte()) As String
        Dim authBuffer() As Byte = ProtectedData.Unprotect(protectedBytes, Entropy, DataProtectionScope.CurrentUser)
        Dim returns As String = System.Text.Encoding.UTF8.GetString(authBuffer)
        Return returns
    End Function

    ''' <summary>
    ''' Used by both ProtectText and UnProtectText; changing these bytes makes an existing state
    ''' file unreadable, and that is then logged as a restore warning.
    ''' </summary>
    Private Function Entropy() As Byte()
        Return Text.Encoding.UTF8.GetBytes("<ENTROPY_PLACEHOLDER>")
    End Function
End Class
