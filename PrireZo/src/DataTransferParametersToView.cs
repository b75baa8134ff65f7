/*
 * Copies Revit element parameter values into the rows of a target view that the viewer's ID Match
 * ties to each element. OnExecute checks its preconditions and gathers the candidate ids, narrowed
 * to the selection when SelectionOnly is set. It can run the view's create action for elements
 * without a row, refreshes the view once, then writes each transfer mapping into the matched rows.
 * ResolveValue reads and converts every value and applies the missing-parameter policy, sharing
 * one list of prompted column names across both phases of a run.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

using Autodesk.Revit.DB;

using DalbeTra.Api;
using MissingMappingAction = DalbeTra.Api.MissingMappingAction;

namespace PrireZo
{
	/// <summary>
	/// Writes the parameters of the Revit elements into the rows of the target view that the view's ID Match
	/// ties to them; with CreateNewRecords, an element without a row first gets one from the view's create action.
	/// </summary>
	[DataTransfer(DISPLAY_NAME)]
	public class DataTransferParametersToView : DataTransferViewerToViewSync
	{
		public static readonly string TypeDisplayName = "Transfer from Parameters";
		public const string
			DISPLAY_NAME = "Transfer from Parameters",
			XML_PTV_ROOT = "DataTransferParametersToView",
			XML_PTV_ELEMENTS_FORMAT = "ElementsFormat",
			XML_PTV_CONSTANTS_FORMAT = "ConstantsFormat";

		private ParameterValueFormat _ElementsFormat = ParameterValueFormat.Value,
				_ConstantsFormat = ParameterValueFormat.Value;

		public DataTransferParametersToView() { }
		/// <summary>
		/// Field initializers run before LoadXmlElement, so a format attribute absent from the XML
		/// leaves Value in place.
		/// </summary>
		public DataTransferParametersToView(XmlElement Elt) => LoadXmlElement(Elt);

		public override string DefaultName => TypeDisplayName;

		public ParameterValueFormat ElementsFormat
		{
			get => _ElementsFormat;
			set => SetProperty(ref _ElementsFormat, value, XML_PTV_ELEMENTS_FORMAT);
		}
		public ParameterValueFormat ConstantsFormat
		{
			get => _ConstantsFormat;
			set => SetProperty(ref _ConstantsFormat, value, XML_PTV_CONSTANTS_FORMAT);
		}

		public override UserControl GetConfigurationControl(SensDataNode node, DalbeTraViewer viewer, SensDataView view)
			=> new DataTransferParametersToViewUC(this, view, viewer);

		public override string GetDescription()
			=> TypeDisplayName + "\r\nScope: " + (SelectionOnly ? "Selection only" : "Whole model") + "\r\nCreate: " + CanCreateElement;

		protected override void OnExecute(SensDataNode node, DalbeTraViewer viewer, SensDataView SourceView, SensEditDataView TargetView)
		{
			if (!(viewer is RevitDalbeTraViewer rViewer))
				throw new ArgumentException($"Transfer '{TypeDisplayName}' requires a Revit viewer.");
			if (TargetView == null)
				throw new ArgumentException($"Transfer '{TypeDisplayName}' requires a target view.");
			var idMatch = rViewer.GetIdMatch(TargetView);
			if (idMatch == null)
				throw new Exception($"View '{TargetView.Name}' must have an ID Match to run the transfer.");
			if (SelectionOnly && !rViewer.HasSelection)
				throw new Exception("The transfer is set to run on selection only, but nothing is selected.");

			// Distinct keeps an element from being created or updated twice in one run; with
			// SelectionOnly, the intersection keeps only candidates that are also selected.
			List<ElementId> ids = rViewer.GetPotentialMatchElementIds(idMatch).Distinct().ToList();
			if (SelectionOnly)
				ids = ids.Intersect(rViewer.GetSelectedIds()).ToList();
			// Target columns already prompted about; shared by the create and update phases, so
			// one question covers both.
			var asked = new List<string>();

			// Elements without a row get one first, so that the update below fills it.
			Actionable action = CanCreateElement ? GetCreateAction(TargetView) : null;
			bool created = false;
			if (action != null)
				foreach (ElementId id in ids.Where(i => MatchingRows(rViewer, TargetView, idMatch, i).Length == 0))
				{
					foreach (ActionArgument arg in action.Arguments)
					{
						// Arguments are matched to action mappings by name, ignoring case; an
						// argument with no mapping keeps the value it already holds.
						var mapping = ActionMappings.FirstOrDefault(m => string.Equals(m.TargetName, arg.Name, StringComparison.CurrentCultureIgnoreCase));
						if (mapping != null)
							arg.Value = ResolveValue(rViewer, id, mapping, arg.DataType, asked) ?? arg.Value;
					}
					action.ExecuteAction();
					Log($"Element {id}: record created");
					created = true;
				}
			// One refresh after all creations lets the update loop below find the new rows;
			// without it they would be skipped as rowless.
			if (created)
				TargetView.Refresh(RefreshReason.RecordsAdded);

			foreach (ElementId id in ids)
			{
				DataRow[] rows = MatchingRows(rViewer, TargetView, idMatch, id);
				if (rows.Length == 0) continue;
				foreach (var mapping in TransferMappings)
				{
					// A column the view does not report gives a null type, and the value is then
					// passed unconverted.
					object v = ResolveValue(rViewer, id, mapping, TargetView.Columns(mapping.TargetName)?.DataType, asked);
					// Writes only a set value, and only when some matched row differs; then every
					// matched row gets it. Example: rows "EI 60" and "EI 90" with value "EI 60"
					// are both written, while two "EI 60" rows cause no edit.
					if (v != null && rows.Any(r => !Equals(r[mapping.TargetName], v)))
						TargetView.EditRows(rows, mapping.TargetName, v);
				}
				Log($"Element {id}: {rows.Length} row(s) updated");
			}
		}

		private static DataRow[] MatchingRows(RevitDalbeTraViewer rViewer, SensDataView view, IDMatch idMatch, ElementId id)
		{
			string filter = rViewer.GetElementRowFilter(id, idMatch);
			// An empty filter yields no rows instead of being passed to SelectRows.
			return filter == "" ? new DataRow[0] : view.SelectRows(filter);
		}

		/// <summary>
		/// The parameter's value in the type of the target; for a missing parameter, what the mapping's missing
		/// action says: stop, DBNull, or null to leave the target as it is.
		/// </summary>
		private object ResolveValue(RevitDalbeTraViewer rViewer, ElementId id, ViewerToViewSyncMapping mapping, Type targetType, List<string> asked)
		{
			object v = rViewer.GetElementParameterValue(id, mapping.SourceProperty, true, UseDisplayUnit, ConstantsFormat, ElementsFormat);
			if (v != null)
				return targetType == null || targetType == typeof(object) ? v : Convert.ChangeType(v, targetType, CultureInfo.CurrentCulture);

			// ExitOnMissingProperty overrides every mapping's own missing action.
			switch (ExitOnMissingProperty ? MissingMappingAction.Terminate : mapping.MissingResolution)
			{
				case MissingMappingAction.Terminate:
					throw new ArgumentException($"The parameter '{mapping.SourceProperty.FullName}' mapped to '{mapping.TargetName}' cannot be found on Element '{id}'. " +
						"To ignore a missing mapping, change its 'Missing Action'.");
				case MissingMappingAction.SetNull:
					return DBNull.Value;
				case MissingMappingAction.PromptAny:
				case MissingMappingAction.PromptAll:
					// Asked once per target column and run.
					if (!asked.Contains(mapping.TargetName))
					{
						asked.Add(mapping.TargetName);
						// Answering No returns null, so the target stays unchanged for this
						// element and, without another prompt, for later elements missing that
						// column's value.
						if (MessageBox.Show($"The parameter '{mapping.SourceProperty.FullName}' mapped to '{mapping.TargetName}' cannot be found on Element '{id}'. Do you want to stop the transfer?",
							"DalbeTra - Missing Parameter", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) == DialogResult.Yes)
							throw new WarningException("Transfer cancelled.");
					}
					return null;
				default:
					return null;
			}
		}

		#region XML
		public override string XML_ROOT => XML_PTV_ROOT;

		protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
		{
			var elt = base.GetXmlNamedElement(xmlDoc, rootName);
			// Enum names are written, and EnumFromString reads them back in LoadXmlElementData.
			elt.SetAttribute(XML_PTV_ELEMENTS_FORMAT, ElementsFormat.ToString());
			elt.SetAttribute(XML_PTV_CONSTANTS_FORMAT, ConstantsFormat.ToString());
			return elt;
		}

		protected override void LoadXmlElementData(XmlElement Elt)
		{
			// Base data loads first; attributes other than the two format names are ignored here.
			base.LoadXmlElementData(Elt);
			foreach (XmlAttribute attr in Elt.Attributes)
			{
				switch (attr.Name)
				{
					case XML_PTV_ELEMENTS_FORMAT:
						ElementsFormat = ConvertUtils.EnumFromString<ParameterValueFormat>(attr.Value);
						break;
					case XML_PTV_CONSTANTS_FORMAT:
						ConstantsFormat = ConvertUtils.EnumFromString<ParameterValueFormat>(attr.Value);
						break;
				}
			}
		}
		#endregion
	}
}
