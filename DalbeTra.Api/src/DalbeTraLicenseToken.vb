Imports System.Xml
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Globalization

Namespace DalbeTra.Api
Public NotInheritable Class DalbeTraLicenseToken
    ' File loaded
    Private _FileName As String
    Public ReadOnly Property FileName() As String
        Get
            Return _FileName
        End Get
    End Property
    ' Issue date 
    Private Const XML_LIC_ISSUEDATE As String = "IssueDate"
    Private _IssueDate As Date

    ''' <summary>
    ''' License issue date
    ''' </summary>
    ''' <value>Issue date</value>
    ''' <returns>Issue date</returns>
    Public ReadOnly Property IssueDate() As Date
        Get
            Return _IssueDate
        End Get
    End Property

    '==============================================
    ' Licence owner
    Private Const XML_LIC_LICENSEDTO As String = "LicensedTo"
    Private _LicensedTo As String

    ''' <summary>
    ''' Owner of the licence
    ''' </summary>
    ''' <value>Licence owner</value>
    ''' <returns>Licence owner</returns>
    Public ReadOnly Property LicensedTo() As String
        Get
            Return _LicensedTo
        End Get
    End Property
    ' Contact
    Private Const XML_LIC_CONTACT As String = "Contact"
    Private _Contact As String
    Public ReadOnly Property Contact() As String
        Get
            Return _Contact
        End Get
    End Property
    ' Licence type
    Private Const XML_LIC_TYPE As String = "Type"
    Private Enum DalbeTraLicenseType
        None = 0
        Viewer = 23
        Custom = 67
        Full = 109
    End Enum
    Private _Type As DalbeTraLicenseType = DalbeTraLicenseType.None
    Public ReadOnly Property Type() As String
        Get
            Return _Type.ToString()
        End Get
    End Property
    ' Expiry date
    Private Const XML_LIC_EXPIRYDATE As String = "ExpiryDate"
    Private _ExpiryDate As Date
    Public ReadOnly Property ExpiryDate() As Date
        Get
            Return _ExpiryDate
        End Get
    End Property
    ' Expired            
    Public ReadOnly Property Expired() As Boolean
        Get
            Return (Me._ExpiryDate < Now)
        End Get
    End Property
    ' Valid
    Public ReadOnly Property Valid() As Boolean
        Get
            Return (_Type <> DalbeTraLicenseType.None AndAlso Not Expired)
        End Get
    End Property
    Public ReadOnly Property Duration() As Integer
        Get
            Return CInt(Math.Round((ExpiryDate - IssueDate).TotalDays))
        End Get
    End Property
    Public ReadOnly Property DurationLeft() As Integer
        Get
            Return CInt(Math.Round((ExpiryDate - Today).TotalDays))
        End Get
    End Property
    ' Identifier
    Private Const XML_LIC_ID As String = "Id"
    Private _Id As Guid
    ''' <summary>
    ''' Licence Uuid
    ''' </summary>
    ''' <value>Uuid of the license</value>
    ''' <returns>Uuid of the license</returns>
    Public ReadOnly Property Id() As Guid
        Get
            Return _Id
        End Get
    End Property
    ''' <summary>
    ''' Load license from the specified file
    ''' </summary>
    ''' <param name="filename">License file name</param>
    Private Sub LoadLicenseFile(ByVal filename As String)
        Try
            'Check if file exists
            If Not IO.File.Exists(filename) Then
                Throw New DalbeTraLicenseException(String.Format("License file not found: '{0}'", filename))
            Else
                _FileName = filename
            End If
            'Load file content
            Dim encryptedLicense As String
            Using sr As New IO.StreamReader(filename)
                encryptedLicense = sr.ReadToEnd
            End Using
            'Decrypt license content
            Dim decryptedLicense As String = DecryptLicense(encryptedLicense)
            'Read xml license file
            ReadXml(decryptedLicense)
        Catch ex As Exception
            Throw New DalbeTraLicenseException("License cannot be loaded." + vbCrLf + ex.Message)
        End Try
    End Sub
    Public Sub New(ByVal filename As String)
        'Ini encryption provider
        iniEncryption()
        ' Load file
        LoadLicenseFile(filename)
    End Sub
    Private Const XML_DATE_FORMAT As String = "yyyy-MM-dd"
    Private XML_DATE_FPROVIDER As IFormatProvider = CultureInfo.InvariantCulture

    ''' <summary>
    ''' Read license content in xml string
    ''' </summary>
    ''' <param name="xmlLicense">Xml license content</param>
    Private Sub ReadXml(ByVal xmlLicense As String)
        'Instantiate dom model
        Dim xdoc As New XmlDocument
        'Load xml
        xdoc.LoadXml(xmlLicense)
        'Read license tag as root
        Dim xel_license As XmlElement = DirectCast(xdoc.FirstChild, XmlElement)
        'Extract information
        Me._IssueDate = Date.ParseExact(xel_license.GetAttribute(XML_LIC_ISSUEDATE), XML_DATE_FORMAT, XML_DATE_FPROVIDER)
        Me._LicensedTo = xel_license.GetAttribute(XML_LIC_LICENSEDTO)
        Me._Contact = xel_license.GetAttribute(XML_LIC_CONTACT)
        Me._Type = CInt(xel_license.GetAttribute(XML_LIC_TYPE))
        Me._ExpiryDate = Date.ParseExact(xel_license.GetAttribute(XML_LIC_EXPIRYDATE), XML_DATE_FORMAT, XML_DATE_FPROVIDER)
        Me._Id = Guid.Parse(xel_license.GetAttribute(XML_LIC_ID))
    End Sub

#Region " Encryption "
    Private TripleDes As TripleDESCryptoServiceProvider
    ''' <summary>
    ''' Initialize key and iv encryption
    ''' </summary>
    Private Sub iniEncryption()
        ' Define the secret key to use for the encryption/decryption
        ' Note: any plain-text can be used and is automatically hashed
        ' to create a proper key
        Dim key As String = "LICENSE_KEY_PLACEHOLDER"
        ' Create an encryption object
        TripleDes = New TripleDESCryptoServiceProvider()
        ' Initialize the crypto provider with the hashed key
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        ' Define the Initialization Vector (IV) for the TripleDES encryption
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim sha1 As New SHA1CryptoServiceProvider

        ' Hash the key 
        Dim keyBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(key)
        Dim hash() As Byte = sha1.ComputeHash(keyBytes)

        ' Truncate or pad the hash
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    ''' <summary>
    ''' Decrypt the encrypted license content
    ''' </summary>
    ''' <param name="encryptedLicense">Encrypted license content</param>
    ''' <returns>Plaintext xml license content</returns>
    Private Function DecryptLicense(ByVal encryptedLicense As String) As String
        ' Declare a new instance of the crypto stream
        Dim decStream As CryptoStream
        ' Convert the ciphertext into a byte array.
        Dim cipherTextArray() As Byte = Convert.FromBase64String(encryptedLicense)
        ' Create a new memory stream to contain the decrypted data
        Dim msDecrypt = New IO.MemoryStream()

        ' Instruct the CryptoStream to decrypt the data into the MemoryStream,
        ' using the TripleDESCryptoServiceProvider created above
        decStream = New CryptoStream(msDecrypt, TripleDes.CreateDecryptor(), _
               CryptoStreamMode.Write)

        ' Decrypt the data
        decStream.Write(cipherTextArray, 0, cipherTextArray.Length)
        decStream.FlushFinalBlock()

        ' Copy decrypted xml license to string
        Return System.Text.Encoding.Unicode.GetString(msDecrypt.ToArray())
    End Function
#End Region

End Class
End Namespace
