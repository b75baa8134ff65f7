/*
 * Defines three pieces of a board: a control that shows one aggregated value from a data view, its
 * editor, and an image element. KpiElementControl subscribes to its element and to that element's
 * view, and recomputes the label whenever a relevant property, filter, refresh or selection
 * changes, showing failures in a hideable error panel. KpiElementEditor binds its inputs two-way
 * to the element. BoardImageElement owns a PictureBoxCropping for the canvas and a PictureEditor
 * for configuration, binds both to its ImageFit and ImageResourceId, loads the image from the
 * board parent's list, and saves both values as XML attributes.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using ColumnStyle = System.Windows.Forms.ColumnStyle;
using System.Linq;
using System.Xml;

using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements {
	public class KpiElementControl : UserControl {
		private StyledLabel ValueSlbl;
    internal TableLayoutPanel ErrorMessagePnl;
    internal HoverButton ErrorMessageCloseBtn;
    private ToolTip ErrorTT;
    private IContainer components;

    private SensDataView _View = null;

		public KpiElementControl(BoardKpiElement Element) {
			InitializeComponent();
			BindElement(Element);
		}
		private BoardKpiElement _Element;

		private void BindElement(BoardKpiElement Element) {
			// Rebinding the same element does nothing; the old element's handler and label style
			// are detached first, so events from a replaced element stop updating this label.
			if (object.Equals(_Element,Element)) return;
			if (_Element != null) {
				_Element.PropertyChanged -= ElementPropertyChanged;
				ValueSlbl.BindStyle(null);
			}
			_Element = Element;
			if (_Element != null) {
				_Element.PropertyChanged += ElementPropertyChanged;
				ValueSlbl.BindStyle(_Element.LabelStyle);
			}
			SetView(_Element?.View);
		}

		private void SetView(SensDataView view) {
			// Handlers are removed from the previous view before attaching to the new one, so each
			// view event reaches this control once; the label is then recomputed for the new view.
			if (object.Equals(_View,view)) return;
			if (_View != null) {
				_View.RowFilterChanged -= View_RowFilterChanged;
				_View.RowFilterError -= View_RowFilterError;
				_View.ViewRefreshed -= View_Refreshed;
				_View.SelectionChanged -= View_SelectionChanged;
			}
			_View = view;
			if (_View != null) {
				_View.RowFilterChanged += View_RowFilterChanged;
				_View.RowFilterError += View_RowFilterError;
				_View.ViewRefreshed += View_Refreshed;
				_View.SelectionChanged += View_SelectionChanged;
			}
			TryUpdateLabel();
		}


		private void ElementPropertyChanged(object sender,PropertyChangedEventArgs e) {
			// Only View, ColumnName, Aggregation and Format changes are acted on: a new view is
			// rewired, and the others just recompute the text.
			if (e.PropertyName == nameof(BoardKpiElement.View)) SetView(_Element.View);
			else if (e.PropertyName == nameof(BoardKpiElement.ColumnName) || e.PropertyName == nameof(BoardKpiElement.Aggregation) || e.PropertyName == nameof(BoardKpiElement.Format)) TryUpdateLabel();
		}

		private void View_RowFilterError(object sender,RowFilterErrorEventArgs e) {
      SetError(e.Exception.Message);
    }

    private void View_RowFilterChanged(object sender,RowFilterChangeEventArgs e) => TryUpdateLabel();

		private void View_Refreshed(object sender,SensDataViewRefreshEventArgs e) => TryUpdateLabel();

		private void View_SelectionChanged(object sender,ViewSelectionChangedEventArgs e) => TryUpdateLabel();


		/// <summary>
		/// Uses the selected rows when the element asks for selection filtering and the view has a
		/// selection, otherwise all filtered rows, then aggregates the column and formats the
		/// result. Any exception, including one from a missing element or view, shows &lt;Error&gt;
		/// with the message; success clears the error.
		/// </summary>
		private void TryUpdateLabel() {
			try {
				IEnumerable<DataRow> values = (_Element.FilterSelection && _View.HasSelection()) ? _Element.View.GetSelectedRows() : _Element.View.GetFilteredRows();
				var oValue = Aggregator.AggregateData(values,_Element.ColumnName,_Element.Aggregation,false);
				ValueSlbl.Text = Aggregator.FormatObject(oValue,_Element.Format);
				SetError(string.Empty);
			}
			catch (Exception exc) {
				ValueSlbl.Text = "<Error>";
        SetError(exc.Message);
			}
		}

    private void SetError(string Message) {
      // An empty message hides the panel, which is how a successful update clears a previous
      // error.
      ErrorMessagePnl.Visible = !string.IsNullOrEmpty(Message);
      ErrorTT.SetToolTip(ErrorMessageCloseBtn,Message);
      ErrorTT.SetToolTip(ErrorMessagePnl,Message);
    }

    private void ErrorMessageCloseBtn_Click(object sender,EventArgs e) {
      ErrorMessagePnl.Visible = false;
      ErrorTT.SetToolTip(ErrorMessageCloseBtn,"");
      ErrorTT.SetToolTip(ErrorMessagePnl,"");
    }

    /// <summary>
    /// Controls added later dock first, so the error panel takes the left edge and the value label
    /// fills the remaining space.
    /// </summary>
    private void InitializeComponent()
    {
      components = new System.ComponentModel.Container();
      ValueSlbl = new StyledLabel();
      ErrorMessagePnl = new TableLayoutPanel();
      ErrorMessageCloseBtn = new HoverButton();
      ErrorTT = new ToolTip(components);
      ErrorMessagePnl.SuspendLayout();
      SuspendLayout();
      // 
      // ValueSlbl
      // 
      ValueSlbl.AutoEllipsis = true;
      ValueSlbl.Dock = DockStyle.Fill;
      ValueSlbl.Location = new Point(24, 0);
      ValueSlbl.Name = "ValueSlbl";
      ValueSlbl.Size = new Size(229, 67);
      ValueSlbl.TabIndex = 0;
      ValueSlbl.Text = "<Value>";
      // 
      // ErrorMessagePnl
      // 
      ErrorMessagePnl.AutoSize = true;
      ErrorMessagePnl.BackColor = Color.Bisque;
      ErrorMessagePnl.ColumnCount = 1;
      ErrorMessagePnl.ColumnStyles.Add(new ColumnStyle());
      ErrorMessagePnl.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute,20F));
      ErrorMessagePnl.Controls.Add(ErrorMessageCloseBtn,0,0);
      ErrorMessagePnl.Dock = DockStyle.Left;
      ErrorMessagePnl.ForeColor = Color.Red;
      ErrorMessagePnl.Location = new Point(0, 0);
      ErrorMessagePnl.Name = "ErrorMessagePnl";
      ErrorMessagePnl.RowCount = 1;
      ErrorMessagePnl.RowStyles.Add(new RowStyle(SizeType.Percent,100F));
      ErrorMessagePnl.RowStyles.Add(new RowStyle(SizeType.Absolute,24F));
      ErrorMessagePnl.Size = new Size(24, 67);
      ErrorMessagePnl.TabIndex = 21;
      ErrorMessagePnl.Visible = false;
      // 
      // ErrorMessageCloseBtn
      // 
      ErrorMessageCloseBtn.BackgroundImage = Properties.Resources.Close_Error;
      ErrorMessageCloseBtn.BackgroundImageLayout = ImageLayout.Stretch;
      ErrorMessageCloseBtn.FlatAppearance.BorderColor = Color.Bisque;
      ErrorMessageCloseBtn.FlatAppearance.BorderSize = 0;
      ErrorMessageCloseBtn.FlatAppearance.MouseDownBackColor = Color.Bisque;
      ErrorMessageCloseBtn.FlatAppearance.MouseOverBackColor = Color.Bisque;
      ErrorMessageCloseBtn.FlatStyle = FlatStyle.Flat;
      ErrorMessageCloseBtn.HoverImage = Properties.Resources.Close_Error_Hover;
      ErrorMessageCloseBtn.Location = new Point(3, 3);
      ErrorMessageCloseBtn.Name = "ErrorMessageCloseBtn";
      ErrorMessageCloseBtn.Size = new Size(18, 18);
      ErrorMessageCloseBtn.StandardImage = Properties.Resources.Close_Error;
      ErrorMessageCloseBtn.SyncFlatAppearanceBackColors = true;
      ErrorMessageCloseBtn.TabIndex = 1;
      ErrorMessageCloseBtn.UseVisualStyleBackColor = true;
      ErrorMessageCloseBtn.Click += ErrorMessageCloseBtn_Click;
      // 
      // KpiElementControl
      // 
      Controls.Add(ValueSlbl);
      Controls.Add(ErrorMessagePnl);
      Name = "KpiElementControl";
      Size = new Size(253, 67);
      ErrorMessagePnl.ResumeLayout(false);
      ResumeLayout(false);
      PerformLayout();

    }
  }


  public class KpiElementEditor : ColumnElementEditor {
    /// <summary>
    /// The data source is the AggregateFunction values, so SelectedItem is an enum value that binds
    /// directly to Aggregation.
    /// </summary>
    private ComboBox AggregationCB = new ReactiveComboBox() { Margin = new Padding(0),Dock = DockStyle.Fill,DropDownStyle = ComboBoxStyle.DropDownList, DataSource = Enum.GetValues(typeof(AggregateFunction)) };
    private TextBox FormatTB = new TextBox() { Margin = new Padding(0),Dock = DockStyle.Fill };
    private CheckBox FilterSelectionCbx = new CheckBox() { Margin = new Padding(0),Dock = DockStyle.Fill };

    public KpiElementEditor(BoardKpiElement Element) {
      var stackpane = new TableLayoutPanel() { AutoSize = true,Dock = DockStyle.Fill,Margin = new Padding(0) };
      stackpane.RowCount = 1;
      stackpane.ColumnCount = 2;
      stackpane.RowStyles.Add(new RowStyle(SizeType.Percent,1f));
      stackpane.ColumnStyles.Add(new ColumnStyle(SizeType.Percent,1f));
      stackpane.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
      stackpane.Controls.Add(AggregationCB,0,0);
      stackpane.Controls.Add(new HelpButton() { Size = new Size(23,23),HelpTopic = "DataPivot.html#ConfiguringaPivot" },1,0);
      AddControlRow(stackpane,"Aggregation");
      AddControlRow(FormatTB,"Format");
      AddControlRow(FilterSelectionCbx,"Filter Selection");
      BindElement(Element);
    }

    /// <summary>
    /// Existing bindings are cleared before new ones are added, so controls never stay bound to a
    /// previous element; a null element leaves them unbound. Each binding updates the element as
    /// soon as its control value changes.
    /// </summary>
    public void BindElement(BoardKpiElement Element) {
      if (object.Equals(_Element,Element)) return;
      base.BindElement(Element);
      AggregationCB.DataBindings.Clear();
      FormatTB.DataBindings.Clear();
      FilterSelectionCbx.DataBindings.Clear();
      if (Element == null) return;
      GuiUtils.Bind(AggregationCB,"SelectedItem",Element,nameof(BoardKpiElement.Aggregation),DataSourceUpdateMode.OnPropertyChanged,ControlUpdateMode.OnPropertyChanged);
      GuiUtils.Bind(FormatTB,"Text",Element,nameof(BoardKpiElement.Format),DataSourceUpdateMode.OnPropertyChanged,ControlUpdateMode.OnPropertyChanged);
      GuiUtils.Bind(FilterSelectionCbx,"Checked",Element,nameof(BoardKpiElement.FilterSelection),DataSourceUpdateMode.OnPropertyChanged,ControlUpdateMode.OnPropertyChanged);
    }
  }

  [BoardElement("Image",EmbeddedIcon = "Image.png",ToolTip = "Add an image with fitting options")]
  public class BoardImageElement : BoardElement,IElementConfigurable {
  #region XML Names
    private const string XML_BE_IMG_IMAGE_ID = "ImageResourceId";
    private const string XML_BE_IMG_IMAGE_FIT = "ImageFit";
  #endregion
    private PictureBoxCropping _CanvasControl;
    private PictureEditor _SectionControl;

    private Guid _ImageResourceId;
    public Guid ImageResourceId {
      get { return _ImageResourceId; }
      set {
        // Passing the constant as the property name makes the notification name match the
        // property, which the bindings in LoadControls rely on; a changed id refetches the image.
        if (SetProperty(ref _ImageResourceId,value,propertyName: XML_BE_IMG_IMAGE_ID)) FetchImage();
      }
    }

    private ImageFitMode _ImageFit = ImageFitMode.Crop;
    public ImageFitMode ImageFit {
      get { return _ImageFit; }
      set {
        SetProperty(ref _ImageFit,value,propertyName: XML_BE_IMG_IMAGE_FIT);
      }
    }


    public BoardImageElement() : base(false) {
      LoadControls();
    }

    private void LoadControls() {
      _CanvasControl = new PictureBoxCropping();
      _CanvasControl.FitMode = ImageFit;
      // Each control gets the current value before its two-way binding, so canvas and editor start
      // consistent with the element.
      GuiUtils.Bind(_CanvasControl,nameof(PictureBoxCropping.FitMode),this,XML_BE_IMG_IMAGE_FIT,DataSourceUpdateMode.OnPropertyChanged,ControlUpdateMode.OnPropertyChanged);
      _SectionControl = new PictureEditor();
      _SectionControl.FitMode = ImageFit;
      GuiUtils.Bind(_SectionControl,nameof(PictureBoxCropping.FitMode),this,XML_BE_IMG_IMAGE_FIT,DataSourceUpdateMode.OnPropertyChanged,ControlUpdateMode.OnPropertyChanged);
      _SectionControl.ImageResourceId = ImageResourceId;
      // Picking an image in the editor pushes its id here through this binding; the setter then
      // fetches the image and hands it to the canvas.
      GuiUtils.Bind(_SectionControl,XML_BE_IMG_IMAGE_ID,this,XML_BE_IMG_IMAGE_ID,DataSourceUpdateMode.OnPropertyChanged,ControlUpdateMode.OnPropertyChanged);
    }

    protected override void OnPropertyChanged([System.Runtime.CompilerServices.CallerMemberName] string PropertyName = null) {
      base.OnPropertyChanged(PropertyName);
      if (PropertyName == nameof(Board)) {
        MonitorBoardParent();
        FetchImage();
      }
    }

    protected override void OnBoardParentChanged(EventArgs e) {
      base.OnBoardParentChanged(e);
      MonitorBoardParent();
      FetchImage();
    }

    private void MonitorBoardParent() {
      if (Board?.Parent != null) {
        _SectionControl.ImagesSource = Board.Parent;
        // Any change to the parent's image list triggers a refetch, so the canvas follows edits to
        // the stored images.
        Board.Parent.Images.ListChanged += (object o,System.ComponentModel.ListChangedEventArgs e) => FetchImage();
      }
    }

    private void FetchImage() {
      // Without a parent, or with an empty id, the canvas keeps its current image; an id not found
      // in the list sets the canvas image to null.
      if (Board?.Parent!=null && _ImageResourceId != Guid.Empty) {
        _CanvasControl.Image = Board.Parent.Images.FirstOrDefault(i => i.ImageId == _ImageResourceId)?.Image;
      }
    }

    public override Control GetCanvasControl() {
      return _CanvasControl;
    }

    IEnumerable<BoardEditingSection> IElementConfigurable.GetEditingSections() {
      var bes = new BoardEditingSection("Content");
      bes.AddSubSection("Image").AddControl(_SectionControl);
      return new[] { bes };
    }

    protected override XmlElement GetXmlNamedElement(XmlDocumentEx xmlDoc,string rootName) {
      var x = base.GetXmlNamedElement(xmlDoc,rootName);
      // Fit mode is written as the enum name and the id as Guid text; LoadXmlElementData reads the
      // same attribute names back.
      x.SetAttribute(XML_BE_IMG_IMAGE_FIT,ImageFit.ToString());
      x.SetAttribute(XML_BE_IMG_IMAGE_ID,ImageResourceId.ToString());
      return x;
    }

    protected override void LoadXmlElementData(XmlElement Elt) {
      base.LoadXmlElementData(Elt);
      // Unknown attributes are ignored. Values go through the property setters, so loading an id
      // also fetches its image when a board parent is present.
      foreach(XmlAttribute att in Elt.Attributes) {
        switch(att.Name) {
        case XML_BE_IMG_IMAGE_FIT:
          ImageFit = ConvertUtils.EnumFromString<ImageFitMode>(att.Value);
          break;
        case XML_BE_IMG_IMAGE_ID:
          // Guid.Parse throws FormatException for text that is not a Guid, which ends the load
          // with that exception.
          ImageResourceId = Guid.Parse(att.Value);
          break;
        }
      }
    }
  }
}
