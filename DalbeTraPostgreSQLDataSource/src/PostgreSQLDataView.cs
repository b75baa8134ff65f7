/*
 * Runs a user-written SQL query through the parent source's shared connection and fills the data
 * table with the results. The query text is saved as an XML attribute and edited through
 * PostgreSQLDataViewControl. The view always reports itself as configured.
 */
using System.Data;
using System.Windows.Forms;
using System.Xml;

using Npgsql;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTraPostgreSQLDataSource
{
    public class PostgreSQLDataView : SensDataView, IUserConfigurable
    {
        public PostgreSQLDataView() : base() { }
        public PostgreSQLDataView(PostgreSQLDataSource parent) : base(parent) { }

        public override string Info => this.SelectQuery;

        public const string XML_MSQLDV_QUERY = "SelectQuery";
        /// <summary>
        /// The default query points at a sample schema and table until the user replaces it.
        /// </summary>
        private string _SelectQuery = "SELECT * FROM \"TestSchema\".\"TestTB\";";

        protected override void RefreshData(DataTable table)
        {

            // Fill opens the shared connection if it is closed and closes it again afterwards, so
            // no connection stays open between refreshes.
            using (NpgsqlDataAdapter da = new NpgsqlDataAdapter(this.SelectQuery, this.ParentSource.Connection))
            {
                da.Fill(table);
            }
        }
        
        public PostgreSQLDataSource ParentSource
        {
            get
            {
                // Throws InvalidCastException if the view is attached to any parent that is not a
                // PostgreSQLDataSource.
                return (PostgreSQLDataSource) this.Parent;
            }
            set
            {
                this.SetParent(value);
            }
        }

        public string SelectQuery
        {
            get { return this._SelectQuery; }
            // Unlike the source's settings, this setter raises no change notification.
            set { this._SelectQuery = value; }
        }
        
        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement rootNode = base.GetXmlNamedElement(xmlDoc, rootName);
            rootNode.SetAttribute(XML_MSQLDV_QUERY, this.SelectQuery);
            return rootNode;
        }
        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);
            foreach (XmlAttribute aAttr in Elt.Attributes)
            {
                switch (aAttr.Name)
                {
                    case XML_MSQLDV_QUERY:
                        this.SelectQuery = aAttr.Value;
                        break;
                }
            }
        }
#region IUserConfigurable Members

        public bool IsConfigured
        {
            // Always true, so an unedited view runs the default query.
            get { return true; }
        }

        public UserControl GetConfigurationControl()
        {
            return new PostgreSQLDataViewControl(this);
        }

        #endregion
    }
}
