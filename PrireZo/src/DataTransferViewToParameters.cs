/*
 * Writes values aggregated from a data view's rows into Revit element parameters, and saves its
 * settings to XML and loads them back. Running it needs a Revit viewer, and the work is queued on
 * that viewer. The queued action finds the view's ID match and gets the candidate element ids,
 * optionally narrowed to the current selection. For each element with matched rows, it aggregates
 * each mapping's source column and sets the target parameter. The flags decide whether a missing
 * or read-only parameter stops the run or is passed over.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Xml;

using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

using DalbeTra.Api;

namespace PrireZo
{
	[DataTransfer(DISPLAY_NAME)]
	public class DataTransferViewToParameters : DataTransferViewToViewer
	{
		public static readonly string TypeDisplayName = "Transfer to Parameters";
		#region CONSTANTES
		public const string
			DISPLAY_NAME = "Transfer to Parameters",
			XML_VTP_ROOT = "DataTransferViewToParameters",

			XML_VTP_SELECTION_ONLY = "SelectionOnly",
			XML_VTP_EXIT_ON_MISSING = "ExitOnMissingParameter",
			XML_VTP_IGNORE_MULTIPLE = "IgnoreMultipleRows",
			XML_VTP_IGNORE_READONLY = "IgnoreReadonly",
			XML_VTP_MAPPINGS = "Mappings";
		#endregion
		#region variables
		/// <summary>
		/// The list is created once and exposed by reference, so the configuration control and XML
		/// loading both change this same instance.
		/// </summary>
		private BindingList<ViewToViewerSyncMapping> _Mappings = new BindingList<ViewToViewerSyncMapping>();
		/// <summary>
		/// Defaults: act on all candidate elements, stop when a parameter is missing, and pass over
		/// read-only parameters.
		/// </summary>
		private bool _SelectionOnly = false,
				_ExitOnMissingParameter = true,
				_IgnoreMultipleRows = true,
				_IgnoreReadOnly = true;
		#endregion
		#region constructeurs
		public DataTransferViewToParameters() { }
		public DataTransferViewToParameters(XmlElement Elt) => LoadXmlElement(Elt);
		#endregion
		#region fonctions

		public override string DefaultName => TypeDisplayName;

		/// <summary>
		/// The control gets this instance together with the view and viewer, so it works on the
		/// live settings rather than a copy.
		/// </summary>
		public override UserControl GetConfigurationControl(SensDataNode node, DalbeTraViewer viewer, SensDataView view)
			=> new DataTransferViewToParametersUC(this, view, viewer);

		public override string GetDescription()
		{
			return "Work in progress";
		}
		#endregion
		#region properties
		public BindingList<ViewToViewerSyncMapping> Mappings => _Mappings;
		public bool SelectionOnly
		{
			get => _SelectionOnly;
			set => SetProperty(ref _SelectionOnly, value, XML_VTP_SELECTION_ONLY);
		}
		public bool ExitOnMissingParameter
		{
			get => _ExitOnMissingParameter;
			set => SetProperty(ref _ExitOnMissingParameter, value, XML_VTP_EXIT_ON_MISSING);
		}
		public bool IgnoreMultipleRows
		{
			get => _IgnoreMultipleRows;
			set => SetProperty(ref _IgnoreMultipleRows, value, XML_VTP_IGNORE_MULTIPLE);
		}
		public bool IgnoreReadOnly
		{
			get => _IgnoreReadOnly;
			set => SetProperty(ref _IgnoreReadOnly, value, nameof(IgnoreReadOnly));
		}
		#endregion
		#region implementation DataTransfer
		/// <summary>
		/// The viewer type is checked before queuing, so a wrong viewer fails at call time; the
		/// transfer itself runs later, when the viewer processes its queue.
		/// </summary>
		protected override void OnExecute(SensDataNode node, DalbeTraViewer viewer, SensDataView SourceView, SensEditDataView TargetView)
		{
			if (!(viewer is RevitDalbeTraViewer rViewer))
				throw new ArgumentException($"Transfer '{TypeDisplayName}' requires a Revit viewer.");
			rViewer.EnqueueAction(new RevitAction(d =>
			{
				TransferAction(rViewer, SourceView);
			}, DISPLAY_NAME, true));
		}
		/// <summary>
		/// Awaiting the action's task means the caller resumes only after the queued transfer has
		/// finished or faulted.
		/// </summary>
		protected async Task OnExecuteAsync(SensDataNode node, DalbeTraViewer viewer, SensDataView SourceView, SensEditDataView TargetView)
		{
			if (!(viewer is RevitDalbeTraViewer rViewer))
				throw new ArgumentException($"Transfer '{TypeDisplayName}' requires a Revit viewer.");
			var action = new RevitAsyncAction(DISPLAY_NAME, (app) =>
			{
				TransferAction(rViewer, SourceView);
			});
			rViewer.EnqueueAsyncAction(action);

			await action.Task;
		}
		private void TransferAction(RevitDalbeTraViewer rViewer, SensDataView SourceView)
		{
			// The ID match links view rows to Revit elements; without it no element can be tied to
			// any row, so the transfer stops here.
			var idMatch = rViewer.GetIdMatch(SourceView);
			if (idMatch == null)
				throw new Exception($"View '{SourceView.Name}' must have an ID Match to run the transfer.");

			var potentialIds = rViewer.GetPotentialMatchElementIds(idMatch);

			if (SelectionOnly)
			{
				var selIds = rViewer.GetSelectedIds();
				// Only ids that are both candidates and selected are kept; with an empty
				// selection, no element is written.
				potentialIds = potentialIds.Intersect(selIds).ToList();
			}

			foreach (var elId in potentialIds)
			{
				var rows = SourceView.SelectRows(rViewer.GetElementRowFilter(elId, idMatch));
				// An element with no matched row is one that the view does not match: it is passed over.
				if (rows.Length == 0)
					continue;
				foreach (var mapping in Mappings)
				{
					var param = rViewer.GetElementParameter(elId, mapping.TargetProperty, true);
					// If the parameter is null, or is read-only while IgnoreReadOnly is false, the
					// run throws when ExitOnMissingParameter is set; otherwise nothing is written
					// for that mapping and the loop moves on.
					if (param == null || (!IgnoreReadOnly && param.IsReadOnly))
					{
						if (this.ExitOnMissingParameter)
							throw new Exception($"Parameter '{mapping.TargetProperty.FullName}' not found or readonly on Element '{elId}'.\r\n" +
								"To allow the transfer to continue when parameters are missing on some Elements, change the configuration.");
					}
					else if (param.IsReadOnly)
					{
						// Nothing to do, skipping
						continue;
					}
					else
					{
						// All rows matched to the element are reduced to a single value with the
						// mapping's aggregation.
						var v = Aggregator.AggregateData(rows, mapping.SourceName, mapping.Aggregation, true);

						// The source column's type picks the Set overload: int and double columns
						// are cast, and any other type is written as text through ToString.
						Type colType = SourceView.Columns(mapping.SourceName).DataType;
						if (colType == typeof(int))
							param.Set((int)v);
						else if (colType == typeof(double))
							param.Set((double)v);
						else
							param.Set(v.ToString());
					}
				}
			}
		}
		#endregion
		#region XML
		public override string XML_ROOT => XML_VTP_ROOT;

		protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc, string rootName)
		{
			var eltRes = base.GetXmlNamedElement(xmlDoc, rootName);

			// bool.ToString writes "True" or "False", which bool.Parse reads back when loading.
			eltRes.SetAttribute(XML_VTP_SELECTION_ONLY, SelectionOnly.ToString());
			eltRes.SetAttribute(XML_VTP_EXIT_ON_MISSING, ExitOnMissingParameter.ToString());
			eltRes.SetAttribute(XML_VTP_IGNORE_MULTIPLE, IgnoreMultipleRows.ToString());
			eltRes.SetAttribute(XML_VTP_IGNORE_READONLY, IgnoreReadOnly.ToString());

			var mappingsElt = xmlDoc.CreateElement(XML_VTP_MAPPINGS);
			foreach (var mapping in Mappings)
			{
				mappingsElt.AppendChild(mapping.ToXmlDefaultElement(xmlDoc));
			}
			eltRes.AppendChild(mappingsElt);

			return eltRes;
		}
		protected override void LoadXmlElementData(XmlElement Elt)
		{
			// Clearing first means that reloading replaces the mappings instead of adding
			// duplicates.
			Mappings.Clear();

			base.LoadXmlElementData(Elt);
			foreach (XmlNode node in Elt.ChildNodes)
			{
				switch (node.Name)
				{
					case XML_VTP_MAPPINGS:
						foreach (XmlElement subNode in node.ChildNodes)
						{
							Mappings.Add(new ViewToViewerSyncMapping(subNode));
						}
						break;
				}
			}

			// Attributes that are absent leave their current values, and unknown attribute names
			// are ignored; bool.Parse throws on any value other than true or false.
			foreach (XmlAttribute attr in Elt.Attributes)
			{
				switch (attr.Name)
				{
					case XML_VTP_SELECTION_ONLY:
						SelectionOnly = bool.Parse(attr.Value);
						break;
					case XML_VTP_EXIT_ON_MISSING:
						ExitOnMissingParameter = bool.Parse(attr.Value);
						break;
					case "IgnoreMultipleRow": // legacy
					case XML_VTP_IGNORE_MULTIPLE:
						IgnoreMultipleRows = bool.Parse(attr.Value);
						break;
					case XML_VTP_IGNORE_READONLY:
						IgnoreReadOnly = bool.Parse(attr.Value);
						break;
				}
			}
		}
		#endregion
	}
}
