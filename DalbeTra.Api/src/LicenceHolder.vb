Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports IxleRel.Api

Namespace DalbeTra.Api

    ''' <summary>
    ''' Holds the licence of the application, in one of three modes: a nodelock licence file
    ''' activated for this machine, a seat leased or borrowed from a licence server, or a personal
    ''' registration of an e-mail address. Licences, activations and registrations are signed by the
    ''' maker and checked with the public keys of the resources; without them nothing is valid.
    ''' </summary>
    Public NotInheritable Class LicenceHolder

        ''' <summary>
        ''' When set, this environment variable gives the licence server address and users cannot
        ''' change it.
        ''' </summary>
        Public Const SERVER_ADDRESS_VARIABLE As String = "DALBETRA_LIC_SRV_ADDRESS"

        Private Shared ReadOnly _Lock As New Object
        Private Shared _Holder As LicenceHolder

        Public Shared ReadOnly Property Holder As LicenceHolder
            Get
                SyncLock _Lock
                    If _Holder Is Nothing Then _Holder = New LicenceHolder()
                    Return _Holder
                End SyncLock
            End Get
        End Property

        Private _Mode As LicenceMode
        Private _FileLicence As Licence
        Private WithEvents _Client As ServerClient
        Private _ExpiredSeat As Licence

        Private Sub New()
            Try
                _Mode = ConvertUtils.EnumFromString(Of LicenceMode)(My.Settings.LIC_MODE)
            Catch ex As ArgumentException
                _Mode = LicenceMode.Nodelock
            End Try
            LoadModeLicence()
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If _Client IsNot Nothing Then _Client.Dispose()
        End Sub

        ''' <summary>
        ''' Reloads the licence of the current mode: the last licence file, or a seat borrowed
        ''' from the last server. Failures leave the holder without a licence.
        ''' </summary>
        Private Sub LoadModeLicence()
            Try
                If _Mode = LicenceMode.Nodelock AndAlso _FileLicence Is Nothing AndAlso Not String.IsNullOrEmpty(My.Settings.LIC_FILENAME) Then
                    _FileLicence = ReadLicenceFile(My.Settings.LIC_FILENAME)
                ElseIf _Mode = LicenceMode.Floating AndAlso Not String.IsNullOrEmpty(ServerAddress) Then
                    OpenClient(ServerAddress)
                End If
            Catch ex As Exception
                Trace.WriteLine("Licence not loaded: " & ex.Message)
            End Try
        End Sub

#Region " State "

        Public Event LicenceStateChanged(sender As Object, e As LicenceStateChangedEventArgs)
        Public Event LicenceExpiringWarning(sender As Object, e As LicenceExpiringEventArgs)

        Private Sub OnLicenceStateChanged(oldMode As LicenceMode)
            RaiseEvent LicenceStateChanged(Me, New LicenceStateChangedEventArgs(oldMode, _Mode))
        End Sub

        Public Property Mode As LicenceMode
            Get
                Return _Mode
            End Get
            Set(value As LicenceMode)
                If value = _Mode Then Return
                Dim oldMode As LicenceMode = _Mode
                If oldMode = LicenceMode.Floating AndAlso _Client IsNot Nothing AndAlso _Client.HasValidLicence AndAlso Not _Client.Seat.IsBorrowed Then _Client.ReleaseLicence()
                _Mode = value
                My.Settings.LIC_MODE = value.ToString()
                My.Settings.Save()
                LoadModeLicence()
                OnLicenceStateChanged(oldMode)
            End Set
        End Property

        ''' <summary>
        ''' The licence of the current mode: the nodelock file licence or the server seat, none once
        ''' the seat's lease has expired.
        ''' </summary>
        Public ReadOnly Property Token As Licence
            Get
                Select Case _Mode
                    Case LicenceMode.Nodelock : Return _FileLicence
                    Case LicenceMode.Floating : Return If(_Client Is Nothing OrElse _Client.Seat Is _ExpiredSeat, Nothing, _Client.Seat)
                    Case Else : Return Nothing
                End Select
            End Get
        End Property

        Public ReadOnly Property HasLicence As Boolean
            Get
                Return Token IsNot Nothing
            End Get
        End Property

        Private Function IsValidToken() As Boolean
            Dim t As Licence = Token
            Return t IsNot Nothing AndAlso t.Type <> LicenceType.None AndAlso Not t.Expired AndAlso (_Mode = LicenceMode.Floating OrElse t.IsActivated)
        End Function

        Public Function HasValidLicence(throwIfInvalid As Boolean) As Boolean
            Return Check(IsValidToken(), throwIfInvalid, "No valid licence.")
        End Function

        Public Function IsValidViewer(throwIfInvalid As Boolean, Optional allowPersonal As Boolean = True) As Boolean
            Return IsValidLevel(LicenceType.Viewer, throwIfInvalid, allowPersonal)
        End Function

        Public Function IsValidAuthor(throwIfInvalid As Boolean, Optional allowPersonal As Boolean = True) As Boolean
            Return IsValidLevel(LicenceType.Contributor, throwIfInvalid, allowPersonal)
        End Function

        Public Function IsValidAdmin(throwIfInvalid As Boolean, Optional allowPersonal As Boolean = True) As Boolean
            Return IsValidLevel(LicenceType.Developer, throwIfInvalid, allowPersonal)
        End Function

        ''' <summary>
        ''' True with a valid licence of the level or above, or, when allowPersonal is set, with a
        ''' valid personal registration.
        ''' </summary>
        Private Function IsValidLevel(level As LicenceType, throwIfInvalid As Boolean, allowPersonal As Boolean) As Boolean
            Dim valid As Boolean = (IsValidToken() AndAlso Token.Type >= level) OrElse (allowPersonal AndAlso IsValidPersonal)
            Return Check(valid, throwIfInvalid, String.Format("This operation requires a valid {0} licence.", LevelOf(level)))
        End Function

        Private Shared Function Check(valid As Boolean, throwIfInvalid As Boolean, message As String) As Boolean
            If Not valid AndAlso throwIfInvalid Then Throw New DalbeTraLicenseException(message)
            Return valid
        End Function

        Private Shared Function LevelOf(type As LicenceType) As LicenceLevel
            Select Case type
                Case LicenceType.Viewer : Return LicenceLevel.Viewer
                Case LicenceType.Contributor : Return LicenceLevel.Contributor
                Case LicenceType.Developer : Return LicenceLevel.Developer
                Case Else : Return LicenceLevel.None
            End Select
        End Function

        Public ReadOnly Property LicenceLevel As LicenceLevel
            Get
                If IsValidToken() Then Return LevelOf(Token.Type)
                If IsValidPersonal Then Return LicenceLevel.Personal
                Return LicenceLevel.None
            End Get
        End Property

        ''' <summary>
        ''' The licence owner, the registered e-mail in personal mode, else the Windows user.
        ''' </summary>
        Public ReadOnly Property LicensedUser As String
            Get
                If IsValidToken() Then Return Token.LicensedTo
                If IsValidPersonal Then Return PersonalEmail
                Return Environment.UserName
            End Get
        End Property

        Public ReadOnly Property ExpiryDate As Date
            Get
                Return If(Token Is Nothing, Date.MinValue, Token.ExpiryDate)
            End Get
        End Property

        Private Shared ReadOnly Property LicenceKey As String
            Get
                Return If(My.Resources.DALBETRA_LIC_KEY_Public, "")
            End Get
        End Property

        Private Shared ReadOnly Property ActivationKey As String
            Get
                Return If(My.Resources.DALBETRA_ACT_KEY_Public, "")
            End Get
        End Property

#End Region

#Region " Nodelock "

        Private Shared Function ReadLicenceFile(path As String) As Licence
            Dim seats As List(Of Licence)
            Try
                seats = Licence.FromFloatingFile(path, LicenceKey, ActivationKey)
            Catch ex As Exception
                Throw New DalbeTraLicenseException("Licence cannot be loaded." & vbCrLf & ex.Message, ex)
            End Try
            If seats.Count = 0 Then Throw New DalbeTraLicenseException(String.Format("File '{0}' holds no licence.", path))
            ' A seat activated for this machine is taken first.
            Return seats.OrderByDescending(Function(l) l.IsActivated).First()
        End Function

        ''' <summary>
        ''' Loads a nodelock licence file and switches to the nodelock mode. An invalid file throws
        ''' and leaves the current licence.
        ''' </summary>
        Public Sub GetLicenceFromFile(path As String)
            Dim lic As Licence = ReadLicenceFile(path)
            Dim oldMode As LicenceMode = _Mode
            _FileLicence = lic
            My.Settings.LIC_FILENAME = path
            My.Settings.Save()
            If _Mode <> LicenceMode.Nodelock Then Mode = LicenceMode.Nodelock Else OnLicenceStateChanged(oldMode)
        End Sub

        ''' <summary>
        ''' Activates the loaded licence file for a machine (this one when machineId is empty). The
        ''' maker's activation service signs the licence id and machine id; the signature is added
        ''' to the licence file.
        ''' </summary>
        Public Sub Activate(machineId As String)
            If _FileLicence Is Nothing Then Throw New DalbeTraLicenseException("Load a licence file before activating it.")
            Dim thisMachine As String = Licence.GetMachineID()
            Dim machine As String = If(String.IsNullOrEmpty(machineId), thisMachine, machineId)
            Dim signature As String = RequestService(WebInterface.ACTIVATION_URL, "licence", _FileLicence.Id, "machine", machine)

            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            doc.Load(_FileLicence.FileName)
            Dim activation As XmlElement = doc.CreateElement("Activation")
            activation.SetAttribute("LicenceId", _FileLicence.Id)
            activation.SetAttribute("Machine", machine)
            activation.InnerText = signature
            doc.DocumentElement.AppendChild(activation)
            doc.Save(_FileLicence.FileName)

            If machine = thisMachine Then
                GetLicenceFromFile(_FileLicence.FileName)
                If Not _FileLicence.IsActivated Then Throw New DalbeTraLicenseException("The activation was refused.")
            End If
        End Sub

#End Region

#Region " Licence server "

        Public ReadOnly Property IsServerAddressLocked As Boolean
            Get
                Return Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable(SERVER_ADDRESS_VARIABLE))
            End Get
        End Property

        ''' <summary>
        ''' The address of the licence server: the environment variable when set, else the last
        ''' address a seat was obtained from.
        ''' </summary>
        Public ReadOnly Property ServerAddress As String
            Get
                If IsServerAddressLocked Then Return Environment.GetEnvironmentVariable(SERVER_ADDRESS_VARIABLE)
                Return My.Settings.LIC_SERVER_ADDRESS
            End Get
        End Property

        Private Sub OpenClient(url As String)
            If IsServerAddressLocked Then url = ServerAddress
            If _Client IsNot Nothing Then
                If String.Equals(_Client.ServerUrl.TrimEnd("/"c), url.TrimEnd("/"c), StringComparison.OrdinalIgnoreCase) Then Return
                _Client.Dispose()
                _Client = Nothing
            End If
            _Client = New ServerClient(url, LicenceKey, False)
            If Not IsServerAddressLocked Then
                My.Settings.LIC_SERVER_ADDRESS = url
                My.Settings.Save()
            End If
        End Sub

        Private Sub EnterFloatingMode(oldMode As LicenceMode)
            If _Mode <> LicenceMode.Floating Then
                _Mode = LicenceMode.Floating
                My.Settings.LIC_MODE = _Mode.ToString()
                My.Settings.Save()
            End If
            OnLicenceStateChanged(oldMode)
        End Sub

        ''' <summary>
        ''' Leases a seat of the type from the server, for as long as the application runs.
        ''' </summary>
        Public Sub GetLicenceFromServer(url As String, type As LicenceType)
            Dim oldMode As LicenceMode = _Mode
            OpenClient(url)
            _Client.GetLicence(type)
            EnterFloatingMode(oldMode)
        End Sub

        ''' <summary>
        ''' Borrows a seat of the type from the server until leaseEnd, for use without the server.
        ''' </summary>
        Public Sub BorrowLicenceFromServer(url As String, type As LicenceType, leaseEnd As Date)
            Dim oldMode As LicenceMode = _Mode
            OpenClient(url)
            _Client.BorrowLicence(type, leaseEnd)
            EnterFloatingMode(oldMode)
        End Sub

        ''' <summary>
        ''' Gives the held seat back to the server.
        ''' </summary>
        Public Sub ReturnServerLicence()
            If _Client Is Nothing OrElse Not _Client.HasValidLicence Then Return
            If _Client.Seat.IsBorrowed Then _Client.ReturnLicence() Else _Client.ReleaseLicence()
            OnLicenceStateChanged(_Mode)
        End Sub

        ''' <summary>
        ''' The longest time a seat may be borrowed from the server.
        ''' </summary>
        Public Function GetMaxLeaseDuration() As TimeSpan
            If _Client Is Nothing Then OpenClient(ServerAddress)
            Return _Client.GetMaximumLeaseTime()
        End Function

        Private Sub Client_LeaseExpiring(sender As Object, e As LicenceExpiringEventArgs) Handles _Client.LicenceLeaseExpiring
            RaiseEvent LicenceExpiringWarning(Me, e)
        End Sub

        Private Sub Client_LeaseExpired(sender As Object, e As EventArgs) Handles _Client.LicenceLeaseExpired
            _ExpiredSeat = _Client.Seat
            OnLicenceStateChanged(_Mode)
        End Sub

#End Region

#Region " Personal "

        Private ReadOnly Property PersonalEmail As String
            Get
                Dim registration As String = If(My.Settings.LIC_PERSO, "")
                Return registration.Split("#"c)(0)
            End Get
        End Property

        ''' <summary>
        ''' True in personal mode with a registration of this machine signed by the maker.
        ''' </summary>
        Public ReadOnly Property IsValidPersonal As Boolean
            Get
                If _Mode <> LicenceMode.Personal Then Return False
                Dim parts As String() = If(My.Settings.LIC_PERSO, "").Split("#"c)
                If parts.Length <> 2 Then Return False
                Return VerifySignature(parts(0) & "|" & Licence.GetMachineID(), parts(1))
            End Get
        End Property

        Private Shared Function VerifySignature(data As String, signature As String) As Boolean
            Try
                Using rsa As New RSACryptoServiceProvider()
                    rsa.FromXmlString(ActivationKey)
                    Return rsa.VerifyData(Encoding.UTF8.GetBytes(data), "SHA256", Convert.FromBase64String(signature))
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Asks the maker's registration service to send a confirmation code to the address.
        ''' </summary>
        Public Sub RegisterEmail(email As String)
            RequestService(WebInterface.REGISTRATION_URL, "email", email)
        End Sub

        ''' <summary>
        ''' Sends the confirmation code to the registration service, which answers with the signed
        ''' registration of this machine, and switches to the personal mode.
        ''' </summary>
        Public Sub ValidateEmail(email As String, code As String)
            Dim signature As String = RequestService(WebInterface.REGISTRATION_URL, "email", email, "key", code, "machine", Licence.GetMachineID())
            Dim oldMode As LicenceMode = _Mode
            My.Settings.LIC_PERSO = email & "#" & signature.Trim()
            My.Settings.Save()
            _Mode = LicenceMode.Personal
            If Not IsValidPersonal Then
                _Mode = oldMode
                Throw New DalbeTraLicenseException("The registration was refused.")
            End If
            My.Settings.LIC_MODE = _Mode.ToString()
            My.Settings.Save()
            OnLicenceStateChanged(oldMode)
        End Sub

#End Region

        ''' <summary>
        ''' Calls a service of the maker with the query arguments (name, value, name, value...)
        ''' and returns its answer.
        ''' </summary>
        Private Shared Function RequestService(url As String, ParamArray nameValues As String()) As String
            Dim query As New StringBuilder
            For i As Integer = 0 To nameValues.Length - 2 Step 2
                query.Append(If(i = 0, "?", "&")).Append(Uri.EscapeDataString(nameValues(i))).Append("=").Append(Uri.EscapeDataString(If(nameValues(i + 1), "")))
            Next
            Try
                Using reader As New StreamReader(WebUtils.GetProxyResponseStream(url & query.ToString()))
                    Return reader.ReadToEnd()
                End Using
            Catch ex As Exception
                Throw New DalbeTraLicenseException("The licensing service cannot be reached." & vbCrLf & ex.Message, ex)
            End Try
        End Function

    End Class

End Namespace
