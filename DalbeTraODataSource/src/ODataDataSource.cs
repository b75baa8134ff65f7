/*
 * Reads tabular data from OData XML feeds. The source registers Anonymous and Basic authentication
 * and creates views. Each view holds a service URL, which is stored as an XML attribute. A refresh
 * fills in the URL's parameters, downloads the feed with the source's credentials, and loads the
 * service's $metadata into a cached Schema when its URL changes. It then adds one column per
 * property name, typed from Schema or as string, and one row per properties element. Parameter
 * changes refresh loaded data only when the URL text contains that parameter's system name.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTraODataSource
{
    [SensDataSource("OData Source", ToolTip = "Query data from OData end points", EmbeddedIcon = "OData.png", EmbeddedSmallIcon = "ODataSmall.png", Categories = new[] { DataSourceCategory.Web })]
    public class ODataDataSource : SensDataSource
    {
        public ODataDataSource()
        {
            // SupportedAuthenticationModes builds a new array on each call, so index 0 is
            // Anonymous and index 1 is Basic; both are enabled by default.
            EnabledAuthenticationModes.Add(SupportedAuthenticationModes()[0]);
            EnabledAuthenticationModes.Add(SupportedAuthenticationModes()[1]);
        }

        public override string Info
        {
            get { return "OData Source"; }
        }

        public Type ViewType
        {
            get { return typeof(ODataDataView); }
        }
        public bool IsConfigured
        {
            get { return true; }
        }

        public override AuthenticationMode[] SupportedAuthenticationModes()
        {
            return new[]
            {
                new AuthenticationMode(1, "Anonymous", UserAuthenticationType.None, "Login", "Password"),
                new AuthenticationMode(2, "Basic",  UserAuthenticationType.Basic, "Login", "Password")
            };
        }
        // Adds the header only when a mode is set and its type reports that a password is
        // required; otherwise the request goes out with no Authorization header.
        internal void Authorize(HttpWebRequest req)
        {
            if (AuthenticationMode != null && AuthenticationMode.Type.PasswordRequired()) // we have to manage only Basic authentication type here
            {
                // The header value is "Login:Password" encoded as ISO-8859-1 bytes, then base64.
                // For example, login "a" with password "b" gives "a:b" and the header "Basic
                // YTpi".
                req.Headers.Add(HttpRequestHeader.Authorization, "Basic " + Convert.ToBase64String(Encoding.GetEncoding("ISO-8859-1").GetBytes(Login + ":" + _Password)));
            }
        }
        public override SensDataView NewView()
        {
            return new ODataDataView(this);
        }
    }

    public class ODataDataView : SensDataView, IUserConfigurable
    {
        private const string ODATA_XML_NS_DATA = "http://schemas.microsoft.com/ado/2007/08/dataservices";
        private const string ODATA_XML_NS_META = "http://schemas.microsoft.com/ado/2007/08/dataservices/metadata";


        private const String XML_ODA_SERVICEURL = "ServiceUrl";
        private String _ServiceUrl = null;
        private String _loadedSchemaUrl = null;
        // the complete Schema is stored via the ns:Namespace.ns:EntryName:PropertyName to its type (as represented in the Schema)
        private System.Collections.Generic.Dictionary<String, Type> Schema = new System.Collections.Generic.Dictionary<String, Type>();
        /// <summary>
        /// Used through GetEdmType, which turns any type not listed here into string, as it also
        /// does a missing type; binary, spatial and stream values are listed as strings too.
        /// </summary>
        private System.Collections.Generic.Dictionary<String, Type> _EdmTypeMap = new Dictionary<string, Type>()
        {
            {"Edm.Binary", typeof(string)},
            {"Edm.Boolean", typeof(bool)},
            {"Edm.Byte", typeof(byte)},
            {"Edm.DateTime", typeof(DateTime)},
            {"Edm.Decimal", typeof(decimal)},
            {"Edm.Double", typeof(double)},
            {"Edm.Single", typeof(float)},
            {"Edm.Guid", typeof(Guid)},
            {"Edm.Int16", typeof(short)},
            {"Edm.Int32", typeof(int)},
            {"Edm.Int64", typeof(long)},
            {"Edm.SByte", typeof(sbyte)},
            {"Edm.String", typeof(string)},
            {"Edm.Time", typeof(TimeSpan)},
            {"Edm.DateTimeOffset", typeof(DateTimeOffset)},
            {"Edm.Geography", typeof(string)},
            {"Edm.GeographyPoint", typeof(string)},
            {"Edm.GeographyLineString", typeof(string)},
            {"Edm.GeographyPolygon", typeof(string)},
            {"Edm.GeographyMultiPoint", typeof(string)},
            {"Edm.GeographyMultiLineString", typeof(string)},
            {"Edm.GeographyMultiPolygon", typeof(string)},
            {"Edm.GeographyCollection", typeof(string)},
            {"Edm.Geometry", typeof(string)},
            {"Edm.GeometryPoint", typeof(string)},
            {"Edm.GeometryLineString", typeof(string)},
            {"Edm.GeometryPolygon", typeof(string)},
            {"Edm.GeometryMultiPoint", typeof(string)},
            {"Edm.GeometryMultiLineString", typeof(string)},
            {"Edm.GeometryMultiPolygon", typeof(string)},
            {"Edm.GeometryCollection", typeof(string)},
            {"Edm.Stream", typeof(string)}
        };

        public ODataDataView()
        {

        }
        public ODataDataView(ODataDataSource parent)
            : base(parent)
        {
        }

        #region Properties

        public override string Info
        {
            get { return _ServiceUrl ?? "No Service Configured"; }
        }

        public String ServiceUrl
        {
            get { return _ServiceUrl; }
            set
            {
                // Info is derived from _ServiceUrl, so its change notification is raised only when
                // SetProperty reports that the URL changed.
                if (SetProperty(ref _ServiceUrl, value, XML_ODA_SERVICEURL))
                    OnPropertyChanged("Info");
            }
        }



        public ODataDataSource ParentSource
        {
            get { return (ODataDataSource)Parent; }
        }

        #endregion

        #region IUserConfigurable implementation
        public bool IsConfigured
        {
            get
            {
                return !string.IsNullOrEmpty(ServiceUrl);
            }
        }

        public UserControl GetConfigurationControl()
        {
            return new ODataDataViewControl(this);
        }
        #endregion

        protected override void OnParameterValueChanged(object sender, ParameterValueChangedEventArgs e)
        {
            base.OnParameterValueChanged(sender, e);
            try
            {
                // This is a plain substring test, so a parameter refreshes the view only when its
                // system name appears in the URL text, data has already been loaded, and the view
                // is not being edited.
                if (DataLoaded && !IsEditingObject() && ServiceUrl != null && ServiceUrl.Contains(e.ParameterSystemName))
                    Refresh(RefreshReason.Parameter);
            }
            catch (Exception ex)
            {
                // Only the inner exception's message is carried into the new exception, prefixed
                // with the parameter name.
                throw new Exception("A refreshed triggered by parameter '" + e.ParameterSystemName + "' raised an error: " + ex.Message);
            }
        }

        protected override void RefreshData(DataTable table)
        {
            // Parameters are replaced before any request, so the fetched URL and the xml:base it
            // returns reflect current parameter values.
            var url = ParametersStore.SubstituteParameters(ServiceUrl, null, true, true);

            XmlDocument xDoc = GetXmlDocumentFromAuthenticableUrl(url);
            string metadataPrefix = null;

            XmlNamespaceManager nsmgr = new XmlNamespaceManager(xDoc.NameTable);
            //we should use the namespace found in the document - but for some reason the namespace prefix really seems to be fixed to 'm' even if it is sometimes defined in the xml as something else
            String metadataUrl = null;
            // Root attributes give three things: the prefix bound to the metadata namespace, the
            // default namespace (mapped to "ns" for the category XPath), and xml:base, which
            // yields the metadata URL. For example, base "B" gives "B/$metadata".
            foreach (XmlAttribute urn in xDoc.DocumentElement.Attributes)
            {
                if (Object.Equals(urn.Value, ODATA_XML_NS_META))
                {
                    // For example, "xmlns:m" becomes "m", then "m:" for the XPath below. If no
                    // attribute carries the metadata namespace, the prefix stays null and the
                    // query becomes "//properties".
                    metadataPrefix = urn.Name.Replace("xmlns:", "");
                    nsmgr.AddNamespace(metadataPrefix, ODATA_XML_NS_META);
                    metadataPrefix += ":";
                }
                else if (Object.Equals(urn.Name, "xmlns"))
                {
                    nsmgr.AddNamespace("ns", urn.Value);
                }
                else if (Object.Equals(urn.Name, "xml:base"))
                {
                    metadataUrl = urn.Value + "/$metadata";
                }
            }

            // Schema acts as a cache keyed by the last metadata URL that loaded fully. It is
            // refetched only when the feed's metadata URL differs, and a feed with no xml:base
            // keeps whatever Schema is already there.
            if (!string.IsNullOrEmpty(metadataUrl) && !Object.Equals(metadataUrl, _loadedSchemaUrl))
            {
                Schema.Clear();
                // Cleared before loading so that a failed load leaves no recorded URL, and the
                // next refresh tries again.
                _loadedSchemaUrl = null;
                try
                {
                    // load the Schema - we will need it to properly type the columns in the DataTable
                    XmlDocument metadataDoc = GetXmlDocumentFromAuthenticableUrl(metadataUrl);
                    // Matching on local-name() finds Property elements whatever namespace version
                    // the metadata document uses.
                    foreach (XmlNode prop in metadataDoc.DocumentElement.SelectNodes("//*[local-name() = 'Property']"))
                    {
                        // The key is the grandparent's Namespace, the parent entity's Name and the
                        // property's Name, such as "NS.Product:Price". A duplicate key throws
                        // inside the try, leaving Schema partly filled and _loadedSchemaUrl null.
                        Schema.Add(prop.SelectSingleNode("../../@Namespace")?.Value + "." + prop.SelectSingleNode("../@Name")?.Value + ":" + prop.SelectSingleNode("@Name")?.Value, GetEdmType(prop.SelectSingleNode("@Type")?.Value));
                    }
                    _loadedSchemaUrl = metadataUrl;
                }
                catch
                {
                    // if the schema is not available, we will use string types for every columns - we won't fail because the result displayed should be identical
                }
            }

            bool SchemaProcessed = Schema.Count > 0;

            foreach (XmlNode eltProperty in xDoc.DocumentElement.SelectNodes("//" + metadataPrefix + "properties", nsmgr))
            {
                // The entry's category term, such as "NS.Product", is the same qualified entity
                // name used in the Schema keys, so fullName can be looked up directly.
                string metadataSource = eltProperty.SelectSingleNode("../../ns:category/@term", nsmgr)?.Value;
                foreach (XmlNode prop in eltProperty.ChildNodes)
                {
                    string localName = prop.Name.Split(':').Last();
                    string fullName = metadataSource + ":" + localName;
                    // Columns are created the first time a property name appears, with the type of
                    // that first entry. Rows added before a later entry brings in a new column
                    // hold null for it.
                    if (!table.HasColumn(localName))
                    {
                        Type columnType = (SchemaProcessed && Schema.ContainsKey(fullName)) ? Schema[fullName] : typeof(string);
                        table.Columns.Add(localName, columnType);
                    }

                }

                DataRow row = table.NewRow();
                foreach (XmlNode prop in eltProperty.ChildNodes)
                {
                    // Empty elements are skipped, so the cell stays DBNull. Non-empty text is
                    // assigned as a string, and the DataTable converts it to the column's type.
                    if (!string.IsNullOrEmpty(prop.InnerText))
                    {
                        // Strips the prefix, so "d:Price" fills the "Price" column created above.
                        string localName = prop.Name.Split(':').Last();
                        row[localName] = prop.InnerText;
                    }
                }

                table.Rows.Add(row);
            }
        }
        private XmlDocument GetXmlDocumentFromAuthenticableUrl(string url)
        {
            XmlDocument xDoc = new XmlDocument();
            // With no resolver, DTDs and external entities referenced by the response are not
            // fetched while loading.
            xDoc.XmlResolver = null;
            HttpWebRequest req = WebUtils.CreateProxyRequest(url);
            WebUtils.AllowAllSecurityProcotols();
            // Credentials come from the parent source, so every view of one source shares its
            // login.
            ParentSource.Authorize(req);
            using (Stream s = req.GetResponse().GetResponseStream())
            {
                xDoc.Load(s);
            }
            return xDoc;
        }
        private Type GetEdmType(string EdmType)
        {
            // For example, "Edm.Int32" maps to int, while null, empty or an unknown name such as
            // "Edm.Foo" falls back to string.
            if (string.IsNullOrEmpty(EdmType))
                return typeof(string);
            else
                return _EdmTypeMap.ContainsKey(EdmType) ? _EdmTypeMap[EdmType] : typeof(string);
        }

        #region overloaded Xml interface
        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement elt = base.GetXmlNamedElement(xmlDoc, rootName);
            // Written as an attribute so that LoadXmlElementData can read it back by the same
            // name.
            elt.SetAttribute(XML_ODA_SERVICEURL, ServiceUrl);
            return elt;
        }

        //---- Loading
        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);

            foreach (XmlAttribute at in Elt.Attributes)
            {
                switch (at.Name)
                {
                    // Goes through the setter rather than the field, so property change and Info
                    // notifications fire on load as well.
                    case XML_ODA_SERVICEURL: ServiceUrl = at.Value;
                        break;
                }
            }
        }
        #endregion
    }
}
