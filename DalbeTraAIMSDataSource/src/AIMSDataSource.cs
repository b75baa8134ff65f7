/*
 * Talks to an asset server over HTTP. Each request URL is built from ServerAddress, ApiVersion and
 * a path, and every request carries a Basic Authorization header made from the login and password.
 * Initializing the source reads the attribute definitions and caches them until termination, and
 * the lookups initialize on demand. GetAssets hands a fetched document to XmlParser to flatten,
 * and PostXmlPayLoad sends a document as the body. Both end in Read, which turns an error answer
 * into an exception carrying the server's message. ServerAddress and ApiVersion are saved as
 * attributes of the source's XML element.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTraAIMSDataSource
{
    /// <summary>
    /// Connection to an AIMS asset server ({ServerAddress}/api/{ApiVersion}/...), with the user's login and
    /// password sent as HTTP Basic authentication. It reads asset trees and the attributes' definitions, and
    /// posts dalbeTraLoad documents (edits and new assets).
    /// </summary>
    [SensDataSource("AIMS", EmbeddedIcon = "AIMS_icon.png",
        ToolTip = "Connection to an AIMS asset server: the asset tree under an asset, editing of its attributes and creation of assets.",
        Categories = new[] { DataSourceCategory.AssetManagement })]
    public class AIMSDataSource : SensDataSource, IUserConfigurable
    {
        public const string XML_AMDS_SERVER = "ServerAddress";
        public const string XML_AMDS_API_VERSION = "ApiVersion";

        private string _ServerAddress;
        // This default stays in effect when a loaded element has no ApiVersion attribute.
        private string _ApiVersion = "v1";
        private List<AssetAttributeDefinition> _Definitions;

        public AIMSDataSource()
        {
            EncryptionEntropy = new byte[16];
            // Enables the only supported mode, Login & Password.
            EnabledAuthenticationModes.Add(SupportedAuthenticationModes()[0]);
        }

        public string ServerAddress
        {
            get { return _ServerAddress; }
            set { SetProperty(ref _ServerAddress, value, XML_AMDS_SERVER); }
        }

        public string ApiVersion
        {
            get { return _ApiVersion; }
            set { SetProperty(ref _ApiVersion, value, XML_AMDS_API_VERSION); }
        }

        public override AuthenticationMode[] SupportedAuthenticationModes()
        {
            return new[] { new AuthenticationMode(1, "Login & Password", UserAuthenticationType.Basic) };
        }

        /// <summary>
        /// Reads the attributes' definitions, which also checks the login.
        /// </summary>
        protected override void OnSourceInitializing(SensDataSourceEventArgs e)
        {
            base.OnSourceInitializing(e);
            // Any failure here, such as a rejected login or an unreachable server, propagates out
            // of initialization.
            _Definitions = LoadAttributesDefinitions();
        }

        protected override void OnSourceTerminating(SensDataSourceEventArgs e)
        {
            base.OnSourceTerminating(e);
            // Clearing the cache makes the definitions be read again on the next initialization.
            _Definitions = null;
        }

        /// <summary>
        /// The asset Uaid with its constituents down to maxLevel, flattened; urlParameters ("&amp;a=b...") go in the
        /// query.
        /// </summary>
        public List<Asset> GetAssets(string Uaid, string urlParameters, int maxLevel)
        {
            // Builds the query string. For example, Uaid "A 1" with urlParameters "&depth=2" gives
            // "assets/A%201?depth=2", and null parameters give "assets/A%201?".
            return XmlParser.Assets(GetXml("assets/" + Uri.EscapeDataString(Uaid) + "?" + (urlParameters ?? "").TrimStart('&')), maxLevel);
        }

        /// <summary>
        /// The definitions of the ids the view adds (read-only) and those the server gives.
        /// </summary>
        public List<AssetAttributeDefinition> GetAttributesDefinitions()
        {
            // Returns the cached list itself, so the same instance is handed to every caller until
            // termination.
            if (!IsInitialized) Initialize();
            return _Definitions;
        }

        public AssetAttributeDefinition GetAttributeDefinitionByCode(string code)
        {
            // Gives the first definition whose ReadName matches, or null when none does.
            return GetAttributesDefinitions().FirstOrDefault(d => d.ReadName == code);
        }

        public AssetAttributeDefinition GetAttributeDefinitionByGroupedName(string groupedName)
        {
            return GetAttributesDefinitions().FirstOrDefault(d => d.GroupedDisplayName == groupedName);
        }

        private List<AssetAttributeDefinition> LoadAttributesDefinitions()
        {
            // The five fixed definitions come first. So if the server sends a definition with the
            // same code, the FirstOrDefault lookups find the fixed one.
            var defs = new List<AssetAttributeDefinition>
            {
                new AssetAttributeDefinition(AssetAttributeDefinition.UAID),
                new AssetAttributeDefinition(AssetAttributeDefinition.PRIM_UAID),
                new AssetAttributeDefinition(AssetAttributeDefinition.PARENT_UAID),
                new AssetAttributeDefinition(AssetAttributeDefinition.MODEL_ELEMENT_ID_DISP),
                new AssetAttributeDefinition(AssetAttributeDefinition.LEVEL),
            };
            foreach (XmlElement e in GetXml("attributeDefinitions").DocumentElement.GetElementsByTagName("attributeDefinition"))
            {
                // The code attribute is passed twice. The writeMode attribute must exactly match
                // an AttributeWriteMode name, because Enum.Parse is case-sensitive here, and a
                // missing attribute reads as an empty string, which also makes it throw.
                var def = new AssetAttributeDefinition(e.GetAttribute("code"), e.GetAttribute("name"), e.GetAttribute("code"),
                    (AttributeWriteMode)Enum.Parse(typeof(AttributeWriteMode), e.GetAttribute("writeMode")), e.GetAttribute("group"), e.GetAttribute("dataType"));
                // Value elements are collected at any depth under the definition.
                def.Values.AddRange(e.GetElementsByTagName("value").Cast<XmlElement>().Select(v => new FieldAllowedValue(v.InnerText)));
                defs.Add(def);
            }
            return defs;
        }

        /// <summary>
        /// Posts a dalbeTraLoad document; an answer other than success is thrown with the server's message.
        /// </summary>
        public XmlDocument PostXmlPayLoad(string xml)
        {
            var request = CreateRequest("dalbeTraLoad");
            request.Method = "POST";
            request.ContentType = "text/xml; charset=utf-8";
            // UTF8Encoding(false) writes no byte-order mark, so the body starts directly with the
            // XML declaration.
            var bytes = new UTF8Encoding(false).GetBytes(xml);
            // The request stream is closed before the response is read.
            using (var s = request.GetRequestStream()) s.Write(bytes, 0, bytes.Length);
            return Read(request);
        }

        private XmlDocument GetXml(string path)
        {
            return Read(CreateRequest(path));
        }

        private HttpWebRequest CreateRequest(string path)
        {
            // Trimming the trailing slash avoids a doubled separator: "srv/" and "srv" both give
            // "srv/api/v1/attributeDefinitions". A null ServerAddress throws here.
            var request = (HttpWebRequest)WebRequest.Create(ServerAddress.TrimEnd('/') + "/api/" + ApiVersion + "/" + path);
            // Joins login and password with a colon, encodes the result as UTF-8 and then as
            // Base64, as the Basic scheme requires.
            request.Headers[HttpRequestHeader.Authorization] = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(Login + ":" + _Password));
            return request;
        }

        private static XmlDocument Read(HttpWebRequest request)
        {
            var doc = new XmlDocument();
            try
            {
                // A success answer whose body is not XML throws XmlException, and that exception
                // is not caught here.
                using (var response = request.GetResponse())
                using (var stream = response.GetResponseStream())
                    doc.Load(stream);
            }
            catch (WebException ex) when (ex.Response != null)
            {
                // Only WebExceptions that carry a response reach this handler; others, such as
                // timeouts with no response, propagate unchanged.
                string message = ex.Message;
                try
                {
                    using (var stream = ex.Response.GetResponseStream())
                        doc.Load(stream);
                    // Takes the text of a message element directly under the root when there is
                    // one. For example, "<error><message>Bad code</message></error>" gives "AIMS
                    // server: Bad code". An unparsable body keeps the WebException's own message.
                    message = doc.DocumentElement["message"]?.InnerText ?? message;
                }
                catch (XmlException) { }
                // The WebException is kept as the inner exception.
                throw new Exception("AIMS server: " + message, ex);
            }
            return doc;
        }

        public override SensDataView NewView()
        {
            return new AIMSDataView(this);
        }

        public override string Info
        {
            get { return ServerAddress; }
        }

        public override bool IsConfigured
        {
            // Only the address is checked; login and password are not part of being configured.
            get { return !string.IsNullOrEmpty(ServerAddress); }
        }

        public UserControl GetConfigurationControl()
        {
            return new AIMSDataSourceControl(this);
        }

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement root = base.GetXmlNamedElement(xmlDoc, rootName);
            root.SetAttribute(XML_AMDS_SERVER, ServerAddress);
            root.SetAttribute(XML_AMDS_API_VERSION, ApiVersion);
            return root;
        }

        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);
            // Only attributes that are present overwrite a value, so missing ones leave the
            // current settings untouched.
            if (Elt.HasAttribute(XML_AMDS_SERVER)) ServerAddress = Elt.GetAttribute(XML_AMDS_SERVER);
            if (Elt.HasAttribute(XML_AMDS_API_VERSION)) ApiVersion = Elt.GetAttribute(XML_AMDS_API_VERSION);
        }
    }
}
