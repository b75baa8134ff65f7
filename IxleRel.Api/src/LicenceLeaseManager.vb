''' <summary>
''' Tracks the lease on one licence seat: it passes the seat's own data through unchanged and keeps
''' which machine and user hold it, since when, until when and how many handles they have open.
''' Checkout claims a free seat for the calling machine and user, or adds a handle when the same
''' pair asks again, and returns the seat content. Ping refreshes the last-seen time. Release closes
''' one or all handles, and once none remain it ends the lease and records the last holder.
''' </summary>
Friend Class LicenceLeaseManager

    Private ReadOnly _Seat As Licence

    ' 123456-ABCD-...
    Private _Machine As String

    ' 123456-...
    Private _LastMachine As String

    Private _User As String

    Private _LastUser As String

    ' Tue, 01 May 2014 22:30:12
    Private _LeaseEndDate As Date

    ' Tue, 01 May 2014 22:30:12
    Private _LeaseStartDate As Date

    ' Tue, 01 May 2014 22:30:12
    Private _LeaseEndedDate As Date

    ' 1
    Private _LeasesCount As Integer = 0

    ' 1
    Private _UserHandles As Integer = 0

    ' Tue, 01 May 2014 22:30:12
    Private _LastPing As Date

    Public Sub New(seat As Licence)
        Me._Seat = seat
    End Sub

#Region "Properties passthroughs"

    ' 123456-ABCD-...
    Public ReadOnly Property Id() As String
        Get
            Return _Seat.Id
        End Get
    End Property

    ' 1
    Public ReadOnly Property SeatNumber() As Integer
        Get
            Return _Seat.SeatNumber
        End Get
    End Property

    ' Perpetual
    Public ReadOnly Property Type() As LicenceType
        Get
            Return _Seat.Type
        End Get
    End Property

    ' Tue, 01 May 2014
    Public ReadOnly Property ExpiryDate() As Date
        Get
            Return _Seat.ExpiryDate
        End Get
    End Property

    Public ReadOnly Property Expired() As Boolean
        Get
            Return _Seat.Expired
        End Get
    End Property

    Public ReadOnly Property IsActivated() As Boolean
        Get
            Return _Seat.IsActivated
        End Get
    End Property

    ' BLOB OF DATA
    Public ReadOnly Property Content() As String
        Get
            Return _Seat.Content
        End Get
    End Property

#End Region

#Region "Lease Properties"

    ' 123456-ABCD-...
    Public ReadOnly Property Machine() As String
        Get
            Return _Machine
        End Get
    End Property

    ' 123456-ABCD-...
    Public ReadOnly Property LastMachine() As String
        Get
            Return _LastMachine
        End Get
    End Property

    Public ReadOnly Property User() As String
        Get
            Return _User
        End Get
    End Property

    Public ReadOnly Property LastUser() As String
        Get
            Return _LastUser
        End Get
    End Property

    Public ReadOnly Property CheckedOut() As Boolean
        Get
            ' VB string comparison treats Nothing as an empty string, so a seat never leased, or
            ' cleared by Release, reads as not checked out.
            Return _Machine <> ""
        End Get
    End Property

    Public ReadOnly Property IsBorrowed() As Boolean
        Get
            ' A default Date means no fixed end, so a Checkout with no leaseEnd gives an open
            ' lease that is not borrowed.
            Return _LeaseEndDate <> Nothing
        End Get
    End Property

    ' Tue, 01 May 2014 22:30:12
    Public ReadOnly Property LeaseEndDate() As Date
        Get
            Return _LeaseEndDate
        End Get
    End Property


    Public ReadOnly Property Available() As Boolean
        Get
            ' Free only when nobody holds the seat and the licence itself has not expired.
            Return Not CheckedOut AndAlso Not Expired
        End Get
    End Property


    Public ReadOnly Property LeaseStartDate() As Date
        Get
            Return _LeaseStartDate
        End Get
    End Property

    Public ReadOnly Property LeaseEndedDate() As Date
        Get
            Return _LeaseEndedDate
        End Get
    End Property

    Public ReadOnly Property LeaseDuration() As TimeSpan
        Get
            Return Now - LeaseStartDate
        End Get
    End Property

    Public ReadOnly Property LeasesCount() As Integer
        Get
            Return _LeasesCount
        End Get
    End Property

    Public ReadOnly Property UserHandles() As Integer
        Get
            Return _UserHandles
        End Get
    End Property

    Public ReadOnly Property LastPing() As Date
        Get
            Return _LastPing
        End Get
    End Property

#End Region

#Region "Lease Methods"

    Public Function Checkout(ByVal machineID As String, ByVal leaseEnd As Date, Optional OnBehalf As String = Nothing) As String
        Dim clientUser As String = Server.GetClientUser()
        ' Only the caller named "Server" can lease for another user; for anyone else OnBehalf is
        ' ignored.
        If clientUser = "Server" AndAlso Not String.IsNullOrEmpty(OnBehalf) Then clientUser = OnBehalf
        If Not Available Then
            ' The same machine and user asking again get another handle on their lease rather than
            ' a new lease; any other caller is refused.
            If (_Machine = machineID AndAlso _User = clientUser) Then
                Return AddHandle(machineID)
            Else
                Throw New ArgumentException("Licence is already checked out")
            End If
        End If

        ' A lease end may not pass the seat expiry. For example, an expiry of 1 May with a lease
        ' end of 2 May throws, while 1 May itself is allowed. The check comes first, so a refused
        ' lease leaves the seat free.
        If leaseEnd <> Nothing AndAlso ExpiryDate < leaseEnd Then Throw New ArgumentException("Attempt to lease a licence beyond its expiry date.")

        _Machine = machineID
        _User = clientUser
        _LeaseStartDate = Now
        ' The first ping time equals the lease start, so a new lease counts as just seen.
        _LastPing = _LeaseStartDate
        _LeaseEndedDate = Nothing
        ' LeasesCount is never reset, so it totals every lease granted on this seat, while the
        ' handle count starts at one.
        _LeasesCount += 1
        _UserHandles += 1

        _LeaseEndDate = leaseEnd

        Return Content

    End Function

    ''' <summary>
    ''' Both checks repeat what Checkout tested, then one more handle is counted and the lease is
    ''' marked as seen.
    ''' </summary>
    Private Function AddHandle(machineID As String) As String
        If _Machine <> machineID Then Throw New ArgumentException("Cannot add handle from 2 different machines")
        If _User <> Server.GetClientUser() Then Throw New ArgumentException("Cannot add handle from 2 different users")
        _UserHandles += 1
        Ping()

        Return _Seat.Content
    End Function

    Public Sub Ping()
        _LastPing = Now
    End Sub

    ''' <summary>
    ''' For example, with three handles, Release(False) leaves two and keeps the lease, while
    ''' Release(True) drops to zero and ends it.
    ''' </summary>
    Public Sub Release(ByVal allHandles As Boolean)

        ' Handle closing handles instead of the entire lease
        If allHandles OrElse _UserHandles = 1 Then
            _UserHandles = 0
        Else
            _UserHandles -= 1
        End If

        ' Release the lease if there are no more handles
        If _UserHandles = 0 Then
            _LeaseEndedDate = Now
            ' Holder details are copied to the Last fields before the current ones are cleared
            ' below.
            _LastUser = User
            _LastMachine = Machine
            Dim duration As TimeSpan = LeaseEndedDate - LeaseStartDate
            ' Clearing the machine makes CheckedOut false, so the seat is available again unless
            ' the licence has expired.
            _Machine = Nothing
            _User = Nothing
            _LeaseStartDate = Nothing
            _LastPing = Nothing
            _LeaseEndDate = Nothing
        End If
    End Sub

#End Region

End Class
