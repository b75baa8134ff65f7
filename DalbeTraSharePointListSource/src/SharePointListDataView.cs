/*
 * Shows one list of a SharePoint site through the parent source's Context. RefreshData loads the
 * list's fields and all its items in one round trip, adds a column per visible field keyed by
 * internal name, and adds a row per item. It keeps those fields in _Fields for the editability
 * checks and extends the New Item action's arguments. Edits, deletions and creations queue their
 * changes on the list, looked up by title, and send them with one ExecuteQuery. The ID column
 * links each row to its item.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Xml;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using Microsoft.SharePoint.Client;

namespace DalbeTraSharePointListSource
{
    /// <summary>
    /// The items of one list of a SharePoint site: one row per item, one column per visible field, typed by the
    /// field's type. Edits are written back to the items; its actions create and delete items.
    /// </summary>
    public class SharePointListDataView : SensEditDataView, IUserConfigurable, IActionables
    {
        public const string XML_SPLV_LIST = "ListTitle";
        public const string COL_ID = "ID";

        private string _ListTitle;
        /// <summary>
        /// This stays empty until the first refresh, and until then CanEditColumnBase refuses every
        /// column.
        /// </summary>
        private Dictionary<string, Field> _Fields = new Dictionary<string, Field>();
        private readonly BindingList<Actionable> _Actionables = new BindingList<Actionable>();

        public SharePointListDataView() : base()
        {
            AddActions();
        }

        public SharePointListDataView(SharePointListDataSource parent) : base(parent)
        {
            AddActions();
        }

        /// <summary>
        /// Both constructors add the same two actions. New Item sits on the toolbar, and Delete
        /// Item on grid rows and the context menu.
        /// </summary>
        private void AddActions()
        {
            _Actionables.Add(new SharePointAction(this, "New Item", false, ActionableType.New, "Creates an item of the list.", ActionLocations.Toolbar));
            _Actionables.Add(new SharePointAction(this, "Delete Item", false, ActionableType.Delete, "Deletes the item of the row.", ActionLocations.GridRow | ActionLocations.ContextMenu));
        }

        public SharePointListDataSource ParentSource => (SharePointListDataSource)Parent;

        public string ListTitle
        {
            get { return _ListTitle; }
            set { SetProperty(ref _ListTitle, value, XML_SPLV_LIST); }
        }

        public override string Info => ListTitle;

        /// <summary>
        /// GetByTitle only builds a reference, so nothing reaches the server until ExecuteQuery.
        /// </summary>
        private List GetList() => ParentSource.Context.Web.Lists.GetByTitle(ListTitle);

        /// <summary>
        /// Reads the list's fields and items. The New Item action gets an argument for each writable field it lacks.
        /// </summary>
        protected override void RefreshData(DataTable table)
        {
            var context = ParentSource.Context;
            List list = GetList();
            ListItemCollection items = list.GetItems(CamlQuery.CreateAllItemsQuery());
            context.Load(list.Fields);
            context.Load(items);
            // A single round trip brings back both the field definitions and the items.
            context.ExecuteQuery();

            _Fields = list.Fields.Where(f => !f.Hidden).ToDictionary(f => f.InternalName);
            foreach (Field f in _Fields.Values)
                table.Columns.Add(f.InternalName, f.FieldTypeKind.Type());
            foreach (ListItem item in items)
                table.Rows.Add(_Fields.Keys.Select(n => item[n] ?? DBNull.Value).ToArray());

            Actionable create = _Actionables.First(a => a.ActionType == ActionableType.New);
            // A field is added only if no argument with its name exists yet, so refreshing again
            // does not duplicate arguments.
            foreach (Field f in _Fields.Values.Where(f => !f.ReadOnlyField && create.Argument(f.InternalName) == null))
                create.Arguments.Add(new ActionArgument(f.InternalName, f.FieldTypeKind.Type(), ActionArgumentEditMode.Optional, ActionArgumentDefaultMode.Null, null, f.Title));
        }

        /// <summary>
        /// Rows are matched to items by the ID column, and every form field is written by its base
        /// column name, which is the field's internal name. Updates are only queued in the loop, so
        /// nothing is sent unless every row gets through. The final ExecuteQuery then commits them
        /// together.
        /// </summary>
        protected override void EditRowsData(DataRow[] baseRows, SensForm Form, string UserName, DateTime ModificationDate)
        {
            List list = GetList();
            foreach (DataRow row in baseRows)
            {
                ListItem item = list.GetItemById(row.Field<int>(COL_ID));
                foreach (string name in Form.GetFieldsNames())
                    item[name] = Form.Field(name).Value;
                item.Update();
            }
            ParentSource.Context.ExecuteQuery();
        }

        public void DeleteRow(DataRow row)
        {
            GetList().GetItemById(row.Field<int>(COL_ID)).DeleteObject();
            ParentSource.Context.ExecuteQuery();
        }

        /// <summary>
        /// Every argument is written, including those left at a null value.
        /// </summary>
        public void CreateItem(IEnumerable<ActionArgument> arguments)
        {
            ListItem item = GetList().AddItem(new ListItemCreationInformation());
            foreach (ActionArgument arg in arguments)
                item[arg.Name] = arg.Value;
            item.Update();
            ParentSource.Context.ExecuteQuery();
        }

        /// <summary>
        /// A column can be edited only if the last refresh saw it as a field and that field is not
        /// read-only. Any other column gets the read-only message.
        /// </summary>
        protected override bool CanEditColumnBase(string baseColumnName, ref string message)
        {
            if (_Fields.TryGetValue(baseColumnName, out Field f) && !f.ReadOnlyField) return true;
            message = "This field is read-only.";
            return false;
        }

        /// <summary>
        /// The item ID identifies the row, whichever column is asked about.
        /// </summary>
        public override object GetBaseRowId(DataRow baseRow, string baseColumnName) => baseRow[COL_ID];

        /// <summary>
        /// None of these members restricts values: there is no allowed-value list, and nulls and
        /// any other value are accepted.
        /// </summary>
        public override List<FieldAllowedValue> GetAllowedValues(string ColumnName, EditingContext Context) => null;
        public override bool HasValueRestrictions(string ColumnName) => false;
        public override bool AllowNull(string ColumnName) => true;
        public override bool AllowOtherValues(string ColumnName) => true;

        /// <summary>
        /// A view counts as configured once a list title is set.
        /// </summary>
        public bool IsConfigured => !string.IsNullOrEmpty(ListTitle);

        public UserControl GetConfigurationControl() => new SharePointListDataViewControl(this);

        BindingList<Actionable> IActionables.Actionables => _Actionables;

        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement root = base.GetXmlNamedElement(xmlDoc, rootName);
            root.SetAttribute(XML_SPLV_LIST, ListTitle);
            return root;
        }

        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);
            // A missing attribute leaves ListTitle unchanged.
            if (Elt.HasAttribute(XML_SPLV_LIST)) ListTitle = Elt.GetAttribute(XML_SPLV_LIST);
        }
    }
}
