/*
 * Keeps one process-wide licence state: a token decrypted from a licence file whose path is kept
 * in settings, and a personal-mode flag backed by an encrypted email registration tied to a local
 * network adapter address. The first read of Token or PersonalMode runs Reload, which tries the
 * stored file and falls back to activating personal mode when no valid token results. Email
 * registration calls a web endpoint, then stores the email, code and adapter address encrypted in
 * settings. The IsValid checks combine the token's level with personal mode.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Net;

using System.IO;
using System.Runtime.CompilerServices;

using System.Security.Cryptography;
using DalbeTra.Api.My;


namespace DalbeTra.Api
{

	public sealed class DalbeTraLicenceHolder
	{
		/// <summary>
		/// Stays null until a licence file parses; if the token constructor throws, the previous
		/// value is kept.
		/// </summary>
		private static DalbeTraLicenceToken _Token;

        private static bool _PersonalMode;

        private static PersonalModeChangedEventHandler PersonalModeChangedEvent;
        /// <summary>
        /// Set in Reload's finally block even on failure, so the lazy getters never call Reload
        /// again once it has run.
        /// </summary>
        private static bool _Reloaded = false;

		/// <summary>
        /// Lazy reload of the current licence.
		/// </summary>
		/// <value>None if no valid licence, otherwise an intance of DalbeTraLicenceToken</value>
		public static DalbeTraLicenceToken Token {
			get {
				// A token already loaded through LoadLicenceFromFile skips Reload here, but
				// PersonalMode below still triggers it.
				if (_Token is null && !_Reloaded)
					Reload();
				return _Token;

			}
		}

		/// <summary>
		/// Is the current user using the personal license (no installed licenses has been found)
		/// </summary>
		public static bool PersonalMode {
			get {
                if (!_Reloaded)
                    Reload();
                return _PersonalMode;
			}
		}

		private static void SetPersonalMode(bool value)
		{
			// Only a real change writes LIC_PERSO_ACTIVE and raises PersonalModeChanged, so
			// repeated calls with the same value do nothing.
			if (!object.Equals(_PersonalMode, value)) {
				_PersonalMode = value;
				MySettingsProperty.Settings.LIC_PERSO_ACTIVE = value;
				MySettingsProperty.Settings.Save();
				// Copying the delegate first keeps a handler removed on another thread from
				// leaving a null call; the sender is null because the event is static.
				var evt = PersonalModeChangedEvent;
				if (!(evt is null))
					evt(null, EventArgs.Empty);
			}

		}
		public static event PersonalModeChangedEventHandler PersonalModeChanged
		{
			// Synchronized on a static accessor locks the type, so concurrent adds and removes are
			// serialised.
			[MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				PersonalModeChangedEvent = (PersonalModeChangedEventHandler)System.Delegate.Combine(PersonalModeChangedEvent, value);
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				PersonalModeChangedEvent = (PersonalModeChangedEventHandler)System.Delegate.Remove(PersonalModeChangedEvent, value);
			}
		}

		public delegate void PersonalModeChangedEventHandler(object sender, EventArgs e);
		/// <summary>
		/// Reloads license information from licensing information. A personal license will be activated if valid.
		/// </summary>
		public static void Reload()
		{
			// Any failure of ReloadLicence, such as an empty path or an undecryptable file, is
			// swallowed and treated as no licence.
			try {
				bool loaded = false;
				try {
					ReloadLicence();
					loaded = true;
				} catch (Exception) {
				}
				// ActivatePersonalMode(false) returns early when personal mode was switched off,
				// and otherwise throws DalbeTraLicenseException for a bad registration; that
				// exception escapes Reload.
				if (!loaded || _Token is null || !_Token.Valid) {
					// No valid license installed
					ActivatePersonalMode(false);
				}
			}
			finally {
				_Reloaded = true;
			}

		}


        /// <summary>
        /// Load licence from the given filename and does not engage personal mode.
        /// </summary>
        /// <exception cref="DalbeTraLicenseException">Invalid licence file</exception>
        public static void LoadLicenceFromFile(string filename)
        {
			// Set License from file, will encount will the xml file is invalid.
			_Token = new DalbeTraLicenceToken(filename);
			// A successful load switches personal mode off, which also persists LIC_PERSO_ACTIVE
			// as false.
			SetPersonalMode(false);
            // The path is saved only after the token parsed, so ReloadLicence later reopens the
            // last file that loaded.
            MySettings.Default.LIC_FILENAME = filename;
            MySettings.Default.Save();
        }

        /// <summary>
        /// Load licence from the stored licence file and does not engage personal mode.
        /// </summary>
        /// <exception cref="DalbeTraLicenseException">Invalid licence file</exception>
        public static void ReloadLicence()
        {
            // Goes through LoadLicenceFromFile, so success also clears personal mode; an unset or
            // missing path throws DalbeTraLicenseException.
            DalbeTraLicenceHolder.LoadLicenceFromFile(MySettings.Default.LIC_FILENAME);
        }



		#region "Personnal License managment using web site"
		private const string REGISTER_URL = @"http://licensing.example/licenses/register.php?email={0}";
        public static void RegisterEmail(string emailAddress)
		{
			// The response is disposed unread; only a failing request matters, since GetResponse
			// throws WebException for error statuses.
			var url = string.Format(REGISTER_URL, emailAddress);
			var objRequest = (HttpWebRequest)WebRequest.Create(url);
			using (var objResponse = (HttpWebResponse)objRequest.GetResponse())
			{

			}
		}

		private const string VALIDATE_URL = @"http://licensing.example/licenses/register.php?email={0}&key={1}";
        public static void ValidateEmail(string emailAddress, string code)
        {
            // If the web call throws, nothing is stored and personal mode is unchanged.
            var url = string.Format(VALIDATE_URL, emailAddress, code);
            var objRequest = (HttpWebRequest)WebRequest.Create(url);
            using (HttpWebResponse objResponse = (HttpWebResponse)objRequest.GetResponse())
            {

            }

			// The '#' field order must stay in step with ActivatePersonalMode, which reads the
			// address as the third field; FirstMAC can throw here before anything is saved.
			MySettings.Default.LIC_PERSO = EncryptString(emailAddress + "#" + code + "#" + FirstMAC());
			MySettings.Default.Save();
			SetPersonalMode(true);
		}

		#region "License encryption"
		/// <summary>
		/// Created on the first EncryptString or DecryptString call and reused; separate from the
		/// token's own instance and key.
		/// </summary>
		private static TripleDESCryptoServiceProvider TripleDes;
		private static void iniEncryption()
		{
			TripleDes = new TripleDESCryptoServiceProvider();
			// Key and IV come from hashing fixed strings, so every run derives the same values and
			// can decrypt what an earlier run stored.
			TripleDes.Key = TruncateHash("PERSONAL_KEY_PLACEHOLDER", TripleDes.KeySize /8);
			TripleDes.IV = TruncateHash("", TripleDes.BlockSize /8);
		}
		/// <summary>
		/// Returns exactly length bytes taken from the SHA-1 hash of the UTF-16 bytes of key.
		/// </summary>
		private static byte[] TruncateHash(string key, int length)
		{
			var sha1CryptoServiceProvider = new SHA1CryptoServiceProvider();
			var keyBytes = System.Text.Encoding.Unicode.GetBytes(key);
            var hash = sha1CryptoServiceProvider.ComputeHash(keyBytes);
            // CopyArray copies as many hash bytes as fit: for the default 192-bit key, length 24
            // keeps all 20 hash bytes plus 4 trailing zeros; for the 64-bit block, length 8 keeps
            // the first 8.
            hash = (byte[])Microsoft.VisualBasic.CompilerServices.Utils.CopyArray(hash, new byte[(length - 1) + 1]);

			return hash;
		}
		private static string DecryptString(string encryptedText)
		{
			if (TripleDes is null) iniEncryption();
			// Invalid Base64 throws FormatException; data from another key or bad padding throws
			// CryptographicException at FlushFinalBlock.
			var encryptedBytes = Convert.FromBase64String(encryptedText);
			MemoryStream ms = new MemoryStream();
			CryptoStream cs = new CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write);
			cs.Write(encryptedBytes, 0, encryptedBytes.Length);
			// FlushFinalBlock processes the last padded block; reading ms before it would lose the
			// tail of the text.
			cs.FlushFinalBlock();

			return System.Text.Encoding.Unicode.GetString(ms.ToArray());
		}

		private static string EncryptString(string plainText)
		{
			if (TripleDes is null) iniEncryption();
			// UTF-16 here must match the decoding in DecryptString.
			var plainBytes = System.Text.Encoding.Unicode.GetBytes(plainText);
			MemoryStream ms = new MemoryStream();
            CryptoStream cs = new CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write);
			cs.Write(plainBytes, 0, plainBytes.Length);
			cs.FlushFinalBlock();

			return Convert.ToBase64String(ms.ToArray());
		}
		#endregion

		private static string FirstMAC()
		{
			// Picks the first interface whose status is Up, in enumeration order, with no filter
			// on adapter type.
			var mac = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().Where(ni => ni.OperationalStatus == System.Net.NetworkInformation.OperationalStatus.Up).Select(ni => ni).FirstOrDefault();
			if (mac is null)
				throw new ArgumentException("No network interface must be up and running.");
			// PhysicalAddress.ToString gives hex digits without separators, the form HasMAC later
			// compares against.
			return mac.GetPhysicalAddress().ToString();
		}
		private static bool HasMAC(string MAC)
		{
			// Matches any interface whatever its status, with a case-sensitive comparison against
			// the stored text.
			return System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().Where(ni => string.Compare(ni.GetPhysicalAddress().ToString(), MAC) == 0).Select(ni => ni).FirstOrDefault() != null;
		}

		#region "Heart of the licencing system"
		public static void ActivatePersonalMode(bool UserRequest)
		{
			try {
				// Skip when personnal mode is disabled by end user
				if (!MySettings.Default.LIC_PERSO_ACTIVE & !UserRequest)
					return;
				// An empty or corrupt LIC_PERSO, or one with fewer than three '#' fields, throws;
				// every failure ends in the same DalbeTraLicenseException below.
				var datas = DecryptString(MySettings.Default.LIC_PERSO);
				var mac = Strings.Split(datas, "#")[2];
				// Binds the registration to the machine: the stored address must belong to some
				// local interface.
				if (!HasMAC(mac))
					throw new DalbeTraLicenseException();
				SetPersonalMode(true);
			} catch (Exception ex) {
				throw new DalbeTraLicenseException("Invalid registration, please try registering the email again.");
			}
		}
		/// <summary>
		/// Simple license validation (no exception when license is not properly loaded or valid)
		/// </summary>
		/// <returns>False if the current license token doesn't match to perform the action requested by "TreatNoAsException"</returns>
		public static bool IsValidLicense(bool TreatNoAsException = false)
		{
			try {
				// Reading Token may run Reload; its exceptions are rethrown only when
				// TreatNoAsException is set, otherwise the result is false. Personal mode does not
				// count here.
				var isValid = Token != null && Token.Valid;
				if ((!isValid && TreatNoAsException))
					throw new DalbeTraLicenseException("Invalid License for this operation.");
				return isValid;
			} catch (Exception ex) {
				if (TreatNoAsException)
					throw;
				return false;
			}

		}
		public static bool IsValidViewer(bool TreatNoAsException = false)
		{
			try {
				// && binds tighter than ||, so this is (token present and valid) or PersonalMode;
				// reading PersonalMode may itself run Reload.
				var isValid = Token != null && Token.Valid || PersonalMode;
				if ((!isValid && TreatNoAsException))
					throw new DalbeTraLicenseException("License not valid for this operation.");
				return isValid;
			} catch (Exception ex) {
				if (TreatNoAsException)
					throw;
				return false;
			}

		}
		public static bool IsValidAuthor(bool TreatNoAsException = false)
		{
			try {
				// ValidAuthor accepts Author and Full tokens; personal mode passes as well.
				var isValid = Token != null && Token.ValidAuthor || PersonalMode;
				if ((!isValid && TreatNoAsException))
					throw new DalbeTraLicenseException("License not valid for this operation.");
				return isValid;
			} catch (Exception ex) {
				if (TreatNoAsException)
					throw;
				return false;
			}

		}
		/// <summary>
		/// For administrative tasks requiring full licenses.
		/// </summary>
		/// <returns>False if the current license token doesn't match to perform the action requested by "TreatNoAsException"</returns>
		public static bool IsValidAdmin(bool TreatNoAsException = false)
		{
			try {
				// Passes only for an unexpired Full token or in personal mode.
				var isValid = Token != null && Token.ValidAdmin || PersonalMode;
				if ((!isValid && TreatNoAsException))
					throw new DalbeTraLicenseException("License not valid for this operation.");
				return isValid;
			} catch (Exception ex) {
				if (TreatNoAsException)
					throw;
				return false;
			}

		}
		#endregion
		#endregion
	}
	#region "License management"
	/// <summary>
	/// The constructor decrypts and parses the whole file; any failure throws
	/// DalbeTraLicenseException, so callers never receive a partly filled token.
	/// </summary>
	public sealed class DalbeTraLicenceToken
	{
		private string _FileName;

		private const string XML_LIC_ISSUEDATE = "IssueDate";
		private DateTime _IssueDate;
		private const string XML_LIC_LICENSEDTO = "LicensedTo";
		private string _LicensedTo;

		private const string XML_LIC_CONTACT = "Contact";
		private string _Contact;

		private const string XML_LIC_TYPE = "Type";
		private DalbeTraLicenseType _Type = DalbeTraLicenseType.None;

		/// <summary>
		/// The XML Type attribute must hold these numbers; ValidAuthor relies on their order Viewer
		/// &lt; Author &lt; Full, and an unlisted number still casts without error.
		/// </summary>
		private enum DalbeTraLicenseType
		{
			None = 0,
			Viewer = 23,
			Author = 67,
			Full = 109
		}


		private const string XML_LIC_EXPIRYDATE = "ExpiryDate";
		private DateTime _ExpiryDate;

		private const string XML_LIC_ID = "Id";
		private Guid _Id;

		private const string XML_DATE_FORMAT = "yyyy-MM-dd";
		/// <summary>
		/// Invariant culture with the exact yyyy-MM-dd format makes date parsing independent of
		/// regional settings.
		/// </summary>
		private IFormatProvider XML_DATE_FPROVIDER = System.Globalization.CultureInfo.InvariantCulture;
		public string FileName {
			get { return _FileName; }
		}

		public DateTime IssueDate {
			get { return _IssueDate; }
		}

		public string LicensedTo {
			get { return _LicensedTo; }
		}

		public string Contact {
			get { return _Contact; }
		}

		public string Type {
			get { return _Type.ToString(); }
		}

		public DateTime ExpiryDate {
			get { return _ExpiryDate; }
		}

		/// <summary>
		/// License expired
		/// </summary>
		public bool Expired {
            // Parsed dates sit at midnight, so a licence counts as expired from the first moment
            // of its expiry day.
            get { return DateTime.Compare(_ExpiryDate, DateAndTime.Now) < 0; }
		}

		/// <summary>
		/// Type valid and not expired
		/// </summary>
		public bool Valid {
			// Valid means any type other than None and not expired.
			get { return !(_Type == DalbeTraLicenseType.None | Expired); }
		}

		/// <summary>
		/// Type author and not expired
		/// </summary>
		public bool ValidAuthor {
			// Compares underlying numbers, so Author and Full pass and Viewer fails.
			get { return !(_Type < DalbeTraLicenseType.Author | Expired); }
		}

		/// <summary>
		/// Type admin and not expired
		/// </summary>
		public bool ValidAdmin {
			get { return !(!(_Type == DalbeTraLicenseType.Full) | Expired); }
		}

		public int Duration {
			// Both dates are midnights, so TotalDays is whole: expiry 30 days after issue gives
			// 30.
			get { return (int)Math.Round(Math.Round((ExpiryDate - IssueDate).TotalDays)); }
		}

		public int DurationLeft {
			// Counted from today's midnight: 0 on the expiry day, when Expired is already true,
			// and negative afterwards.
			get { return (int)Math.Round(Math.Round((ExpiryDate - DateAndTime.Today).TotalDays)); }
		}

		public Guid Id {
			get { return _Id; }
		}

		/// <summary>
		/// Load and parse license file
		/// </summary>
		private void LoadLicenseFile(string filename)
		{
			try {
				if (!File.Exists(filename)) {
					throw new DalbeTraLicenseException(string.Format("License file not found: '{0}'", filename));
				}
				_FileName = filename;
				var sr = new StreamReader(filename);
				string licenseContent;
				try {
					licenseContent = sr.ReadToEnd();
				} finally {
					if (sr != null)
						sr.Dispose();
				}
				// The file holds Base64 text of TripleDES-encrypted UTF-16 XML, decrypted before
				// any parsing.
				string xmlLicense = DecryptLicense(licenseContent);
				ReadXml(xmlLicense);
			} catch (Exception ex) {
				// Every failure, including the not-found case, is rewrapped with its message text
				// appended, so callers see one exception type.
				throw new DalbeTraLicenseException("License cannot be loaded.\r\n" + ex.Message);
			}

		}

		private void ReadXml(string xmlLicense)
		{
			var xdoc = new System.Xml.XmlDocument();
			xdoc.LoadXml(xmlLicense);
            // The first child must be the licence element; an XML declaration or comment before it
            // makes this cast throw.
            var licenceNode = (System.Xml.XmlElement)xdoc.FirstChild;
            // A missing attribute reads as an empty string, which ParseExact, ToInteger and
            // Guid.Parse all reject, so both dates, Type and Id are required while LicensedTo and
            // Contact may be absent.
            _IssueDate = DateTime.ParseExact(licenceNode.GetAttribute(XML_LIC_ISSUEDATE), XML_DATE_FORMAT, XML_DATE_FPROVIDER);
            _LicensedTo = licenceNode.GetAttribute(XML_LIC_LICENSEDTO);
            _Contact = licenceNode.GetAttribute(XML_LIC_CONTACT);
            // Read as a number and cast directly, e.g. "67" becomes Author.
            _Type = (DalbeTraLicenseType)Conversions.ToInteger(licenceNode.GetAttribute(XML_LIC_TYPE));
            _ExpiryDate = DateTime.ParseExact(licenceNode.GetAttribute(XML_LIC_EXPIRYDATE), XML_DATE_FORMAT, XML_DATE_FPROVIDER);
            _Id = Guid.Parse(licenceNode.GetAttribute(XML_LIC_ID));
		}


		/// <exception cref="DalbeTraLicenseException">Invalid licence file</exception>
		public DalbeTraLicenceToken(string filename)
		{
			// Must run first, because DecryptLicense uses TripleDes without a null check.
			iniEncryption();
			LoadLicenseFile(filename);
		}
		private TripleDESCryptoServiceProvider TripleDes;
		private void iniEncryption()
		{
			TripleDes = new TripleDESCryptoServiceProvider();
			// A different fixed string from the holder's personal-mode key, so each kind of data
			// decrypts only with its own instance.
			TripleDes.Key = TruncateHash("LICENCE_KEY_PLACEHOLDER", TripleDes.KeySize /8);
			TripleDes.IV = TruncateHash("", TripleDes.BlockSize /8);
		}
		private byte[] TruncateHash(string key, int length)
		{
			var sha1CryptoServiceProvider = new SHA1CryptoServiceProvider();
			var keyBytes = System.Text.Encoding.Unicode.GetBytes(key);
            var hash = sha1CryptoServiceProvider.ComputeHash(keyBytes);
            hash = (byte[])Microsoft.VisualBasic.CompilerServices.Utils.CopyArray(hash, new byte[(length - 1) + 1]);

			return hash;
		}
		private string DecryptLicense(string encryptedLicense)
		{
			var encryptedBytes = Convert.FromBase64String(encryptedLicense);
			MemoryStream ms = new MemoryStream();
			CryptoStream cs = new CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write);
			cs.Write(encryptedBytes, 0, encryptedBytes.Length);
			cs.FlushFinalBlock();

			return System.Text.Encoding.Unicode.GetString(ms.ToArray());
		}
	}
	#endregion
}
