/*
 * A SharePoint site connection. Initialization opens a ClientContext on SiteUrl with the login and
 * password, and loads the site's lists in one round trip, so a bad login or address fails at that
 * point. Views then use the stored Context until termination disposes it. GetListsTitles
 * initializes on demand, and SiteUrl is saved and restored as an XML attribute.
 */
using System.Linq;
using System.Net;
using System.Windows.Forms;
using System.Xml;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using Microsoft.SharePoint.Client;

namespace DalbeTraSharePointListSource
{
    /// <summary>
    /// Connection to a SharePoint site (SiteUrl) through its client object model, with the user's login and
    /// password. Its views show the items of one list of the site.
    /// </summary>
    [SensDataSource("SharePoint List", EmbeddedIcon = "SharePointList.png",
        ToolTip = "Connection to a SharePoint site: the items of one of its lists, with editing, creation and deletion of items.",
        Categories = new[] { DataSourceCategory.Cloud })]
    public class SharePointListDataSource : SensDataSource, IUserConfigurable
    {
        public const string XML_SPLS_SITE_URL = "SiteUrl";

        private string _SiteUrl;

        public SharePointListDataSource()
        {
            EncryptionEntropy = new byte[16];
            // The single mode that SupportedAuthenticationModes returns is also enabled by
            // default.
            EnabledAuthenticationModes.Add(SupportedAuthenticationModes()[0]);
        }

        public string SiteUrl
        {
            get { return _SiteUrl; }
            set { SetProperty(ref _SiteUrl, value, XML_SPLS_SITE_URL); }
        }

        /// <summary>
        /// The client context of the site; null until the source is initialized.
        /// </summary>
        public ClientContext Context { get; private set; }

        public override AuthenticationMode[] SupportedAuthenticationModes()
        {
            return new[] { new AuthenticationMode(1, "Login & Password", UserAuthenticationType.LoginAndPassword) };
        }

        /// <summary>
        /// Opens the site and reads its lists, which checks the login.
        /// </summary>
        protected override void OnSourceInitializing(SensDataSourceEventArgs e)
        {
            base.OnSourceInitializing(e);
            var context = new ClientContext(SiteUrl) { Credentials = new NetworkCredential(Login, _Password) };
            context.Load(context.Web.Lists);
            // ExecuteQuery sends the queued load. If it throws, the next line is never reached,
            // and Context keeps its previous value.
            context.ExecuteQuery();
            Context = context;
        }

        protected override void OnSourceTerminating(SensDataSourceEventArgs e)
        {
            base.OnSourceTerminating(e);
            // The null-conditional covers a termination with no successful initialization before
            // it.
            Context?.Dispose();
            Context = null;
        }

        /// <summary>
        /// The titles of the site's lists.
        /// </summary>
        public string[] GetListsTitles()
        {
            // The lists are loaded again on every call, so the titles reflect the site at that
            // moment.
            if (!IsInitialized) Initialize();
            Context.Load(Context.Web.Lists);
            Context.ExecuteQuery();
            return Context.Web.Lists.Select(l => l.Title).ToArray();
        }

        public override SensDataView NewView()
        {
            return new SharePointListDataView(this);
        }

        public override string Info
        {
            get { return SiteUrl; }
        }

        public override bool IsConfigured
        {
            // Only the address is checked. The login is tested when the source initializes.
            get { return !string.IsNullOrEmpty(SiteUrl); }
        }

        public UserControl GetConfigurationControl()
        {
            return new SharePointListDataSourceControl(this);
        }

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement root = base.GetXmlNamedElement(xmlDoc, rootName);
            root.SetAttribute(XML_SPLS_SITE_URL, SiteUrl);
            return root;
        }

        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);
            // A missing attribute leaves SiteUrl as it was, instead of clearing it.
            if (Elt.HasAttribute(XML_SPLS_SITE_URL)) SiteUrl = Elt.GetAttribute(XML_SPLS_SITE_URL);
        }
    }
}
