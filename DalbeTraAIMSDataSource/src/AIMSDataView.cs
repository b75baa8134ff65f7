/*
 * Shows assets fetched through an AIMSDataSource as a table and sends edits back as one XML load
 * document. RefreshData resolves Item, which is either a fixed id or the current value of a
 * parameter. It then asks the parent source for assets down to MaxLevel, with CallParameters
 * appended, and builds columns from attribute definitions and rows from locations. The editing
 * hooks look up the same definitions by grouped display name to decide editability and allowed
 * values. MaxLevel, Item, AutoRefreshParameter and CallParameters are saved to and restored from
 * the view's XML element.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using System.Xml;
using System.Data;
using System.ComponentModel;

namespace DalbeTraAIMSDataSource
{
    public class AIMSDataView : SensEditDataView, IUserConfigurable, IActionables, INotifyPropertyChanged
    {
        public const string XML_AMDV_MAX_LEVEL = "MaxLevel";
        public const string XML_AMDV_ITEM = "Item";
        public const string XML_AMDV_AUTO_REFRESH = "AutoRefreshParameter";
        public const string XML_AMDV_CALL_PARAMETERS = "CallParameters";

        /// <summary>
        /// Depth limit passed to GetAssets on every refresh; defaults to 100.
        /// </summary>
        private int _MaxLevel = 100;
        private string _Item;
        /// <summary>
        /// Last item a refresh succeeded with; GetResolvedItem falls back to it when the Item
        /// parameter is empty.
        /// </summary>
        private string _LastRefreshedItem = null;
        private bool _AutoRefreshParameter = false;
        /// <summary>
        /// Starts with expandConstituents=true, but LoadXmlElementData clears the list, so a loaded
        /// view keeps only the parameters stored in its XML.
        /// </summary>
        public BindingList<UrlParameter> CallParameters { get; } = new BindingList<UrlParameter>() { new UrlParameter("expandConstituents", "true") };
        private BindingList<Actionable> _Actionables = new BindingList<Actionable>();

        /// <summary>
        /// A view built this way registers no actionables; only the parent-taking constructor adds
        /// the Create Asset action.
        /// </summary>
        public AIMSDataView() : base() { }
        public AIMSDataView(AIMSDataSource parent) : base(parent)
        {
            // Create Asset takes five arguments. parentUaid, class and route name a row column as
            // their default source, while the mandatory modelElementID and name have no column and
            // start as null.
            AIMSActionable a = new AIMSActionable(this, "Create Asset", true, ActionableType.Object, "", ActionLocations.ContextMenu | ActionLocations.Button);
            a.Arguments.Add(new ActionArgument("parentUaid", typeof(string), ActionArgumentEditMode.Optional, ActionArgumentDefaultMode.RowValue, "parentUaid", "Parent Uaid"));
            a.Arguments.Add(new ActionArgument("modelElementID", typeof(string), ActionArgumentEditMode.Mandatory, ActionArgumentDefaultMode.Null, null, "Model Element Id"));
            a.Arguments.Add(new ActionArgument("class", typeof(string), ActionArgumentEditMode.Mandatory, ActionArgumentDefaultMode.RowValue, "class", "Class"));
            a.Arguments.Add(new ActionArgument("name", typeof(string), ActionArgumentEditMode.Mandatory, ActionArgumentDefaultMode.Null, null, "Name"));
            a.Arguments.Add(new ActionArgument("route", typeof(string), ActionArgumentEditMode.Optional, ActionArgumentDefaultMode.RowValue, "route", "Route"));
            _Actionables.Add(a);
        }

        /// <summary>
        /// Hides the base member so callers get the AIMSDataSource type; the getter casts Parent
        /// and the setter goes through SetParent.
        /// </summary>
        public new AIMSDataSource ParentSource { get { return (AIMSDataSource)Parent; } set { SetParent(value); } }

        public override string Info
        {
            get { return Item; }
        }

        /// <summary>
        /// Column creation runs over all assets before any row is added, so every row can write
        /// into any attribute column. _LastRefreshedItem is updated only if nothing before it
        /// throws.
        /// </summary>
        protected override void RefreshData(DataTable table)
        {
            string resolvedItem = GetResolvedItem(true);

            List<Asset> assets = ParentSource.GetAssets(resolvedItem, GetResolvedUrlParameters(), MaxLevel);

            // These four fixed columns fill ordinals 0 to 3, which InsertColumnAlphabeticalOrder
            // relies on.
            table.Columns.Add("uaid");
            table.Columns.Add("primaryUaid");
            table.Columns.Add("parentUaid");
            table.Columns.Add("elementID");

            foreach (Asset asset in assets)
            {
                foreach (AssetAttribute att in asset.Attributes)
                {
                    AddAttributeColumn(table, att);
                }

                // Location attributes also get columns, because a location row holds both its
                // asset's values and its own.
                foreach (AssetLocation loc in asset.Locations)
                {
                    foreach (AssetAttribute att in loc.Attributes)
                    {
                        AddAttributeColumn(table, att);
                    }
                }

                // An asset with locations gives one row per location; an asset without locations
                // gives a single row of its own attributes.
                if (asset.Locations.Count > 0)
                {
                    foreach (AssetLocation loc in asset.Locations)
                    {
                        DataRow r = table.NewRow();

                        // Asset attributes come first and location attributes after them. If both
                        // carry the same code, the location value is written last and wins in that
                        // row.
                        foreach (AssetAttribute att in loc.GetAllAttributes())
                        {
                            SetRowField(r, att);
                        }

                        table.Rows.Add(r);
                    }
                }
                else
                {
                    DataRow r = table.NewRow();

                    foreach (AssetAttribute att in asset.Attributes)
                    {
                        SetRowField(r, att);
                    }

                    table.Rows.Add(r);
                }
            }


            // Save the item that was refreshed, in case we need it as a fallback if the item becomes invalid
            _LastRefreshedItem = resolvedItem;
        }

        /// <summary>
        /// Must resolve the column name exactly as AddAttributeColumn does: the definition's
        /// GroupedDisplayName when a definition exists, otherwise the raw code. The value is
        /// converted with the definition's GetTypedValue so it fits the column type.
        /// </summary>
        private void SetRowField(DataRow r, AssetAttribute att)
        {
            AssetAttributeDefinition def = ParentSource.GetAttributeDefinitionByCode(att.Code);
            if (def != null)
            {
                r[def.GroupedDisplayName] = def.GetTypedValue(att.Value);
            }
            else
            {
                r[att.Code] = att.Value;
            }
        }

        /// <summary>
        /// Adds a column only if the resolved name is not already present. Columns with a
        /// definition are typed by FrameworkType; columns without one are strings named by the
        /// attribute code.
        /// </summary>
        private void AddAttributeColumn(DataTable table, AssetAttribute att)
        {
            AssetAttributeDefinition def = ParentSource.GetAttributeDefinitionByCode(att.Code);
            string colName = att.Code;
            Type colType = typeof(string);
            if (def != null)
            {
                colName = def.GroupedDisplayName;
                colType = def.FrameworkType;
            }

            if (!table.HasColumn(colName))
            {
                InsertColumnAlphabeticalOrder(table, new DataColumn(colName, colType));
            }
        }

        /// <summary>
        /// The column is appended first and then moved to the first index, from 4 upward, whose
        /// name compares at or after it. If no such index exists, it stays last. For example, with
        /// Alpha and Gamma after the fixed columns, Beta stops at index 5 (Gamma) and ends up
        /// between them.
        /// </summary>
        private void InsertColumnAlphabeticalOrder(DataTable Table, DataColumn Column)
        {
            Table.Columns.Add(Column);
            int ineditableCols = 4;

            // The bound stops before Count - 1 so the loop never compares the new column with
            // itself.
            for (int i = ineditableCols; i < Table.Columns.Count - 1; i++)
            {
                DataColumn currentCol = Table.Columns[i];
                // We should not insert a column textnode-like (with "\r\n") before the column non-textnodelike. Put columns textnodelike at the end.
                if (!currentCol.ColumnName.Contains("\r\n") && Column.ColumnName.Contains("\r\n"))
                    continue;

                if (currentCol.ColumnName.CompareTo(Column.ColumnName) >= 0)
                {
                    Column.SetOrdinal(i);
                    break;
                }
            }
        }

        /// <summary>
        /// The base handler runs first. A refresh follows only when auto refresh is on, the changed
        /// parameter is the one named by Item, data has already loaded and no object edit is in
        /// progress.
        /// </summary>
        protected override void OnParameterValueChanged(object sender, ParameterValueChangedEventArgs e)
        {
            base.OnParameterValueChanged(sender, e);

            try
            {
                // The wrapping exception carries only the original message text, prefixed with the
                // parameter name.
                if (AutoRefreshParameter && e.ParameterSystemName == Item && DataLoaded && !IsEditingObject())
                    Refresh(RefreshReason.ParameterChanged);
            }
            catch (Exception ex)
            {
                // Add a message to the exception to make it clear the exception was thrown
                // during refresh associated with a parameter change
                throw new Exception("A refreshed triggered by parameter '" + e.ParameterSystemName + "' raised an error: " + ex.Message);
            }
        }

        /// <summary>
        /// Builds one dalbeTraLoad document for all rows. Every row gets the same form values and is
        /// identified only by its uaid.
        /// </summary>
        protected override void EditRowsData(DataRow[] baseRows, SensForm Form, string UserName, DateTime ModificationDate)
        {
            // Layout: an optional properties header with one property name per Properties-mode
            // field, then one modelledElement per row. Each modelledElement holds the row's
            // level1UAID, one element per Root-mode field, and a propertyValue for each
            // Properties-mode field.
            XmlDocument xml = new XmlDocument();

            xml.AppendChild(xml.CreateXmlDeclaration("1.0", "UTF-8", null));

            XmlElement root = xml.CreateElement("dalbeTraLoad");
            root.SetAttribute("xmlns", "http://assetdb.example/dalbetra");

            var AllDefs = ParentSource.GetAttributesDefinitions();

            // Form fields are matched to definitions by GroupedDisplayName, the same name used for
            // the table columns.
            var attDefs = Form.GetFieldsNames().Select(n => AllDefs.FirstOrDefault(d => d.GroupedDisplayName == n)).ToArray();

            // Definitions whose write mode is neither Root nor Properties are left out of the
            // payload.
            var rootAttDefs = attDefs.Where(d => d.WriteMode == AttributeWriteMode.Root).ToArray();
            var propAttDefs = attDefs.Where(d => d.WriteMode == AttributeWriteMode.Properties).ToArray();

            if (!propAttDefs.IsNullOrEmpty())
            {
                XmlElement props = xml.CreateElement("properties");
                foreach (var def in propAttDefs)
                {
                    XmlElement prop = (XmlElement)props.AppendChild(xml.CreateElement("property"));
                    prop.InnerText = def.WriteName;
                }

                root.AppendChild(props);
            }

            XmlElement modelledEls = xml.CreateElement("modelledElements");
            foreach (DataRow baseRow in baseRows)
            {
                XmlElement row = xml.CreateElement("modelledElement");
                XmlElement uaid = xml.CreateElement("level1UAID");
                // Only the uaid column identifies a row; all other row values are ignored and
                // every row gets the same form values.
                uaid.InnerText = baseRow.Field<string>("uaid");
                row.AppendChild(uaid);

                foreach (var def in rootAttDefs)
                {
                    XmlElement att = xml.CreateElement(def.WriteName);
                    att.InnerText = Form.Field(def.GroupedDisplayName).Value?.ToString();
                    row.AppendChild(att);
                }

                if (!propAttDefs.IsNullOrEmpty())
                {
                    XmlElement props = xml.CreateElement("properties");
                    foreach (var def in propAttDefs)
                    {
                        XmlElement prop = (XmlElement)props.AppendChild(xml.CreateElement("propertyValue"));
                        prop.SetAttribute("propertyName", def.WriteName);
                        prop.InnerText = Form.Field(def.GroupedDisplayName).Value?.ToString();
                    }

                    row.AppendChild(props);
                }

                modelledEls.AppendChild(row);
            }
            root.AppendChild(modelledEls);
            xml.AppendChild(root);

            // The whole load for all selected rows is sent in one call, as the serialized document
            // text.
            ParentSource.PostXmlPayLoad(xml.OuterXml);
        }

        /// <summary>
        /// Editing is refused when no definition matches the grouped column name or when the
        /// definition is ReadOnly, and message is set to the reason.
        /// </summary>
        protected override bool CanEditColumnBase(string baseColumnName, ref string message)
        {
            AssetAttributeDefinition attDef = ParentSource.GetAttributeDefinitionByGroupedName(baseColumnName);

            if (attDef == null)
            {
                message = "No definition loaded for this attribute.";
                return false;
            }

            if (attDef.WriteMode == AttributeWriteMode.ReadOnly)
            {
                message = "You are not allowed to edit this attribute.";
                return false;
            }

            return true;
        }

        /// <summary>
        /// The column name is not used, so every cell of a row shares the same id, the row's uaid.
        /// </summary>
        public override object GetBaseRowId(DataRow baseRow, string baseColumnName)
        {
            return baseRow["uaid"];
        }

        /// <summary>
        /// Returns null when no definition matches the column name.
        /// </summary>
        public override List<FieldAllowedValue> GetAllowedValues(string ColumnName, EditingContext Context)
        {
            AssetAttributeDefinition attDef = ParentSource.GetAttributeDefinitionByGroupedName(ColumnName);
            return attDef?.Values;
        }

        public override bool HasValueRestrictions(string ColumnName)
        {
            AssetAttributeDefinition attDef = ParentSource.GetAttributeDefinitionByGroupedName(ColumnName);
            // A column is restricted only when it has a definition with at least one listed value.
            // Because AllowOtherValues is always false, a restricted column accepts only those
            // values or null.
            return attDef != null && attDef.Values.Count > 0;
        }

        public override bool AllowNull(string ColumnName)
        {
            return true;
        }

        public override bool AllowOtherValues(string ColumnName)
        {
            return false;
        }

        public int MaxLevel
        {
            get { return _MaxLevel; }
            set
            {
                // The XML attribute constant is the third argument here, as in the Item and
                // AutoRefreshParameter setters.
                SetProperty(ref _MaxLevel, value, XML_AMDV_MAX_LEVEL);
            }
        }

        /// <summary>
        /// An Asset UAID, or a parameter name.
        /// </summary>
        public string Item
        {
            get { return _Item; }
            set
            {
                // The block runs only when SetProperty returns true. Info mirrors Item, so it is
                // announced too, and the old fallback is dropped because it belonged to the
                // previous item.
                if (SetProperty(ref _Item, value, XML_AMDV_ITEM))
                {
                    OnPropertyChanged(nameof(Info));
                    _LastRefreshedItem = null;
                }
            }
        }

        public bool AutoRefreshParameter
        {
            get { return _AutoRefreshParameter; }
            set
            {
                SetProperty(ref _AutoRefreshParameter, value, XML_AMDV_AUTO_REFRESH);
            }
        }

        /// <summary>
        /// Three cases: a fixed id is returned as it is; a parameter name returns that parameter's
        /// value; an empty parameter value returns _LastRefreshedItem when the fallback is allowed
        /// and one exists. For example, if Item names a parameter that is currently empty and the
        /// last refresh used A1, the result is A1. An empty Item, a missing parameter or an empty
        /// value with no fallback throws ArgumentException.
        /// </summary>
        private string GetResolvedItem(bool LastRefreshedFallback)
        {
            if (string.IsNullOrEmpty(Item))
            {
                throw new ArgumentException("The Asset Id cannot be null. Edit the View configuration to set a fixed Id or use a dynamic parameter.");
            }

            if (SensParameter.IsParameterName(Item))
            {
                SensParameter p = ParametersStore.GetParameter(Item);
                if (p == null)
                {
                    throw new ArgumentException("The View is set to use parameter '" + Item + "' as Asset Id, but it cannot be found in the parameters list. Make sure the parameter is defined.");
                }

                if (string.IsNullOrEmpty(p.Value))
                {
                    if (LastRefreshedFallback && !string.IsNullOrEmpty(_LastRefreshedItem))
                    {
                        return _LastRefreshedItem;
                    }
                    else
                    {
                        throw new ArgumentException("The Asset Id parameter '" + Item + "' has a null value. Make sure it is correctly defined and set (for instance that the item selected in the Viewer has the required property).");
                    }
                }
                return p.Value;
            }

            return Item;
        }

        /// <summary>
        /// With parameters p1 and p2 the result is "&amp;" + p1.AsUrlParameter + "&amp;" +
        /// p2.AsUrlParameter; with none it is empty.
        /// </summary>
        private string GetResolvedUrlParameters()
        {
            if (CallParameters.Count == 0)
                return "";

            return "&" + string.Join("&", CallParameters.Select(p => p.AsUrlParameter));
        }

        /// <summary>
        /// Only an Item is required; whether a parameter name resolves is checked at refresh time,
        /// not here.
        /// </summary>
        public bool IsConfigured
        {
            get { return !string.IsNullOrEmpty(Item); }
        }

        public UserControl GetConfigurationControl()
        {
            return new AIMSDataViewControl(this);
        }

        BindingList<Actionable> IActionables.Actionables
        {
            get
            {
                return _Actionables;
            }
        }

        /// <summary>
        /// Writes MaxLevel, AutoRefreshParameter and Item as attributes on the base element and
        /// CallParameters as a child element, the layout LoadXmlElementData reads back.
        /// </summary>
        protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
        {
            XmlElement root = base.GetXmlNamedElement(xmlDoc, rootName);

            root.SetAttribute(XML_AMDV_MAX_LEVEL, MaxLevel.ToString());
            root.SetAttribute(XML_AMDV_AUTO_REFRESH, AutoRefreshParameter.ToString());
            root.SetAttribute(XML_AMDV_ITEM, Item);

            XmlElement callParamsEl = xmlDoc.CreateElement(XML_AMDV_CALL_PARAMETERS);
            foreach (UrlParameter cp in CallParameters)
            {
                callParamsEl.AppendChild(cp.ToXmlDefaultElement(xmlDoc));
            }
            root.AppendChild(callParamsEl);

            return root;
        }

        protected override void LoadXmlElementData(XmlElement Elt)
        {
            base.LoadXmlElementData(Elt);

            // Clearing first means XML without a CallParameters element leaves the list empty
            // rather than keeping the default entry.
            CallParameters.Clear();
            foreach (XmlNode eltChild in Elt.ChildNodes)
            {
                switch (eltChild.Name)
                {
                    case XML_AMDV_CALL_PARAMETERS:
                        foreach (XmlElement cp in eltChild.ChildNodes)
                        {
                            CallParameters.Add(new UrlParameter(cp));
                        }
                        break;
                }
            }

            // Attributes that are absent keep their current values. Malformed MaxLevel or
            // AutoRefreshParameter text makes Parse throw. Setting Item through its setter also
            // clears the refresh fallback.
            foreach (XmlAttribute att in Elt.Attributes)
            {
                switch (att.Name)
                {
                    case XML_AMDV_MAX_LEVEL:
                        MaxLevel = Int32.Parse(att.Value);
                        break;
                    case XML_AMDV_AUTO_REFRESH:
                        AutoRefreshParameter = bool.Parse(att.Value);
                        break;
                    case XML_AMDV_ITEM:
                        Item = att.Value;
                        break;
                }
            }
        }
    }
}
