/*
 * Draws an image scaled into the control's display rectangle, choosing which part of the image to
 * draw from the fit mode. Changing Image or FitMode, or resizing, recomputes a cached source
 * rectangle and invalidates, so OnPaint only ever draws a rectangle computed for the current
 * state. Crop mode picks a centered sub-rectangle with the control's aspect ratio. Fit mode widens
 * the source past the image edges so the whole image shows with margins.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DalbeTra.BoardElements {
	public class PictureBoxCropping : UserControl,INotifyPropertyChanged {
		#region INotifyPropertyChanged property change 
		public event PropertyChangedEventHandler PropertyChanged;

		/// <summary>
		/// Returns true only when the value actually changed, and then raises PropertyChanged with
		/// the caller's name; the setters use the result to skip recomputing for unchanged values.
		/// </summary>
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

		private Image _Image;
		public Image Image {
			get { return _Image; }
			set {
				if (SetProperty(ref _Image,value)) ComputeSourceRectangle();
			}
		}

		private ImageFitMode _FitMode = ImageFitMode.Crop;
		public ImageFitMode FitMode {
			get { return _FitMode; }
			set {
				if (SetProperty(ref _FitMode,value)) ComputeSourceRectangle();
			}
		}

		protected override void OnSizeChanged(EventArgs e) {
			base.OnSizeChanged(e);
			ComputeSourceRectangle();
		}

		private Rectangle _SourceRectangle;
		private void ComputeSourceRectangle() {
			if (Image == null) {
				_SourceRectangle = new Rectangle(0,0,0,0);
				Invalidate();
			}
			else {
				// Both branches invalidate; a null image leaves an empty rectangle.
				if (FitMode == ImageFitMode.Crop) _SourceRectangle = GetCropRectangle();
				else _SourceRectangle = GetFitRectangle();
				Invalidate();
			}
		}

		/// <summary>
		/// Example: a 200x100 control and a 100x100 image give ratios 2 and 1, so HeightDiff = 100
		/// - 50 = 50 and the rectangle is (0,25,100,50), a centered band with the control's 2:1
		/// shape. A zero-sized control or equal ratios use the whole image.
		/// </summary>
		private Rectangle GetCropRectangle() {
			double Ratio_Width = (double)Width / Image.Width;
			double Ratio_Height = (double)Height / Image.Height;
			if (Width == 0 || Height == 0 || Ratio_Width == Ratio_Height) return new Rectangle(0,0,Image.Width,Image.Height);
			else if (Ratio_Width > Ratio_Height) {
				int HeightDiff = Image.Height - (int)(Height / Ratio_Width);
				return new Rectangle(0,(int)(HeightDiff / 2.0),Image.Width,Image.Height - HeightDiff);
			}
			else {
				int WidthDiff = Image.Width - (int)(Width / Ratio_Height);
				return new Rectangle((int)(WidthDiff / 2.0),0,Image.Width - WidthDiff,Image.Height);
			}
		}

		/// <summary>
		/// Here the diff is negative, so the source reaches past the image. With the same 200x100
		/// control and 100x100 image, WidthDiff = (100 - 200) / 2 = -50, giving (-50,0,200,100), so
		/// the image fills the middle 100 pixels with 50-pixel margins on each side.
		/// </summary>
		private Rectangle GetFitRectangle() {
			double Ratio_Width = (double)Width / Image.Width;
			double Ratio_Height = (double)Height / Image.Height;
			if (Width == 0 || Height == 0 || Ratio_Width == Ratio_Height) return new Rectangle(0,0,Image.Width,Image.Height);
			else if (Ratio_Width > Ratio_Height) {
				int WidthDiff = (int)((Image.Width - Width / Ratio_Height) / 2.0);
				return new Rectangle(WidthDiff,0,Image.Width - 2 * WidthDiff,Image.Height);
			}
			else {
				int HeightDiff = (int)((Image.Height - Height / Ratio_Width) / 2.0);
				return new Rectangle(0,HeightDiff,Image.Width,Image.Height - 2 * HeightDiff);
			}
		}

		protected override void OnPaint(PaintEventArgs e) {
			if (Image == null) base.OnPaint(e);
			else e.Graphics.DrawImage(Image,DisplayRectangle,_SourceRectangle,GraphicsUnit.Pixel);
		}

		protected override void Dispose(bool disposing) {
			if (disposing) {
				// The control disposes the image it currently holds along with itself.
				Image?.Dispose();
				components?.Dispose();
			}
			base.Dispose(disposing);
		}

		private System.ComponentModel.IContainer components = null;

		private void InitializeComponent() {
			this.components = new System.ComponentModel.Container();
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		}
	}
}
