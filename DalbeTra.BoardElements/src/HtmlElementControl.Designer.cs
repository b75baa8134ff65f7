using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;

namespace DalbeTra.BoardElements
{
    [ComVisible(true)]
    public partial class HtmlElementControl : UserControl
    {
        private BoardHtmlElement _Element;

        private System.Windows.Forms.WebBrowser MainWB;
        private System.Windows.Forms.TableLayoutPanel NavigationBar;
        private Api.Gui.HoverButton PreviousBtn;
        private System.Windows.Forms.LinkLabel FileCounterLlbl;
        private Api.Gui.HoverButton NextBtn;
        internal System.Windows.Forms.TableLayoutPanel ErrorMessagePnl;
        internal System.Windows.Forms.Label ErrorMessageLbl;
        internal Api.Gui.HoverButton ErrorMessageCloseBtn;

        private System.ComponentModel.IContainer components = null;

        public HtmlElementControl(BoardHtmlElement Element)
        {
            InitializeComponent();

            MainWB.ObjectForScripting = this;
            Utils.MatchExplorerVersion();
            BindElement(Element);
        }

        #region "Events"

        private void BindElement(BoardHtmlElement Element)
        {
            // Don't do anything if someting is already bound
            if (Equals(_Element, Element)) return;

            // Unsubscribe from old Element, if any
            if (_Element != null)
            {
                _Element.PropertyChanged -= ElementPropertyChanged;
            }

            // Save the new Element
            _Element = Element;
            if (_Element != null)
            {
                _Element.PropertyChanged += ElementPropertyChanged;
            }

            // View update only relies on the Element
            SetView(_Element?.View);
            if (_Element?.View == null) TryUpdateBrowser();
        }

        private void SetView(SensDataView view)
        {
            // Don't do anything if the View didn't change
            if (Equals(_View, view)) return;

            // Unsubscribe from old View, if any
            if (_View != null)
            {
                _View.RowFilterChanged -= View_RowFilterChanged;
                _View.SelectionChanged -= View_SelectionChanged;
                _View.RowFilterError -= View_RowFilterError;
                _View.ViewRefreshed -= View_Refreshed;
                _View.ViewClosed -= View_Closed;
            }

            _View = view;

            // Subscribe to the new View
            if (_View != null)
            {
                _View.RowFilterChanged += View_RowFilterChanged;
                _View.SelectionChanged += View_SelectionChanged;
                _View.RowFilterError += View_RowFilterError;
                _View.ViewRefreshed += View_Refreshed;
                _View.ViewClosed += View_Closed;
            }

            TryUpdateBrowser();
        }

        private void ElementPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == nameof(_Element.View))
            {
                SetView(_Element.View);
            }
            else if (e.PropertyName == nameof(_Element.ColumnName) ||
                     e.PropertyName == nameof(_Element.StaticHtml) ||
                     e.PropertyName == nameof(_Element.IsDocumentColumn) ||
                     e.PropertyName == nameof(_Element.DisplayMode))
            {
                TryUpdateBrowser();
            }
        }

        private void View_RowFilterChanged(object sender, RowFilterChangeEventArgs e)
        {
            TryUpdateBrowser();
        }

        private void View_SelectionChanged(object sender, ViewSelectionChangedEventArgs e)
        {
            TryUpdateBrowser();
        }

        private void View_Refreshed(object sender, SensDataViewRefreshEventArgs e)
        {
            TryUpdateBrowser();
        }

        private void View_Closed(object sender, SensDataViewEventArgs e)
        {
            TryUpdateBrowser();
        }
        #endregion

        #region "Data manipulation"

        private void TryUpdateBrowser()
        {
            try
            {
                // Most basic verification
                if (_Element == null)
                {
                    SetText("No Board Element linked to this control", HtmlDisplayFormat.Warning);
                    return;
                }

                switch (_Element.DisplayMode)
                {
                    case HtmlElementViewerMode.Static:
                        if (string.IsNullOrEmpty(_Element.StaticHtml))
                        {
                            SetText("Text/Html must be specified in 'Static' display mode", HtmlDisplayFormat.Warning);
                        }
                        else if(_Element.IsDocumentColumn)
                        {
                            SetFiles(new List<string> { _Element.StaticHtml });
                        }
                        else
                        {
                            SetText(_Element.StaticHtml, HtmlDisplayFormat.Html);
                        }
                        return;
                    case HtmlElementViewerMode.SingleColumn:
                        if (_View == null)
                        {
                            SetText("A View must be selected in 'Column(s)' display modes", HtmlDisplayFormat.Warning);
                        }
                        else if (string.IsNullOrEmpty(_Element.ColumnName))
                        {
                            SetText("A Column name is required in 'Single Column' display mode", HtmlDisplayFormat.Warning);
                        }
                        else if (!_View.HasColumn(_Element.ColumnName))
                        {
                            SetText("Column '" + _Element.ColumnName + "' is not valid for View '" + _View.Name + "'", HtmlDisplayFormat.Warning);
                        }
                        else  // Actual data retrieval, potentially in several steps...
                        {
                            IEnumerable<DataRow> target;
                            if (_View.SelectionCount == 0)
                            {
                                if (_Element.UseFilteredWhenNoSelection)
                                {
                                    target = _View.FilteredRecords();
                                    if (target.Count() <= 0)
                                    {
                                        SetText("At least one row is needed in the '" + _View.Name + "' View to see its '" + _Element.ColumnName + "'", HtmlDisplayFormat.Information);
                                        return;                                        
                                    }
                                }
                                else
                                {
                                    SetText("Select a row in the '" + _View.Name + "' View to see its '" + _Element.ColumnName + "'", HtmlDisplayFormat.Information);
                                    return;                                    
                                }
                            }
                            else
                            {
                                target = _View.GetSelectedRows();
                            }

                            // Binary documents are written to temporary files before being displayed
                            if (_Element.IsDocumentColumn && _View.Columns(_Element.ColumnName).DataType == typeof(byte[]))
                            {
                                SetBinary(target.Select(r => r.Field<byte[]>(_Element.ColumnName)).Where(b => b != null));
                            }
                            else  // Any other case, we can use pre-processed URLs as a base for our files or HTML
                            {
                                var value = TableUtils.ColumnDistinctStringValues(target, _Element.ColumnName, _View.CaseSensitive);
                                if (_Element.IsDocumentColumn)
                                {
                                    value = value.
                                        SelectMany(v => v.SplitQualified(',', '"').Where(x => x != "(Blank)" && x != "(Null)")).
                                        ToList();
                                    SetFiles(value);
                                }
                                else
                                {
                                    SetText(value[0], HtmlDisplayFormat.Html);
                                }
                            }
                        }
                        return;
                    case HtmlElementViewerMode.MultipleColumns:
                        if (_View == null)
                        {
                            SetText("A View must be selected in 'Column(s)' display modes", HtmlDisplayFormat.Warning);
                        }
                        else
                        {
                            IEnumerable<DataRow> target;
                            if (_View.SelectionCount == 0)
                            {
                                if (_Element.UseFilteredWhenNoSelection)
                                {
                                    target = _View.FilteredRecords();
                                    if (target.IsNullOrEmpty()) 
                                    {
                                        SetText("At least one row is needed in the '" + _View.Name + "' View to see its details", HtmlDisplayFormat.Information);
                                        return;
                                    }
                                }
                                else
                                {
                                    SetText("Select a row in the '" + _View.Name + "' View to see its details", HtmlDisplayFormat.Information);
                                    return;
                                }
                            }
                            else
                            {
                                target = _View.GetSelectedRows();
                            }

                            // Actual data retrieval
                            string value = GuiExtensions.InjectHtml(_Element.StaticHtml, target.First(), _Element.Layout);
                            SetText(value, HtmlDisplayFormat.Html);
                        }
                        return;
                    default:
                        if (_View == null)
                        {
                            SetText("A View must be selected in 'Column(s)' display modes", HtmlDisplayFormat.Warning);
                        }
                        else
                        {
                            SetText(string.Format("Unknown display mode: {0}", _Element.DisplayMode), HtmlDisplayFormat.Warning);
                        }
                        return;
                }
            }
            catch(Exception ex)
            {
                SetText("Data could not be loaded: " + ex.Message, HtmlDisplayFormat.Warning);
            }
        }

        private enum HtmlDisplayFormat { Html, Text, Information, Warning, Document }
        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region "Component Designer generated code"

        private void InitializeComponent()
        {
            this.MainWB = new System.Windows.Forms.WebBrowser();
            this.NavigationBar = new System.Windows.Forms.TableLayoutPanel();
            this.PreviousBtn = new Api.Gui.HoverButton();
            this.FileCounterLlbl = new System.Windows.Forms.LinkLabel();
            this.NextBtn = new Api.Gui.HoverButton();
            this.ErrorMessagePnl = new System.Windows.Forms.TableLayoutPanel();
            this.ErrorMessageLbl = new System.Windows.Forms.Label();
            this.ErrorMessageCloseBtn = new Api.Gui.HoverButton();
            this.NavigationBar.SuspendLayout();
            this.ErrorMessagePnl.SuspendLayout();
            this.SuspendLayout();
            // 
            // MainWB
            // 
            this.MainWB.AllowWebBrowserDrop = false;
            this.MainWB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MainWB.IsWebBrowserContextMenuEnabled = false;
            this.MainWB.Location = new System.Drawing.Point(0, 0);
            this.MainWB.MinimumSize = new System.Drawing.Size(20, 20);
            this.MainWB.Name = "MainWB";
            this.MainWB.ScriptErrorsSuppressed = true;
            this.MainWB.Size = new System.Drawing.Size(297, 199);
            this.MainWB.TabIndex = 0;
            this.MainWB.DocumentCompleted += new System.Windows.Forms.WebBrowserDocumentCompletedEventHandler(this.MainWB_DocumentCompleted);
            // 
            // NavigationBar
            // 
            this.NavigationBar.AutoSize = true;
            this.NavigationBar.ColumnCount = 5;
            this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.NavigationBar.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.NavigationBar.Controls.Add(this.PreviousBtn, 1, 0);
            this.NavigationBar.Controls.Add(this.FileCounterLlbl, 2, 0);
            this.NavigationBar.Controls.Add(this.NextBtn, 3, 0);
            this.NavigationBar.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.NavigationBar.Location = new System.Drawing.Point(0, 199);
            this.NavigationBar.Name = "NavigationBar";
            this.NavigationBar.RowCount = 1;
            this.NavigationBar.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.NavigationBar.Size = new System.Drawing.Size(297, 29);
            this.NavigationBar.TabIndex = 1;
            this.NavigationBar.Visible = false;
            // 
            // PreviousBtn
            // 
            this.PreviousBtn.BackgroundImage = Properties.Resources.Left;
            this.PreviousBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.PreviousBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.PreviousBtn.DisabledImage = null;
            this.PreviousBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control;
            this.PreviousBtn.FlatAppearance.BorderSize = 0;
            this.PreviousBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control;
            this.PreviousBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control;
            this.PreviousBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.PreviousBtn.HoverImage = Properties.Resources.Left_Hover;
            this.PreviousBtn.Location = new System.Drawing.Point(101, 3);
            this.PreviousBtn.Name = "PreviousBtn";
            this.PreviousBtn.Size = new System.Drawing.Size(23, 23);
            this.PreviousBtn.StandardImage = Properties.Resources.Left;
            this.PreviousBtn.SyncFlatAppearanceBackColors = true;
            this.PreviousBtn.TabIndex = 0;
            this.PreviousBtn.UseVisualStyleBackColor = true;
            this.PreviousBtn.Click += new System.EventHandler(this.PreviousBtn_Click);
            // 
            // FileCounterLlbl
            // 
            this.FileCounterLlbl.AutoSize = true;
            this.FileCounterLlbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.FileCounterLlbl.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline;
            this.FileCounterLlbl.LinkColor = System.Drawing.Color.Teal;
            this.FileCounterLlbl.Location = new System.Drawing.Point(130, 0);
            this.FileCounterLlbl.Name = "FileCounterLlbl";
            this.FileCounterLlbl.Size = new System.Drawing.Size(36, 29);
            this.FileCounterLlbl.TabIndex = 2;
            this.FileCounterLlbl.TabStop = true;
            this.FileCounterLlbl.Text = "1 / 42";
            this.FileCounterLlbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.FileCounterLlbl.VisitedLinkColor = System.Drawing.Color.Teal;
            // 
            // NextBtn
            // 
            this.NextBtn.BackgroundImage = Properties.Resources.Right;
            this.NextBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.NextBtn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.NextBtn.DisabledImage = null;
            this.NextBtn.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control;
            this.NextBtn.FlatAppearance.BorderSize = 0;
            this.NextBtn.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control;
            this.NextBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control;
            this.NextBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.NextBtn.HoverImage = Properties.Resources.Right_Hover;
            this.NextBtn.Location = new System.Drawing.Point(172, 3);
            this.NextBtn.Name = "NextBtn";
            this.NextBtn.Size = new System.Drawing.Size(23, 23);
            this.NextBtn.StandardImage = Properties.Resources.Right;
            this.NextBtn.SyncFlatAppearanceBackColors = true;
            this.NextBtn.TabIndex = 3;
            this.NextBtn.UseVisualStyleBackColor = true;
            this.NextBtn.Click += new System.EventHandler(this.NextBtn_Click);
            // 
            // ErrorMessagePnl
            // 
            this.ErrorMessagePnl.AutoSize = true;
            this.ErrorMessagePnl.BackColor = System.Drawing.Color.Bisque;
            this.ErrorMessagePnl.ColumnCount = 2;
            this.ErrorMessagePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.ErrorMessagePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.ErrorMessagePnl.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.ErrorMessagePnl.Controls.Add(this.ErrorMessageLbl, 1, 0);
            this.ErrorMessagePnl.Controls.Add(this.ErrorMessageCloseBtn, 0, 0);
            this.ErrorMessagePnl.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.ErrorMessagePnl.ForeColor = System.Drawing.Color.Red;
            this.ErrorMessagePnl.Location = new System.Drawing.Point(0, 175);
            this.ErrorMessagePnl.Name = "ErrorMessagePnl";
            this.ErrorMessagePnl.RowCount = 1;
            this.ErrorMessagePnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.ErrorMessagePnl.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F));
            this.ErrorMessagePnl.Size = new System.Drawing.Size(297, 24);
            this.ErrorMessagePnl.TabIndex = 20;
            this.ErrorMessagePnl.Visible = false;
            // 
            // ErrorMessageLbl
            // 
            this.ErrorMessageLbl.AutoSize = true;
            this.ErrorMessageLbl.ForeColor = System.Drawing.Color.Red;
            this.ErrorMessageLbl.Location = new System.Drawing.Point(29, 5);
            this.ErrorMessageLbl.Margin = new System.Windows.Forms.Padding(5);
            this.ErrorMessageLbl.Name = "ErrorMessageLbl";
            this.ErrorMessageLbl.Size = new System.Drawing.Size(103, 13);
            this.ErrorMessageLbl.TabIndex = 0;
            this.ErrorMessageLbl.Text = "Some error message";
            // 
            // ErrorMessageCloseBtn
            // 
            this.ErrorMessageCloseBtn.BackgroundImage = Properties.Resources.Close_Error;
            this.ErrorMessageCloseBtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.ErrorMessageCloseBtn.DisabledImage = null;
            this.ErrorMessageCloseBtn.FlatAppearance.BorderColor = System.Drawing.Color.Bisque;
            this.ErrorMessageCloseBtn.FlatAppearance.BorderSize = 0;
            this.ErrorMessageCloseBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Bisque;
            this.ErrorMessageCloseBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Bisque;
            this.ErrorMessageCloseBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.ErrorMessageCloseBtn.HoverImage = Properties.Resources.Close_Error_Hover;
            this.ErrorMessageCloseBtn.Location = new System.Drawing.Point(3, 3);
            this.ErrorMessageCloseBtn.Name = "ErrorMessageCloseBtn";
            this.ErrorMessageCloseBtn.Size = new System.Drawing.Size(18, 18);
            this.ErrorMessageCloseBtn.StandardImage = Properties.Resources.Close_Error;
            this.ErrorMessageCloseBtn.SyncFlatAppearanceBackColors = true;
            this.ErrorMessageCloseBtn.TabIndex = 1;
            this.ErrorMessageCloseBtn.UseVisualStyleBackColor = true;
            this.ErrorMessageCloseBtn.Click += new System.EventHandler(this.ErrorMessageCloseBtn_Click);
            // 
            // HtmlElementControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.ErrorMessagePnl);
            this.Controls.Add(this.MainWB);
            this.Controls.Add(this.NavigationBar);
            this.Name = "HtmlElementControl";
            this.Size = new System.Drawing.Size(297, 228);
            this.NavigationBar.ResumeLayout(false);
            this.NavigationBar.PerformLayout();
            this.ErrorMessagePnl.ResumeLayout(false);
            this.ErrorMessagePnl.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
