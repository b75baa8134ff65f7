Imports System.IO
Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.Text

''' <summary>
''' One licence seat. A floating licence file (*.lic) holds a &lt;Licences&gt; root with one signed
''' &lt;Licence&gt; element per seat (attributes Id, SeatNumber, Type, LicensedTo, IssueDate, ExpiryDate,
''' and an enveloped XML signature made with the licence key), and &lt;Activation LicenceId Machine&gt;
''' elements holding a signature of "Id|Machine" made with the activation key. Only the public keys are
''' handed in: a seat whose signature does not verify is refused.
''' </summary>
Public Class Licence

    ''' <summary>
    ''' The day-only format of IssueDate and ExpiryDate; the lease format below adds the time of
    ''' day.
    ''' </summary>
    Private Const XML_DATE_FORMAT As String = "yyyy-MM-dd"
    Private Const XML_LEASE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

    Public Property Id As String
    Public Property SeatNumber As Integer
    Public Property Type As LicenceType
    Public Property LicensedTo As String
    Public Property IssueDate As Date
    Public Property ExpiryDate As Date
    Public Property IsActivated As Boolean
    ''' <summary>
    ''' Nothing (Date.MinValue) unless the seat is borrowed; IsBorrowed tests exactly this.
    ''' </summary>
    Public Property LeaseEndDate As Date
    Public Property FileName As String

    ''' <summary>The signed seat element, as the server sends it to its clients.</summary>
    Public Property Content As String

    Public ReadOnly Property Expired As Boolean
        Get
            ' ExpiryDate carries no time, so a seat counts as expired from the start of its expiry
            ' day, compared against local time.
            Return ExpiryDate < Now
        End Get
    End Property

    Public ReadOnly Property IsBorrowed As Boolean
        Get
            Return LeaseEndDate <> Nothing
        End Get
    End Property

    Public ReadOnly Property DurationLeft As Integer
        Get
            ' Whole days to the expiry day, negative once it has passed. For example, an expiry
            ' three days after today gives 3; both dates are at midnight, so no fraction is
            ' rounded.
            Return CInt(Math.Round((ExpiryDate - Today).TotalDays))
        End Get
    End Property

    Public Shared Function FromFloatingFile(path As String, licenceKey As String, activationKey As String) As List(Of Licence)
        Dim doc As New System.Xml.XmlDocument With {.PreserveWhitespace = True}
        doc.Load(path)
        ' Computed once for all the seats of the file.
        Dim machine As String = GetMachineID()
        Dim result As New List(Of Licence)
        For Each el As System.Xml.XmlElement In doc.DocumentElement.GetElementsByTagName("Licence")
            ' Each seat's signature is checked with the licence key. A single failing seat throws,
            ' and no list is returned.
            Dim lic As Licence = FromSignedElement(el, licenceKey)
            lic.FileName = path
            ' Every Activation element is scanned for each seat. One matching both Id and this
            ' machine has its "Id|Machine" signature verified, so an activation made for another
            ' machine leaves IsActivated False; when several match, the last decides.
            For Each act As System.Xml.XmlElement In doc.DocumentElement.GetElementsByTagName("Activation")
                If act.GetAttribute("LicenceId") = lic.Id AndAlso act.GetAttribute("Machine") = machine Then
                    lic.IsActivated = VerifyData(lic.Id & "|" & machine, act.InnerText, activationKey)
                End If
            Next
            result.Add(lic)
        Next
        Return result
    End Function

    Public Shared Function FromServerResponse(response As LicenceLeaseResponse, publicKey As String) As Licence
        ' The content is verified with the key before the seat number, activation and lease end
        ' from the response are applied.
        Dim lic As Licence = FromContent(response.Content, publicKey)
        lic.SeatNumber = response.Seat
        lic.IsActivated = response.IsActivated
        lic.LeaseEndDate = response.LeaseEndDate
        Return lic
    End Function

    ''' <summary>Reads a borrowed seat saved by SaveLeaseToken on this machine; throws when it is expired or fails the check.</summary>
    Public Shared Function FromLeaseToken(path As String, publicKey As String) As Licence
        ' DPAPI with CurrentUser scope means only the Windows user who saved the token can decrypt
        ' it; for anyone else this line throws.
        Dim clear As Byte() = ProtectedData.Unprotect(File.ReadAllBytes(path), Nothing, DataProtectionScope.CurrentUser)
        Dim doc As New System.Xml.XmlDocument
        doc.LoadXml(Encoding.UTF8.GetString(clear))
        Dim root As System.Xml.XmlElement = doc.DocumentElement
        ' The machine and the lease end are checked before the seat's signature.
        If root.GetAttribute("Machine") <> GetMachineID() Then Throw New ArgumentException("The lease token belongs to another machine")
        Dim leaseEnd As Date = Date.ParseExact(root.GetAttribute("LeaseEndDate"), XML_LEASE_FORMAT, CultureInfo.InvariantCulture)
        If leaseEnd < Now Then Throw New ArgumentException("The lease token expired")
        ' InnerText returns the seat XML that SaveLeaseToken stored as text, which is then
        ' verified like a server response.
        Dim lic As Licence = FromContent(root.InnerText, publicKey)
        lic.SeatNumber = Integer.Parse(root.GetAttribute("Seat"))
        lic.IsActivated = Boolean.Parse(root.GetAttribute("IsActivated"))
        lic.LeaseEndDate = leaseEnd
        Return lic
    End Function

    Public Sub SaveLeaseToken(path As String)
        Dim doc As New System.Xml.XmlDocument
        Dim root As System.Xml.XmlElement = doc.CreateElement("LeaseToken")
        root.SetAttribute("Machine", GetMachineID())
        root.SetAttribute("Seat", SeatNumber.ToString())
        root.SetAttribute("IsActivated", IsActivated.ToString())
        ' Written in the invariant lease format so that ParseExact in FromLeaseToken reads it back
        ' under any culture. Seconds are kept and fractions of a second are dropped.
        root.SetAttribute("LeaseEndDate", LeaseEndDate.ToString(XML_LEASE_FORMAT, CultureInfo.InvariantCulture))
        ' The signed seat is stored as escaped text, so it is returned unchanged and its signature
        ' can still be verified.
        root.InnerText = Content
        doc.AppendChild(root)
        ' The folder is created first, because WriteAllBytes does not create missing folders.
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        File.WriteAllBytes(path, ProtectedData.Protect(Encoding.UTF8.GetBytes(doc.OuterXml), Nothing, DataProtectionScope.CurrentUser))
    End Sub

    ''' <summary>An identifier of this machine, e.g. 123456AB-CDEF-...</summary>
    Public Shared Function GetMachineID() As String
        Using sha As SHA1 = SHA1.Create()
            ' Upper-cased so the ID does not depend on the case of the machine name.
            Dim hash As Byte() = sha.ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName.ToUpperInvariant()))
            ' A SHA-1 hash is 20 bytes; keeping the first 16 fills a Guid, whose upper-case text
            ' form is the ID.
            ReDim Preserve hash(15)
            Return New Guid(hash).ToString().ToUpperInvariant()
        End Using
    End Function

    Private Shared Function FromContent(content As String, publicKey As String) As Licence
        ' PreserveWhitespace keeps the text exactly as it was signed, since any whitespace change
        ' would fail the signature check.
        Dim doc As New System.Xml.XmlDocument With {.PreserveWhitespace = True}
        doc.LoadXml(content)
        Return FromSignedElement(doc.DocumentElement, publicKey)
    End Function

    Private Shared Function FromSignedElement(el As System.Xml.XmlElement, publicKey As String) As Licence
        Dim doc As New System.Xml.XmlDocument With {.PreserveWhitespace = True}
        ' Imported into a document of its own, so the enveloped signature covers this seat alone
        ' rather than the whole file.
        doc.AppendChild(doc.ImportNode(el, True))
        Dim signed As New SignedXml(doc)
        Dim signatures As System.Xml.XmlNodeList = doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
        ' Exactly one signature is accepted; none or several throw.
        If signatures.Count <> 1 Then Throw New CryptographicException("The licence is not signed")
        signed.LoadXml(DirectCast(signatures(0), System.Xml.XmlElement))
        Using rsa As New RSACryptoServiceProvider()
            rsa.FromXmlString(publicKey)
            ' CheckSignature with this key verifies against that key only, not against any key
            ' carried inside the signature.
            If Not signed.CheckSignature(rsa) Then Throw New CryptographicException("The licence signature is not valid")
        End Using

        Dim root As System.Xml.XmlElement = doc.DocumentElement
        ' The attributes are read only after the signature has verified. Content keeps the
        ' verified element so it can be sent on or saved in a lease token.
        Return New Licence() With {
            .Id = root.GetAttribute("Id"),
            .SeatNumber = Integer.Parse(root.GetAttribute("SeatNumber")),
            .Type = CType(Integer.Parse(root.GetAttribute("Type")), LicenceType),
            .LicensedTo = root.GetAttribute("LicensedTo"),
            .IssueDate = Date.ParseExact(root.GetAttribute("IssueDate"), XML_DATE_FORMAT, CultureInfo.InvariantCulture),
            .ExpiryDate = Date.ParseExact(root.GetAttribute("ExpiryDate"), XML_DATE_FORMAT, CultureInfo.InvariantCulture),
            .Content = root.OuterXml
        }
    End Function

    Private Shared Function VerifyData(data As String, signature As String, publicKey As String) As Boolean
        Try
            Using rsa As New RSACryptoServiceProvider()
                rsa.FromXmlString(publicKey)
                ' RSA with SHA-256 and PKCS#1 v1.5 padding.
                Return rsa.VerifyData(Encoding.UTF8.GetBytes(data), "SHA256", Convert.FromBase64String(signature))
            End Using
        Catch ex As Exception
            ' Any error, such as bad Base64 or an unreadable key, counts as not verified instead
            ' of throwing.
            Return False
        End Try
    End Function

End Class
