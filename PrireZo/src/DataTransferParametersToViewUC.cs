/*
 * Connects the designer-built tabbed editor to three objects: a DataTransferParametersToView
 * holding the settings, a SensDataView target and a match-capable viewer. The constructor binds
 * them in a fixed order: viewer, then view, then transfer. Each step relies on state set by the
 * one before it. The viewer's properties go into the shared _ViewerPropertiesCache, which feeds
 * both Model Property combo columns. The view supplies the editable columns and the Create/Update
 * action names. The transfer's flags and mapping lists are bound two-way to the checkboxes, combos
 * and grids. Auto-map buttons add a mapping for each view column or action argument that has none
 * yet, fuzzy-matching it against viewer property full names.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
using MissingMappingAction = DalbeTra.Api.MissingMappingAction;
using Style = DalbeTra.Api.Style;
using Utils = DalbeTra.Api.Gui.GuiUtilities;


namespace PrireZo
{
	public partial class DataTransferParametersToViewUC
	{
		/// <summary>
		/// Throws ArgumentException from BindViewer when the viewer cannot do ID matching. BindView
		/// must run before BindTransfer, because BindTransfer can only select the saved action once
		/// the combo holds the action names.
		/// </summary>
		public DataTransferParametersToViewUC(DataTransferParametersToView transfer, SensDataView view, DalbeTraViewer viewer)
		{
			InitializeComponent();

			Style.ApplyDalbeTraStyle(TCController, true);

			PrepareBindings();

			this.CreateActionCB.FormattingEnabled = true;

			BindViewer(viewer);
			BindView(view);
			BindTransfer(transfer);

			// Runs once after every binding is in place, so the Create tab's visibility matches
			// the loaded transfer.
			UpdateActionConfigurationState();
		}

		/// <summary>
		/// With AutoGenerateColumns off, only the designer columns appear. Each Model Property
		/// column shows FullName and stores "Self", so the cell value written to SourceProperty is
		/// the wrapper object itself.
		/// </summary>
		private void PrepareBindings()
		{
			Style.ApplyDalbeTraStyle(this.TransferMappingsDG);
			this.TransferMappingsDG.AutoGenerateColumns = false;
			this.MissingDGC.DataSource = Enum.GetValues(typeof(MissingMappingAction));
			this.ModelPropertyDGC.DisplayMember = "FullName";
			this.ModelPropertyDGC.ValueMember = "Self";
			this.ModelPropertyDGC.DataPropertyName = "SourceProperty";
			this.ViewColumnDGC.DataPropertyName = "TargetName";

			Style.ApplyDalbeTraStyle(this.ActionMappingsDG);
			this.ActionMappingsDG.AutoGenerateColumns = false;
			this.ActionMissingDGC.DataSource = Enum.GetValues(typeof(MissingMappingAction));
			this.ModelPropertyDGC2.DisplayMember = "FullName";
			this.ModelPropertyDGC2.ValueMember = "Self";
			this.ModelPropertyDGC2.DataPropertyName = "SourceProperty";
			this.ActionParameterDGC.DataPropertyName = "TargetName";
			this.ConstantsFormatCB.DataSource = Enum.GetValues(typeof(ParameterValueFormat));
			this.ElementsFormatCB.DataSource = Enum.GetValues(typeof(ParameterValueFormat));

			// The unit conversion option starts disabled, with its warning panel shown.
			UseDisplayUnitsCBx.Enabled = false;
			UnitConversionWarningPnl.Visible = true;
		}

		private void BindViewer(DalbeTraViewer viewer)
		{
			// The cast below depends on this check.
			if (!viewer.IsMatchViewer())
			{
				throw new ArgumentException("The viewer must support Id Matching.");
			}

			_Viewer = (DalbeTraMatchViewer)viewer;
			UpdateViewerPropertiesCache();
			// Both grids' property combos are backed by the same cache list.
			this.ModelPropertyDGC.DataSource = new BindingSource() { DataSource = _ViewerPropertiesCache };
			this.ModelPropertyDGC2.DataSource = new BindingSource() { DataSource = _ViewerPropertiesCache };
		}

		private void UpdateViewerPropertiesCache()
		{
			// The cache is sorted again after each addition, so combo entries stay in ascending
			// FullName order.
			this._ViewerPropertiesCache.AddRange(_Viewer.ViewerProperties, true);
			SortViewerProperties();
		}

		private void SortViewerProperties()
		{
			this._ViewerPropertiesCache.Sort(nameof(PropertyWrapper.FullName), ListSortDirection.Ascending);
		}

		private void BindView(SensDataView view)
		{
			_View = view;
			var cols = view.GetEditableColumns();
			// The warning appears only when the view has zero editable columns. Those columns are
			// also the only choices in the View Column combo.
			ReadOnlyWarningPnl.Visible = cols.Length == 0;

			this.ViewColumnDGC.DataSource = cols;
			// Remembers the selection before the items are cleared, so a rebind after the action
			// editor closes keeps it if the action still exists. During construction _Transfer is
			// still null, so nothing is restored here.
			var selectedAction = _Transfer?.CreateActionName;
			this.CreateActionCB.Items.Clear();
			if (_View.IsActionable())
			{
				foreach (var a in _View.AsActionable().Actionables)
				{
					// Only CreateUpdate actions can serve as the create action.
					if (a.ActionType == ActionableType.CreateUpdate)
					{
						this.CreateActionCB.Items.Add(a.Name);
					}
				}
			}

			if (!string.IsNullOrWhiteSpace(selectedAction) && CreateActionCB.Items.Contains(selectedAction))
			{
				CreateActionCB.SelectedItem = selectedAction;
			}

			CreateActionCB.Enabled = CreateActionCB.Items.Count > 0;
			// The edit button depends only on the view being actionable, so actions can be added
			// even when the combo is empty and disabled.
			EditActionBtn.Enabled = _View.IsActionable();
		}

		private void BindTransfer(DataTransferParametersToView transfer)
		{
			_Transfer = transfer;
			// Adds each saved mapping's source property to the cache before the grids bind, so
			// every stored cell value has an entry in the combo list.
			AddTransferMissingProperties(_Transfer);
			SelectionOnlyCBx.Bind("Checked", _Transfer, nameof(DataTransferParametersToView.SelectionOnly), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
			UseDisplayUnitsCBx.Bind("Checked", _Transfer, nameof(DataTransferParametersToView.UseDisplayUnit), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
			TerminateOnMissingCBx.Bind("Checked", _Transfer, nameof(DataTransferParametersToView.ExitOnMissingProperty), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
			// Both terminate checkboxes are bound to ExitOnMissingProperty, one on the Update tab
			// and one on the Create tab.
			TerminateOnMissing2CBx.Bind("Checked", _Transfer, nameof(DataTransferParametersToView.ExitOnMissingProperty), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
			CreateNewRecordsCBx.Bind("Checked", _Transfer, nameof(DataTransferParametersToView.CreateNewRecords), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
			ElementsFormatCB.Bind("SelectedItem", _Transfer, nameof(DataTransferParametersToView.ElementsFormat), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
			ConstantsFormatCB.Bind("SelectedItem", _Transfer, nameof(DataTransferParametersToView.ConstantsFormat), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged);
			TransferMappingsDG.DataSource = _Transfer.TransferMappings;
			LocationML.BindLocation(_Transfer.MenuLocation);

			// Restores the saved action here, because BindView ran before _Transfer was set.
			if (!string.IsNullOrWhiteSpace(_Transfer.CreateActionName))
			{
				if (CreateActionCB.Items.Contains(_Transfer.CreateActionName))
				{
					CreateActionCB.SelectedItem = _Transfer.CreateActionName;
				}
			}
			ActionMappingsDG.DataSource = _Transfer.ActionMappings;
			// Subscribed only after the initial selection, so restoring it neither writes back nor
			// triggers auto-mapping.
			CreateActionCB.SelectedIndexChanged += this.CreateActionCB_SelectedIndexChanged;

			CreateActionCB.Bind("SelectedItem", _Transfer, nameof(DataTransferParametersToView.CreateActionName), DataSourceUpdateMode.OnPropertyChanged, ControlUpdateMode.OnPropertyChanged).FormattingEnabled = true;
			// These Visible bindings are one-way (Never), so hiding the controls never changes
			// CreateNewRecords.
			CreateActionCB.Bind("Visible", _Transfer, nameof(DataTransferParametersToView.CreateNewRecords), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged);
			EditActionBtn.Bind("Visible", _Transfer, nameof(DataTransferParametersToView.CreateNewRecords), DataSourceUpdateMode.Never, ControlUpdateMode.OnPropertyChanged);
		}

		private void AddTransferMissingProperties(DataTransferParametersToView forTransfer)
		{
			this._ViewerPropertiesCache.AddRange(forTransfer.TransferMappings.Select(m => m.SourceProperty), false);
			this._ViewerPropertiesCache.AddRange(forTransfer.ActionMappings.Select(m => m.SourceProperty), false);
			SortViewerProperties();
		}

		private void TerminateOnMissingCBx_CheckedChanged(object sender, EventArgs e)
		{
			// This handler is shared by both checkboxes but always reads TerminateOnMissingCBx,
			// which relies on the two being bound to the same property.
			this.MissingDGC.Visible = !this.TerminateOnMissingCBx.Checked;
			this.ActionMissingDGC.Visible = !this.TerminateOnMissingCBx.Checked;
		}

		private string[] ActionParameterNames(DataTransferParametersToView transfer, SensDataView view)
		{
			var a = transfer.GetCreateAction(view);
			if (a == null)
			{
				// A null result leaves the Action Parameter combo with no data source.
				return null;
			}
			return a.Arguments.Select(x => x.Name).ToArray();
		}

		private void EditActionBtn_Click(object sender, EventArgs e)
		{
			try
			{
				if (this._View == null || !this._View.IsActionable())
				{
					throw new Exception("The target View is missing or doesn't support actions.");
				}
				using (var f = new DataViewConfigurationUF(_View))
				{
					if (f.ShowDialog() == DialogResult.OK)
					{
						// Rebinding picks up actions added, renamed or removed in the editor and
						// re-selects the transfer's action where possible.
						BindView(this._View);
					}
				}
			}
			catch (Exception ex)
			{
				MessageBox.Show("An error occured with the actions editor:\r\n" + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void AutoMapBtn_Click(object sender, EventArgs e)
		{
			try
			{
				AutoMapUpdate();
			}
			catch (Exception ex)
			{
				MessageBox.Show(string.Concat("Mapping cannot be infered.\r\n", ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void AutoMapUpdate()
		{
			// ToDictionary throws on duplicate FullName values, and the click handler reports that
			// as a message box. The dictionary is built from the live viewer properties, not the
			// cache.
			var props = _Viewer.ViewerProperties.ToDictionary(p => p.FullName);
			foreach (string col in _View.ColumnsNames())
			{
				// The target check ignores case. For example, column "level" is skipped when a
				// mapping targets "Level".
				if (!HasTransferMapping(_Transfer, col))
				{
					_Transfer.TransferMappings.Add(new ViewerToViewSyncMapping() { SourceProperty = props.FuzzyMatch(col), TargetName = col });
				}
			}
		}

		private void AutoMap2Btn_Click(object sender, EventArgs e)
		{
			try
			{
				AutoMapAction();
			}
			catch (Exception ex)
			{
				MessageBox.Show(string.Concat("Mapping cannot be infered.\r\n", ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void AutoMapAction()
		{
			var action = _Transfer.GetCreateAction(_View);
			// No create action resolves for this view, so there is nothing to map.
			if (action == null) { return; }
			var props = _Viewer.ViewerProperties.ToDictionary(p => p.FullName);
			foreach (ActionArgument arg in action.Arguments)
			{
				if (arg.EditMode == ActionArgumentEditMode.ConstantValue) { continue; } //Try to avoid matching constant arguments with somewhat matching properties
				if (!HasActionMapping(_Transfer, arg))
				{
					_Transfer.ActionMappings.Add(new ViewerToViewSyncMapping() { SourceProperty = props.FuzzyMatch(arg.Name), TargetName = arg.Name });
				}
			}
		}

		private void CreateActionCB_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				// A cleared selection (for example via the Delete key) stores null and hides the
				// action configuration.
				_Transfer.CreateActionName = CreateActionCB.SelectedItem?.ToString();
				UpdateActionConfigurationState();
			}
			catch (Exception ex)
			{
				MessageBox.Show(string.Concat("Mapping cannot be infered.\r\n", ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void CreateNewRecordsCBx_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				UpdateActionConfigurationState();
			}
			catch (Exception ex)
			{
				MessageBox.Show(string.Concat("Action display issue.\r\n", ex.Message), "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void CreateActionCB_KeyUp(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Delete)
			{
				// Clearing the selection raises SelectedIndexChanged, which resets
				// CreateActionName.
				CreateActionCB.SelectedItem = null;
			}
		}

		private void UpdateActionConfigurationState()
		{
			// All five conditions must hold: an actionable view, a transfer, a selected action and
			// Create New Records checked.
			var showActionConfig = this._View != null
				&& this._View.IsActionable()
				&& this._Transfer != null
				&& CreateActionCB.SelectedItem != null
				&& CreateNewRecordsCBx.Checked;

			if (showActionConfig)
			{
				ActionConfigTLyt.Visible = true;
				AutoMap2Btn.Visible = true;
				this.ActionParameterDGC.DataSource = ActionParameterNames(_Transfer, _View);
				// Because of this check, switching to another action keeps the old mappings.
				// Mappings for the new action are then added only through the Auto Map button.
				if (_Transfer.ActionMappings.IsNullOrEmpty()) //Add mappings only if none exist
				{
					AutoMapAction();
				}
			}
			else
			{
				// The selection is cleared before the grid is hidden.
				this.ActionMappingsDG.ClearSelection();
				ActionConfigTLyt.Visible = false;
				AutoMap2Btn.Visible = false;
			}
		}

		private bool HasTransferMapping(DataTransferParametersToView transfer, string columnName)
		{
			// Uses a culture-aware, case-insensitive match on the target name.
			return transfer.TransferMappings.Any(m => string.Equals(m.TargetName, columnName, StringComparison.CurrentCultureIgnoreCase));
		}

		private bool HasActionMapping(DataTransferParametersToView transfer, ActionArgument arg)
		{
			return transfer.ActionMappings.Any(m => string.Equals(m.TargetName, arg.Name, StringComparison.CurrentCultureIgnoreCase));
		}

		/// <summary>
		/// Handling DataError with an empty body stops DataGridView from showing its default error
		/// dialog for cell values that cannot be shown or parsed.
		/// </summary>
		private void IDGrid_DataError(object sender, DataGridViewDataErrorEventArgs e)
		{
		}

		private void IDMatchPreviewBtn_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			try
			{
				// Opens ID match configuration for the viewer, offering the target view as both
				// the only candidate and the current one.
				Utils.ConfigureIdMatch(this._Viewer, new SensDataView[] { this._View }, this._View, null);
			}
			catch (Exception ex)
			{
				MessageBox.Show("ID Match load error: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private void DataTransferParametersToViewUC_ParentChanged(object sender, EventArgs e)
		{
			// Restyles the new host container; nothing happens when the control is removed and
			// Parent becomes null.
			if (this.Parent != null)
			{
				this.Parent.Padding = new Padding(0, 0, 5, 5);
				this.Parent.BackColor = SystemColors.Control;
			}
		}

		private void ElementsFormatCB_SelectedIndexChanged(object sender, EventArgs e)
		{
			// Any format other than Name or Value, including no selection, shows the combined
			// sample.
			switch (ElementsFormatCB.SelectedItem)
			{
				case ParameterValueFormat.Name:
					SampleElementLbl.Text = "e.g. Wall";
					break;
				case ParameterValueFormat.Value:
					SampleElementLbl.Text = "e.g. 812355";
					break;
				default:
					SampleElementLbl.Text = "e.g. Wall:812355";
					break;
			}
		}

		private void ConstantsFormatCB_SelectedIndexChanged(object sender, EventArgs e)
		{
			// Same three-way choice as the elements sample, applied to constants.
			switch (ConstantsFormatCB.SelectedItem)
			{
				case ParameterValueFormat.Name:
					SampleConstantLbl.Text = "e.g. Yes";
					break;
				case ParameterValueFormat.Value:
					SampleConstantLbl.Text = "e.g. 1";
					break;
				default:
					SampleConstantLbl.Text = "e.g. Yes:1";
					break;
			}
		}
	}
}
