#Region "Imports"

Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Xml

#End Region 'Imports

Namespace DalbeTra.Api


    ''' ----------------------------------------------------------------------------
    ''' <exclude/>
    ''' <summary>
    ''' Base class for public XML-serializable objects.
    ''' Provides abstract methods for serialization and deserialization.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Public MustInherit Class XmlSerializable
        Implements ICloneable
        Implements INotifyPropertyChanged
        Implements ICancelEdit

#Region " Property Setters "

        ''' <summary>
        ''' Returns False and raises nothing when the stored value already equals the new one, so
        ''' repeated identical assignments never trigger checks or events. Otherwise, outside
        ''' deserialization, it throws a licence exception when the admin check fails and then calls
        ''' EnableEditing, which may raise EditingPasswordRequired or throw. The field is written
        ''' only after both checks pass; then PropertyChanged fires and True is returned.
        ''' </summary>
        Protected Function SetProperty(Of T)(ByRef storage As T, value As T, <CallerMemberName()> Optional propertyName As String = Nothing) As Boolean

            If Equals(storage, value) Then
                Return False
            Else
                ' LoadXmlElement sets this flag, so restoring data from XML bypasses both the
                ' licence check and the editing lock.
                If Not _IsDeserializing Then
                    If IsConfigurationLicenceLocked Then Throw New DalbeTraLicenseException("Changing the configuration requires an Admin licence.")
                    EnableEditing()
                End If
                storage = value
                OnPropertyChanged(PropertyName)
                Return True
            End If
        End Function

        ''' <summary>
        ''' Same equality short-circuit and notification as SetProperty, but with no licence or
        ''' editing check. It is used for state such as the file path, which must change even when
        ''' the configuration is locked.
        ''' </summary>
        Protected Function SetUnlockedProperty(Of T)(ByRef storage As T, value As T, <CallerMemberName()> Optional PropertyName As String = Nothing) As Boolean

            If Equals(storage, value) Then
                Return False
            Else
                storage = value
                OnPropertyChanged(PropertyName)
                Return True
            End If
        End Function

#End Region 'Property Setters

#Region " Property Changed Event "

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' CallerMemberName fills the name when this is called from a property setter.
        ''' SetSerializedFilePath passes explicit names for the derived read-only properties.
        ''' </summary>
        Protected Overridable Sub OnPropertyChanged(<CallerMemberName()> Optional PropertyName As String = Nothing)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
        End Sub

#End Region 'Property Changed Event

#Region " Configuration Licence Locking "

        Public ReadOnly Property IsConfigurationLicenceLocked As Boolean
            Get
                ' True whenever the licence holder does not report a valid admin licence.
                ' SetProperty uses this to refuse changes outside deserialization.
                Return Not LicenceHolder.Holder.IsValidAdmin(False, True)
            End Get
        End Property

#End Region 'Configuration Licence Locking

#Region " Serialization Path Properties "

        ''' <summary>
        ''' Changed only through SetSerializedFilePath. It starts empty, is cleared to Nothing at
        ''' the start of each LoadXmlElement, and is set again by SaveAs, DeserializeFile and
        ''' CancelEditObject.
        ''' </summary>
        Private _SerializedFilePath As String = ""
        Public ReadOnly Property SerializedFilePath As String
            Get
                Return _SerializedFilePath
            End Get
        End Property
        Private Sub SetSerializedFilePath(path As String)
            ' The four dependent properties are computed from the path, so they are announced only
            ' when SetUnlockedProperty reports an actual change.
            If SetUnlockedProperty(_SerializedFilePath, path, NameOf(SerializedFilePath)) Then
                OnPropertyChanged(NameOf(HasSerializedPath))
                OnPropertyChanged(NameOf(SerializedDirectory))
                OnPropertyChanged(NameOf(IsSerializedPathUrl))
                OnPropertyChanged(NameOf(IsValidSerializationPath))
            End If
        End Sub

        Public ReadOnly Property HasSerializedPath As Boolean
            Get
                Return Not String.IsNullOrEmpty(SerializedFilePath)
            End Get
        End Property

        Public ReadOnly Property SerializedDirectory As String
            Get
                ' For example, "C:\cfg\a.xml" gives "C:\cfg"; when no path is stored, the result
                ' is Nothing.
                Return If(HasSerializedPath, Path.GetDirectoryName(SerializedFilePath), Nothing)
            End Get
        End Property

        ''' True if path is a valid url.
        Public ReadOnly Property IsSerializedPathUrl As Boolean
            Get
                Return IsSerializationUrl(SerializedFilePath)
            End Get
        End Property
        ''' True if the url is a valid url.
        Public Shared Function IsSerializationUrl(Path As String) As Boolean
            ' The path is escaped first so that characters such as spaces do not make a real URL
            ' fail. Only absolute URIs count, so a relative name such as "a.xml" is treated as a
            ' file path.
            Return Not String.IsNullOrEmpty(Path) AndAlso Uri.IsWellFormedUriString(WebUtils.EscapeIfNeeded(Path), UriKind.Absolute)
        End Function

        ''' True if path is not empty and not an url.       
        Public ReadOnly Property IsValidSerializationPath As Boolean
            Get
                ' Save relies on this distinction: a file loaded from a URL has a path but cannot
                ' be written back to it.
                Return HasSerializedPath AndAlso Not IsSerializedPathUrl
            End Get
        End Property

#End Region 'Serialization Path Properties

#Region " Property Lock Context "

        ''' <summary>
        ''' Another XmlSerializable whose lock state this object shares; only derived classes can
        ''' set it.
        ''' </summary>
        Private _EditingLockContext As XmlSerializable
        Public Property EditingLockContext As XmlSerializable
            Get
                ' Follows the chain to its end, because the nested EditingLockContext read is
                ' itself resolved by this getter. If A points to B and B to C, A's getter returns
                ' C. C's own getter returns Nothing, so C holds the hash and the provided flag for
                ' the whole chain.
                Return If(_EditingLockContext Is Nothing, Nothing, If(_EditingLockContext.EditingLockContext Is Nothing, _EditingLockContext, _EditingLockContext.EditingLockContext))
            End Get
            Protected Set(value As XmlSerializable)
                _EditingLockContext = value
            End Set
        End Property

#End Region 'Property Lock Context

#Region " Editing Password Protection "

        ''' <summary>
        ''' Base64 of the SHA-512 digest of the UTF-8 password; 64 bytes encode to 88 characters. It
        ''' is read from the XML on load and written back as an attribute on save, so the lock
        ''' travels with the file.
        ''' </summary>
        Private _EditingPasswordHash As String

        ''' Returns True if editing is locked and the right password has been provided after an EditingPasswordRequired event and password validation.
        Public ReadOnly Property IsEditingPasswordLocked As Boolean
            Get
                ' On the root of the lock chain, any stored hash means the object is locked.
                Return If(EditingLockContext Is Nothing, _EditingPasswordHash <> "", EditingLockContext.IsEditingPasswordLocked)
            End Get
        End Property

        '' Locks editing, requires a password or that edition is enabled.
        Public Sub LockEditing(Optional password As String = Nothing)

            ' Every lock operation runs on the chain's root, so all linked objects share one hash.
            If EditingLockContext IsNot Nothing Then
                EditingLockContext.LockEditing(password)
            ElseIf String.IsNullOrEmpty(password) Then
                ' Without a password, a handler of EditingPasswordRequired must mark the event
                ' handled, or RequestPassword throws. This branch never sets the lock itself.
                RequestPassword(PasswordRequiredReason.Locking)
            Else
                ' Locking again with a new password is refused while a hash exists, so the current
                ' password cannot be replaced without UnlockEditing first.
                If IsEditingPasswordLocked Then
                    Throw New XmlSerializableEditingLockException("The configuration is already locked, it must first be unlocked using the current password.")
                Else
                    Try
                        _EditingPasswordHash = Hash(password)
                        ' The session that set the lock keeps its editing rights, so
                        ' IsEditingEnabled stays True right after locking.
                        _EditingPasswordProvided = True
                    Catch
                        Throw New XmlSerializableEditingLockException("The configuration cannot be locked.")
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Records that the correct password was given in this session. It is not written to XML,
        ''' so a new instance loaded from a locked file starts with it False.
        ''' </summary>
        Private _EditingPasswordProvided As Boolean = False
        Public Sub UnlockEditing(Optional password As String = Nothing)

            If EditingLockContext IsNot Nothing Then
                EditingLockContext.UnlockEditing(password)
            ElseIf String.IsNullOrEmpty(password) Then
                RequestPassword(PasswordRequiredReason.Unlocking)
            Else
                ' ValidatePassword throws on a wrong password before the hash is cleared, so a
                ' failed unlock leaves the lock in place.
                ValidatePassword(password)
                _EditingPasswordHash = Nothing
            End If
        End Sub

        Public Event EditingPasswordRequired(sender As Object, e As XmlSerializablePasswordRequiredEventArgs)

        Protected Overridable Sub OnEditingPasswordRequired(e As XmlSerializablePasswordRequiredEventArgs)
            RaiseEvent EditingPasswordRequired(Me, e)
        End Sub

        Private Sub RequestPassword(reason As PasswordRequiredReason)

            ' Handlers receive this object and the reason: locking, unlocking or enabling. Setting
            ' Handled is the only way to avoid the exception, and the calling operation then ends
            ' without changing the lock state.
            Dim e As New XmlSerializablePasswordRequiredEventArgs(Me, reason)
            OnEditingPasswordRequired(e)

            If Not e.Handled Then Throw New XmlSerializableEditingLockException("Password required.")

        End Sub

        Private Function Hash(password As String) As String

            Dim SHA As SHA512 = SHA512.Create
            Dim BytePsw() As Byte = Encoding.UTF8.GetBytes(password)
            ' Deterministic: the same password always yields the same string, which lets
            ' ValidatePassword compare hashes as plain text.
            Return Convert.ToBase64String(SHA.ComputeHash(BytePsw))

        End Function

        Private Function ValidatePassword(password As String) As String

            Dim passwordHash As String = Hash(password)
            ' Any difference from the stored hash throws XmlSerializableEditingLockException; on a
            ' match, the computed hash is returned.
            If passwordHash <> _EditingPasswordHash Then
                Throw New XmlSerializableEditingLockException("Invalid Password.")
            End If

            Return passwordHash
        End Function

#End Region 'Editing Password Protection

#Region " Editing State "

        Public Sub EnableEditing(Optional password As String = Nothing)

            ' Returns at once when editing is already enabled, which is the usual path for
            ' SetProperty and ToXmlNamedElement on unlocked objects.
            If IsEditingEnabled Then Exit Sub

            If EditingLockContext IsNot Nothing Then
                EditingLockContext.EnableEditing(password)
            ElseIf String.IsNullOrEmpty(password) Then
                RequestPassword(PasswordRequiredReason.Enabling)
            Else
                ' Cleared first, so a wrong password, which throws inside ValidatePassword, leaves
                ' editing disabled instead of keeping an earlier success.
                _EditingPasswordProvided = False
                Dim passwordHash As String = ValidatePassword(password)
                _EditingPasswordProvided = True 'consider that the configuration is now editable and password provided
            End If
        End Sub

        Public ReadOnly Property IsEditingEnabled As Boolean
            Get
                ' On the root, editing is enabled when no password lock exists or when LockEditing
                ' or EnableEditing received the correct password in this session.
                Return If(EditingLockContext IsNot Nothing, EditingLockContext.IsEditingEnabled, (Not IsEditingPasswordLocked OrElse _EditingPasswordProvided))
            End Get
        End Property

#End Region 'Editing State

#Region " XML Deserialization "

        ''' <summary>
        ''' The standard root name for XML serialization of this. Used to serialize
        ''' object without an enclosing node, to serialize to the specified node.
        '''  or to check that a node is of the right type before deserialization.
        ''' </summary>
        MustOverride ReadOnly Property XML_ROOT As String


        ''' <summary>
        ''' Returns a XmlElement containing the serialized data of this, using the
        ''' rootName for the enclosing node..
        ''' </summary>
        ''' <param name="xmlDoc">The Enclosing XmlDocument.</param>
        ''' <param name="rootName">The enclosing XML node name.</param>
        ''' <returns>Xml element containing the serialized data of this with the appropriate enclosing node.</returns>
        Protected MustOverride Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, rootName As String) As XmlElement

        ''' <summary>
        ''' Fills this with the data of the unprotected XmlElement.
        ''' </summary>
        ''' <param name="Elt">The XmlElement with the data to be used for deserialization.</param>
        Protected MustOverride Sub LoadXmlElementData(ByVal Elt As XmlElement)

        ''' <summary>
        ''' ProtectElement sets this attribute and IsProtectedElement reads it to tell encrypted
        ''' elements from plain ones.
        ''' </summary>
        Private Const XML_ATT_PROTECTED As String = "protected"

        ''' <summary>
        ''' Carries the editing password hash. It is written inside the element before encryption,
        ''' so a protected file holds it only in the cipher text.
        ''' </summary>
        Private Const XML_ATT_EDITING_PASS_HASH As String = "EditingPasswordHash"


        ''' <summary>
        ''' True only while SaveAsUnsecured runs. It makes ToXmlNamedElement skip the admin licence
        ''' check and encryption.
        ''' </summary>
        Private _IsUnsecuredSerialization As Boolean

        <Obsolete("Use Save instead.")>
        Public Sub Serialize()
            Save()
        End Sub

        ''' Saves to the current serialized file path.
        Public Overridable Sub Save()

            ' A blank path and a URL path each throw IOException before anything is written.
            If String.IsNullOrEmpty(SerializedFilePath) Then Throw New IOException("The file path is blank, use 'Save As' to save the file to a new path.")
            If IsSerializedPathUrl Then Throw New IOException("File loaded from urls cannot be saved directly.")
            SaveAs(SerializedFilePath)
        End Sub

        <Obsolete("Use SaveAs instead.")>
        Public Sub SerializeAs(path As String)
            SaveAs(path)
        End Sub

        ''' Saves to the specified file path.
        Public Sub SaveAs(path As String)

            ' Serializing first means licence, password and encryption failures throw before any
            ' directory or file is touched.
            Dim XmlDoc As XmlDocumentEx = ToXmlDoc()
            ' GetDirectoryName is empty for a bare name such as "a.xml", which is then written to
            ' the current directory without creating anything.
            If Not String.IsNullOrEmpty(IO.Path.GetDirectoryName(path)) Then Directory.CreateDirectory(IO.Path.GetDirectoryName(path))

            Dim TargetPath As String = path
            Dim IsReplacing As Boolean = False
            ' An existing file is never written in place. The document goes to a temporary file
            ' first, so a failure while writing leaves the original intact.
            If File.Exists(path) Then
                If New FileInfo(path).IsReadOnly Then Throw New UnauthorizedAccessException(String.Format("File '{0}' is read-only", path))
                ' GetTempFileName creates an empty file, which XmlWriter.Create then overwrites.
                TargetPath = IO.Path.GetTempFileName()
                IsReplacing = True
            End If

            Dim Settings As New XmlWriterSettings
            Settings.Indent = True
            Settings.IndentChars = vbTab
            Using Writer As XmlWriter = XmlWriter.Create(TargetPath, Settings)
                XmlDoc.Save(Writer)
            End Using

            If IsReplacing Then
                ' For example, "C:\cfg\a.xml" is backed up as "C:\cfg\a.~bak" while the temporary
                ' file is copied over it. Both helper files are deleted afterwards, so the backup
                ' exists only during the swap.
                Dim BackupPath As String = IO.Path.ChangeExtension(path, ".~bak")
                File.Copy(path, BackupPath, True)
                File.Copy(TargetPath, path, True)
                File.Delete(BackupPath)
                File.Delete(TargetPath)
            End If

            ' Recorded only after a successful write. The saved XML becomes the baseline that
            ' HasUnsavedEdit compares against.
            SetSerializedFilePath(path)
            _LastSavedElement = XmlDoc.OuterXml
        End Sub

        ''' <param name="path">The target file path.</param>
        '' Forces Unsecured serialization 
        Friend Sub SaveAsUnsecured(path As String)

            Try
                ' Finally restores the flag even when SaveAs throws, so later saves are protected
                ' again.
                _IsUnsecuredSerialization = True
                SaveAs(path)
            Finally
                _IsUnsecuredSerialization = False
            End Try
        End Sub

        Public Function ToXmlDoc() As XmlDocumentEx

            ' Builds a standalone document whose single root is this object's XML_ROOT element,
            ' tagged with its runtime type by XmlSerializer.TagSerializedNode. SaveAs writes this
            ' document, Clone and CopyFrom reload it, and HasUnsavedEdit compares it.
            Dim XmlDoc As New XmlDocumentEx
            Dim Elt As XmlElement = ToXmlDefaultElement(XmlDoc)
            XmlSerializer.TagSerializedNode(Elt, Me.GetType)
            XmlDoc.AppendChild(Elt)
            Return XmlDoc
        End Function

        Public Function ToXmlString() As String
            Return ToXmlDoc().OuterXml
        End Function

        Public Function ToXmlDefaultElement(xmlDoc As XmlDocumentEx) As XmlElement
            Return ToXmlNamedElement(xmlDoc, XML_ROOT)
        End Function

        Public Function ToXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement

            ' The first XmlSerializable to enter this method, on any instance, becomes the shared
            ' _Encryptor. Nested calls made during GetXmlNamedElement see it set, skip the licence
            ' check and encryption, and return plain elements. Only the outermost element is
            ' therefore encrypted, once, as a whole.
            Dim IsEncryptor As Boolean
            Try
                If _Encryptor Is Nothing Then
                    _Encryptor = Me
                    IsEncryptor = True
                End If

                ' Cloning and unsecured saves skip this admin licence check; every other outermost
                ' serialization runs it.
                If IsEncryptor AndAlso Not _IsCloning AndAlso Not _IsUnsecuredSerialization Then LicenceHolder.Holder.IsValidAdmin(True, True)

                ' For a password-locked object whose password was not given, this raises
                ' EditingPasswordRequired and throws unless a handler marks it handled, so locked
                ' data is not serialized until editing is enabled.
                EnableEditing()

                Dim Elt As XmlElement = GetXmlNamedElement(xmlDoc, rootName)
                ' The hash attribute is added before protection, so it ends up inside the
                ' encrypted text.
                If _EditingPasswordHash <> "" Then Elt.SetAttribute(XML_ATT_EDITING_PASS_HASH, _EditingPasswordHash)

                ' Encryption applies only to the outermost element, only outside Personal licence
                ' mode, and never during SaveAsUnsecured.
                If IsEncryptor AndAlso LicenceHolder.Holder.Mode <> LicenceMode.Personal AndAlso Not _IsUnsecuredSerialization Then
                    Return ProtectElement(Elt)
                Else
                    Return Elt
                End If

            Catch
                ' Resets the shared marker on any failure, including failures in nested objects,
                ' so the next serialization starts a fresh outermost run.
                _Encryptor = Nothing
                Throw
            Finally
                ' Only the object that claimed the marker releases it; nested calls leave it for
                ' the outer one.
                If Equals(_Encryptor, Me) Then _Encryptor = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Accepts either a local path or an absolute URL. URLs are fetched through
        ''' WebUtils.GetProxyResponseStream after the same escaping used by IsSerializationUrl.
        ''' </summary>
        Public Sub DeserializeFile(filePathOrUrl As String)

            Dim XmlDoc As New XmlDocumentEx
            ' With no resolver, external DTDs and entities referenced by the document are not
            ' fetched during loading.
            XmlDoc.XmlResolver = Nothing
            If IsSerializationUrl(filePathOrUrl) Then
                Using ResponseStream As Stream = WebUtils.GetProxyResponseStream(WebUtils.EscapeIfNeeded(filePathOrUrl))
                    XmlDoc.Load(ResponseStream)
                End Using
            Else
                XmlDoc.Load(filePathOrUrl)
            End If

            ' Cleared so that LoadXmlElement records the freshly loaded root as the saved
            ' baseline.
            _LastSavedElement = Nothing
            LoadXmlDoc(XmlDoc)
            ' Set after loading because LoadXmlElement clears the path; a failed load therefore
            ' leaves the path at Nothing.
            SetSerializedFilePath(filePathOrUrl)
        End Sub

        Public Sub LoadXmlDoc(XmlDoc As XmlDocumentEx)

            ' Takes the first element named XML_ROOT anywhere in the document, in document order.
            ' The list indexer yields Nothing when there is none, which the next line turns into
            ' ArgumentException.
            Dim Elt As XmlElement = CType(XmlDoc.GetElementsByTagName(XML_ROOT)(0), XmlElement)
            If Elt Is Nothing Then Throw New ArgumentException(String.Format("No valid node found in the xml for {0} deserialization. Requires node '{1}'", Me.GetType.Name, XML_ROOT))
            LoadXmlElement(Elt)
        End Sub

        Public Sub LoadXmlString(xmlString As String)

            Dim XmlDoc As New XmlDocumentEx
            ' Same resolver setting as DeserializeFile; an object loaded this way keeps no file
            ' path.
            XmlDoc.XmlResolver = Nothing
            XmlDoc.LoadXml(xmlString)
            LoadXmlDoc(XmlDoc)
        End Sub


        ''' <summary>
        ''' True for the duration of LoadXmlElement. SetProperty checks it to skip the licence and
        ''' password checks while data is restored.
        ''' </summary>
        Private _IsDeserializing As Boolean
        ''' True if descrialization is in progress.
        Public ReadOnly Property IsDeserializing As Boolean
            Get
                Return _IsDeserializing
            End Get
        End Property

        ''' <summary>
        ''' Fills current node with Xml DeSerialization data provided by node.
        ''' </summary>
        ''' <param name="Elt">The XmlElement with the data to be used for deserialization.</param>
        Public Sub LoadXmlElement(ByVal Elt As XmlElement)

            ' Mirrors ToXmlNamedElement: the first object to load claims the shared _Decryptor
            ' marker. Only that outermost load applies the plain-file licence rule and records the
            ' saved baseline.
            Try
                SetSerializedFilePath(Nothing)

                _IsDeserializing = True

                Dim IsDecryptor As Boolean
                If _Decryptor Is Nothing Then
                    _Decryptor = Me
                    IsDecryptor = True
                End If

                ' Decided per element from the protected attribute, so the same loader reads both
                ' encrypted and plain files.
                Dim IsProtectedConfiguration = IsProtectedElement(Elt)


                Dim ConfigurationElement As XmlElement
                If IsProtectedConfiguration Then
                    ConfigurationElement = UnprotectElement(Elt)
                Else
                    ' An outermost plain element loads only when the admin check passes or no
                    ' valid Personal licence is reported. Nested plain elements, such as those
                    ' inside a decrypted outer element, are not checked.
                    Dim IsProfessional = LicenceHolder.Holder.IsValidAdmin(False, True) OrElse Not LicenceHolder.Holder.IsValidPersonal
                    If IsDecryptor AndAlso Not IsProfessional Then Throw New DalbeTraLicenseException("Unprotected Projects can only be opened with the Personal version of DalbeTra, or converted to Professional with a Developer licence.")
                    ConfigurationElement = Elt
                End If

                ' GetAttribute returns an empty string when the attribute is absent, so such a
                ' file loads unlocked. The hash is read from the decrypted element, where
                ' ToXmlNamedElement placed it.
                _EditingPasswordHash = ConfigurationElement.GetAttribute(XML_ATT_EDITING_PASS_HASH)

                LoadXmlElementData(ConfigurationElement)

                ' An existing baseline is kept, so restoring a backup in CancelEditObject does not
                ' reset it. The stored text is the element as read, still encrypted if it was
                ' protected.
                If IsDecryptor AndAlso String.IsNullOrEmpty(_LastSavedElement) Then _LastSavedElement = Elt.OuterXml

            Catch
                ' Clears the shared marker on any failure, including failures in nested objects,
                ' before rethrowing.
                _Decryptor = Nothing
                Throw
            Finally
                ' Cleared even on failure, so later property changes go through the normal checks
                ' again.
                _IsDeserializing = False
                If Equals(_Decryptor, Me) Then _Decryptor = Nothing
            End Try

        End Sub


        ''' <summary>
        ''' Shared across all instances. Each marks the outermost object of the serialization or
        ''' load in progress, so nested objects do not encrypt or decrypt separately.
        ''' </summary>
        Private Shared _Encryptor As XmlSerializable
        Private Shared _Decryptor As XmlSerializable
        ''' <summary>
        ''' Created by iniEncryption on first use and reused for every later encryption and
        ''' decryption.
        ''' </summary>
        Private Shared TripleDes As TripleDESCryptoServiceProvider
        ''' <summary>
        ''' True only while Clone runs. It lets this object's serialization skip the admin licence
        ''' check.
        ''' </summary>
        Private _IsCloning As Boolean = False


        Protected Shared Function ProtectElement(Elt As XmlElement) As XmlElement

            ' The replacement keeps the original element name, so LoadXmlDoc still finds it by
            ' XML_ROOT. It carries only the protected flag and the encrypted outer XML of the
            ' original.
            Dim res = Elt.OwnerDocument.CreateElement(Elt.Name)
            ' The Boolean is stored as the string "True", which IsProtectedElement parses back
            ' with CBool.
            res.SetAttribute(XML_ATT_PROTECTED, True)
            res.InnerText = EncryptString(Elt.OuterXml)
            Return res
        End Function

        Protected Shared Function UnprotectElement(Elt As XmlElement) As XmlElement

            ' These licence checks run before the Try, so their exceptions reach the caller
            ' unchanged rather than being reported as corruption.
            If LicenceHolder.Holder.Mode = LicenceMode.Personal Then Throw New DalbeTraLicenseException("Protected Projects can only be opened with a professional version of DalbeTra.")
            LicenceHolder.Holder.HasValidLicence(True)

            Try
                ' Any Base64, decryption or XML parse failure is rewrapped as ArgumentException,
                ' with the original as the inner exception.
                Dim decryptedString = DecryptString(Elt.InnerText)
                Dim DocFrag = Elt.OwnerDocument.CreateDocumentFragment
                DocFrag.InnerXml = decryptedString
                ' The decrypted text is the outer XML of the original element, so the fragment's
                ' first child is that element, owned by the same document as Elt.
                Return DocFrag.FirstChild
            Catch ex As Exception
                Throw New ArgumentException("The configuration is invalid or corrupted.", ex)
            End Try

        End Function


        Public Shared Function IsProtectedElement(Elt As XmlElement) As Boolean
            ' CBool accepts "True" or "False" text; any other value throws InvalidCastException
            ' rather than returning False.
            Return Elt.HasAttribute(XML_ATT_PROTECTED) AndAlso CBool(Elt.GetAttribute(XML_ATT_PROTECTED))
        End Function

        Private Shared Function DecryptString(encryptedString As String) As String
            If TripleDes Is Nothing Then iniEncryption()

            ' The reverse of EncryptString: Base64 to bytes, decrypt, then UTF-16 to text. Both
            ' sides must use Encoding.Unicode or the text comes back garbled.
            Dim cipherText() As Byte = Convert.FromBase64String(encryptedString)

            Dim output = New MemoryStream()
            Dim stream = New CryptoStream(output, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)

            stream.Write(cipherText, 0, cipherText.Length)
            ' Processes the last block and strips its padding; a wrong key or truncated data
            ' typically throws CryptographicException here.
            stream.FlushFinalBlock()

            Return Encoding.Unicode.GetString(output.ToArray())
        End Function

        Private Shared Function EncryptString(clearString As String) As String
            If TripleDes Is Nothing Then iniEncryption()

            ' UTF-16 uses two bytes per character here, so a 10-character ASCII string becomes 20
            ' bytes before encryption.
            Dim clearBytes() As Byte = Encoding.Unicode.GetBytes(clearString)

            Dim output = New MemoryStream()
            Dim stream = New CryptoStream(output, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)

            stream.Write(clearBytes, 0, clearBytes.Length)
            ' Writes the final padded block; without this call, the last partial block would be
            ' missing from the output.
            stream.FlushFinalBlock()

            Return Convert.ToBase64String(output.ToArray)
        End Function

        Private Shared Sub iniEncryption()
            ' Key and IV come from fixed strings through TruncateHash, so the same XML always
            ' yields the same cipher text. This is why HasPendingObjectEdit can compare encrypted
            ' snapshots as text.
            TripleDes = New TripleDESCryptoServiceProvider

            ' This provider's KeySize defaults to 192 bits, so 24 bytes are requested; BlockSize
            ' is 64 bits, so the IV takes 8.
            TripleDes.Key = TruncateHash("<ENCRYPTION_KEY>", TripleDes.KeySize \ 8)
            TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
        End Sub

        ''' <summary>
        ''' Resizes the 20-byte SHA-1 digest of the UTF-16 key text to the requested length. For 24,
        ''' the digest is kept and four zero bytes are appended; for 8, only the first eight bytes
        ''' remain.
        ''' </summary>
        Private Shared Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()

            Dim sha1Provider As New SHA1CryptoServiceProvider

            ' Hash the key.  
            Dim keyBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(key)
            Dim hashBytes() As Byte = sha1Provider.ComputeHash(keyBytes)

            ' Truncate or pad the hash.  
            ReDim Preserve hashBytes(length - 1)
            Return hashBytes
        End Function


#End Region 'XML Deserialization

#Region " Xml Serialization - IClonnable "

        Public Function Clone() As Object Implements ICloneable.Clone

            ' ToXmlNamedElement reads this flag when this object is the outermost serializer, and
            ' Finally resets it even if copying throws.
            Try
                _IsCloning = True
                Return CloneBase()
            Finally
                _IsCloning = False
            End Try
        End Function

        ''' <summary>
        ''' Copies by round-tripping through XML: a new instance of the runtime type, which needs a
        ''' public parameterless constructor, loads this object's ToXmlDoc. Only what
        ''' GetXmlNamedElement writes is copied, and the copy starts with no file path. The copy is
        ''' typed Object, so the LoadXmlDoc call is late-bound.
        ''' </summary>
        Protected Overridable Function CloneBase() As Object
            Dim copy = Activator.CreateInstance(Me.GetType)
            copy.LoadXmlDoc(ToXmlDoc)
            Return copy
        End Function

        ''' <summary>
        ''' deserialization from an other object with the same rootName
        ''' </summary>
        ''' <param name="Serializable"></param>
        ''' <remarks></remarks>
        Public Sub CopyFrom(Serializable As XmlSerializable)
            ' LoadXmlDoc looks for this object's XML_ROOT in the source's document and throws
            ' ArgumentException when no element of that name exists.
            LoadXmlDoc(Serializable.ToXmlDoc)
        End Sub

#End Region 'Xml Serialization - IClonnable

#Region " CancelEdit Management "

        ''' <summary>
        ''' The XML recorded by SaveAs or by the outermost LoadXmlElement; Nothing until either one
        ''' runs.
        ''' </summary>
        Private _LastSavedElement As String


        ''' Checks if the Edited object as been modified since last serialization.
        Public Function HasUnsavedEdit() As Boolean

            ' Without editing rights, no change can have passed SetProperty, and serializing would
            ' request the password, so this returns False early.
            If Not IsEditingEnabled Then Return False
            ' A full serialization compared as text; any difference in content or element order
            ' counts as an edit.
            Return Not Equals(_LastSavedElement, ToXmlString())
        End Function


        ' Backup copy of the lastsaved Xml Element
        Private Function GetBackupElement() As XmlElement

            Dim XmlDoc As New XmlDocumentEx
            ' Serialized under the fixed name "EditState" in a throwaway document. The result may
            ' be encrypted, which LoadXmlElement handles through the protected attribute.
            Return ToXmlNamedElement(XmlDoc, "EditState")
        End Function

        Private _BackupElement As XmlElement

        ''' Saves temporarily the objet state before edition.
        Public Sub BeginEditObject() Implements ICancelEdit.BeginEditObject

            ' A second BeginEditObject keeps the first snapshot, so CancelEditObject returns to
            ' the state from the first call.
            If IsEditingObject Then Exit Sub
            _BackupElement = GetBackupElement()
        End Sub

        ''' Cancels all changes and restore the state from before editing.
        Public Sub CancelEditObject() Implements ICancelEdit.CancelEditObject

            If _BackupElement Is Nothing Then Exit Sub
            ' LoadXmlElement clears the file path, so it is saved here and put back after
            ' restoring.
            Dim CurrentFilePath As String = SerializedFilePath
            LoadXmlElement(_BackupElement)
            SetSerializedFilePath(CurrentFilePath)
            ' Each snapshot is used once; a new BeginEditObject is needed before the next cancel.
            _BackupElement = Nothing
        End Sub

        ''' Ends the edition and remove the backup state from memory.
        Public Sub EndEditObject() Implements ICancelEdit.EndEditObject
            ' Keeps the current values and drops the snapshot; IsEditingObject then returns False.
            _BackupElement = Nothing
        End Sub

        ''' Checks if the object is currently in edit mode (backup done).
        Public Function IsEditingObject() As Boolean Implements ICancelEdit.IsEditingObject
            Return _BackupElement IsNot Nothing
        End Function

        ''' Checks if the object has been altered since BeginEdit has been called.
        Public Function HasPendingObjectEdit() As Boolean Implements ICancelEdit.HasPendingObjectEdit
            If Not IsEditingObject Then Return False

            ' Both snapshots go through the same serialization, and encryption is deterministic,
            ' so equal states give equal text.
            Return Not _BackupElement.OuterXml = GetBackupElement.OuterXml
        End Function

#End Region 'CancelEdit Management

    End Class

End Namespace
