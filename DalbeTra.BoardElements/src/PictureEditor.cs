/*
 * Provides a small toolbar for editing an image setting: two toggle buttons switch FitMode between
 * Fit and Crop, and a Browse link picks an image resource and stores its id in ImageResourceId.
 * Both properties raise PropertyChanged, so a data binding can carry them to and from a bound
 * object. Browse stays disabled until ImagesSource is set.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements {
	public class PictureEditor : UserControl,INotifyPropertyChanged {
		#region INotifyPropertyChanged property change 
		public event PropertyChangedEventHandler PropertyChanged;

		protected bool SetProperty<T>(ref T storage,T value,[System.Runtime.CompilerServices.CallerMemberName] string propertyName = null) {
			if (!EqualityComparer<T>.Default.Equals(storage,value)) {
				storage = value;
				OnPropertyChanged(new PropertyChangedEventArgs(propertyName));
				return true;
			}
			return false;
		}
		protected void OnPropertyChanged(PropertyChangedEventArgs e) {
			this.PropertyChanged?.Invoke(this,e);
		}
		#endregion

		private ToolStrip MainTS;
		private ToolStripButtonBindable FitBtn;
		private ToolStripButtonBindable CropBtn;
		private ToolStripSeparator toolStripSeparator1;
		private ToolStripLabel BrowseBtn;

		public PictureEditor() {
			InitializeComponent();
			MainTS.ApplyDalbeTraStyle();
		}

		private void FitBtn_Click(object sender,EventArgs e) {
			FitMode = ImageFitMode.Fit;
		}

		private void CropBtn_Click(object sender,EventArgs e) {
			FitMode = ImageFitMode.Crop;
		}

		private ImageFitMode _FitMode = ImageFitMode.Crop;
		public ImageFitMode FitMode {
			get { return _FitMode; }
			set {
				if (SetProperty(ref _FitMode,value)) {
					// Keeps exactly one of the two buttons checked; the designer starts with Crop
					// checked to match the default mode.
					FitBtn.Checked = _FitMode == ImageFitMode.Fit;
					CropBtn.Checked = !FitBtn.Checked;
				}
			}
		}

		private Guid _ImageResourceId;
		public Guid ImageResourceId {
			get { return _ImageResourceId; }
			set {
				// No extra work happens here; the change notification is what lets a binding push
				// the picked id onward.
				SetProperty(ref _ImageResourceId,value);
			}
			}

		protected override void OnBackColorChanged(EventArgs e) {
			base.OnBackColorChanged(e);
			// The toolbar is the only child control, so it follows the control's background color.
			MainTS.BackColor = BackColor;
		}

		private SensDataNode _ImageSource;
		public SensDataNode ImagesSource {
			get { return _ImageSource; }
			set {
				_ImageSource = value;
				BrowseBtn.Enabled = _ImageSource != null;
			}
		}

		private void BrowseBtn_Click(object sender,EventArgs e) {
			if (ImagesSource != null) {
				// A null picker result leaves guid without a value, so cancelling keeps the
				// current id.
				var guid = ResourcesPickerUF.BrowseResources(ParentForm,ImagesSource)?.ImageId;
				if (guid.HasValue) {
					ImageResourceId = guid.Value;
				}
			}
			else {
				MessageBox.Show("The images source has not been initialized.","DalbeTra Exception",MessageBoxButtons.OK,MessageBoxIcon.Hand);
			}
		}

		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		private void InitializeComponent() {
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PictureEditor));
			this.MainTS = new ToolStrip();
			this.FitBtn = new ToolStripButtonBindable();
			this.CropBtn = new ToolStripButtonBindable();
			this.toolStripSeparator1 = new ToolStripSeparator();
			this.BrowseBtn = new ToolStripLabel();
			this.MainTS.SuspendLayout();
			this.SuspendLayout();
			// 
			// MainTS
			// 
			this.MainTS.Dock = DockStyle.None;
			this.MainTS.GripStyle = ToolStripGripStyle.Hidden;
			this.MainTS.Items.AddRange(new ToolStripItem[] {
				this.FitBtn,
				this.CropBtn,
				this.toolStripSeparator1,
				this.BrowseBtn});
			this.MainTS.Location = new Point(0,0);
			this.MainTS.Name = "MainTS";
			this.MainTS.RenderMode = ToolStripRenderMode.Professional;
			this.MainTS.Size = new Size(140,25);
			this.MainTS.TabIndex = 0;
			this.MainTS.Text = "toolStrip1";
			// 
			// FitBtn
			// 
			this.FitBtn.DisplayStyle = ToolStripItemDisplayStyle.Image;
			this.FitBtn.Image = ((Image)(resources.GetObject("FitBtn.Image")));
			this.FitBtn.ImageTransparentColor = Color.Magenta;
			this.FitBtn.Name = "FitBtn";
			this.FitBtn.Size = new Size(23,22);
			this.FitBtn.Text = "Fit";
			this.FitBtn.Click += new EventHandler(this.FitBtn_Click);
			// 
			// CropBtn
			// 
			this.CropBtn.Checked = true;
			this.CropBtn.CheckState = CheckState.Checked;
			this.CropBtn.DisplayStyle = ToolStripItemDisplayStyle.Image;
			this.CropBtn.Image = Properties.Resources.ImageCrop;
			this.CropBtn.ImageTransparentColor = Color.Magenta;
			this.CropBtn.Name = "CropBtn";
			this.CropBtn.Size = new Size(23,22);
			this.CropBtn.Text = "Crop";
			this.CropBtn.Click += new EventHandler(this.CropBtn_Click);
			// 
			// toolStripSeparator1
			// 
			this.toolStripSeparator1.Name = "toolStripSeparator1";
			this.toolStripSeparator1.Size = new Size(6,25);
			// 
			// BrowseBtn
			// 
			this.BrowseBtn.DisplayStyle = ToolStripItemDisplayStyle.Text;
			this.BrowseBtn.Enabled = false;
			this.BrowseBtn.ForeColor = Color.Teal;
			this.BrowseBtn.Image = ((Image)(resources.GetObject("BrowseBtn.Image")));
			this.BrowseBtn.ImageTransparentColor = Color.Magenta;
			this.BrowseBtn.IsLink = true;
			this.BrowseBtn.LinkBehavior = LinkBehavior.HoverUnderline;
			this.BrowseBtn.LinkColor = Color.Teal;
			this.BrowseBtn.Name = "BrowseBtn";
			this.BrowseBtn.Size = new Size(54,22);
			this.BrowseBtn.Text = "Browse...";
			this.BrowseBtn.VisitedLinkColor = Color.Teal;
			this.BrowseBtn.Click += new EventHandler(this.BrowseBtn_Click);
			// 
			// PictureEditor
			// 
			this.AutoScaleDimensions = new SizeF(6F,13F);
			this.AutoScaleMode = AutoScaleMode.Font;
			this.AutoSize = true;
			this.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			this.Controls.Add(this.MainTS);
			this.Name = "PictureEditor";
			this.Size = new Size(140,25);
			this.MainTS.ResumeLayout(false);
			this.MainTS.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
	}
}
