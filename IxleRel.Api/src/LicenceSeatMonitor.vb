''' <summary>
''' Tracks the lease state of a single licence seat, wrapping the Licence that supplies its id,
''' type, expiry and content. Checkout starts a lease for a machine and the calling user, or hands a
''' repeat request from the same machine and user to AddHandle. Ping refreshes the last-ping time.
''' Release lowers the handle count, and when it reaches zero it records the lease end and the last
''' holder, then clears the current one. All members share the private fields, so a lease moves
''' through Checkout, then optional AddHandle and Ping calls, then Release.
''' </summary>
Public Class LicenceSeatMonitor

    Private ReadOnly _Seat As Licence

    Private _Machine As String

    Private _LastMachine As String
    Private _User As String

    Private _LastUser As String

    Private _LeaseStartDate As Date
    Private _LeaseEndedDate As Date

    Private _LeasesCount As Integer = 0
    Private _UserHandles As Integer = 0

    Private _LastPing As Date

    Public Sub New(seat As Licence)
        _Seat = seat
    End Sub

    Public ReadOnly Property Id As String
        Get
            Return _Seat.Id
        End Get
    End Property

    Public ReadOnly Property SeatNumber As Integer
        Get
            Return _Seat.SeatNumber
        End Get
    End Property

    Public ReadOnly Property Type As LicenceType
        Get
            Return _Seat.Type
        End Get
    End Property

    Public ReadOnly Property ExpiryDate As Date
        Get
            Return _Seat.ExpiryDate
        End Get
    End Property

    Public ReadOnly Property Expired As Boolean
        Get
            Return _Seat.Expired
        End Get
    End Property

    Public ReadOnly Property Machine As String
        Get
            Return _Machine
        End Get
    End Property

    Public ReadOnly Property LastMachine As String
        Get
            Return _LastMachine
        End Get
    End Property

    Public ReadOnly Property User As String
        Get
            Return _User
        End Get
    End Property

    Public ReadOnly Property LastUser As String
        Get
            Return _LastUser
        End Get
    End Property

    Public ReadOnly Property CheckedOut As Boolean
        Get
            ' Release sets _Machine to Nothing, and VB string comparison treats Nothing as "", so
            ' a released or never-used seat reads as not checked out.
            Return _Machine <> ""
        End Get
    End Property

    Public ReadOnly Property Available As Boolean
        Get
            Return Not CheckedOut AndAlso Not Expired
        End Get
    End Property

    Public ReadOnly Property LeaseStartDate As Date
        Get
            Return _LeaseStartDate
        End Get
    End Property

    Public ReadOnly Property LeaseEndedDate As Date
        Get
            Return _LeaseEndedDate
        End Get
    End Property

    Public ReadOnly Property LeaseDuration As TimeSpan
        Get
            ' Measured from the current time, so the value keeps growing while the lease is held.
            Return Now - LeaseStartDate
        End Get
    End Property

    Public ReadOnly Property LeasesCount As Integer
        Get
            Return _LeasesCount
        End Get
    End Property

    Public ReadOnly Property UserHandles As Integer
        Get
            Return _UserHandles
        End Get
    End Property

    Public ReadOnly Property LastPing As Date
        Get
            Return _LastPing
        End Get
    End Property

    Public Function Checkout(machineID As String) As String
        Dim user As String = Server.GetClientUser
        ' Not Available covers both a held seat and an expired one, so any caller other than the
        ' current holder gets an ArgumentException.
        If Not Available Then
            ' Example: the seat is held by machine M1 for user U; another call from M1 by U raises
            ' handles from 1 to 2, while a call from M2 throws.
            If _Machine = machineID AndAlso _User = user Then
                'let second check-out pass - ensures other wcf connection from same client gets connected to the same machine
                'this is because wcf internally wraps calls to this api and puts a mutex in between
                Return AddHandle(machineID)
            Else
                Throw New ArgumentException("Licence is already checked out")
            End If
        End If

        _Machine = machineID
        _User = user

        _LeaseStartDate = Now
        _LastPing = _LeaseStartDate
        _LeaseEndedDate = Nothing

        ' LeasesCount only ever grows and counts every lease started; the handle count starts this
        ' lease at 1 because Release left it at 0.
        _LeasesCount += 1
        _UserHandles += 1

        Return _Seat.Content

    End Function

    Public Function AddHandle(machineID As String) As String

        ' Because AddHandle is public and can be called directly, it checks both the machine and
        ' the user itself instead of relying on Checkout.
        If _Machine <> machineID Then
            Throw New ArgumentException("Cannot add handle from 2 different machines")
        End If

        If _User <> Server.GetClientUser Then
            Throw New ArgumentException("Cannot add handle from 2 different users")
        End If

        _UserHandles += 1
        _LastPing = Now


        Return _Seat.Content

    End Function

    Public Sub Ping()
        _LastPing = Now
    End Sub

    Public Sub Release(allHandles As Boolean)

        ' Example: with 3 handles, Release(False) leaves 2 and the lease stays open; at 1 handle,
        ' or with allHandles, the count drops to 0 and the lease ends.
        If allHandles OrElse _UserHandles = 1 Then
            _UserHandles = 0
        Else
            _UserHandles -= 1
        End If

        If _UserHandles = 0 Then
            _LeaseEndedDate = Now
            ' The holder is saved before the fields below are cleared, so LastUser and LastMachine
            ' still report who held the seat.
            _LastUser = User
            _LastMachine = Machine
            Dim duration As TimeSpan = LeaseEndedDate - LeaseStartDate

            _Machine = Nothing
            _User = Nothing
            ' Dates are reset to their default, but LeasesCount is kept across leases.
            _LeaseStartDate = Nothing
            _LastPing = Nothing

        End If

    End Sub

End Class
