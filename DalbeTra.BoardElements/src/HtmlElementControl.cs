/*
 * Shows one or more documents in the embedded browser, with previous/next navigation, and renders
 * plain messages through HTML templates. SetFiles, SetText and SetBrowserFilePosition share the
 * file list, its count and the current position, and SetText always clears the file list before
 * writing the page. Binary column values are written to temporary files first, then handled like
 * any other file list. Row filter errors appear in a dismissable panel, and Edit opens an edit
 * dialog on the first target row.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DalbeTra.Api;
using DalbeTra.Api.Gui;
namespace DalbeTra.BoardElements
{
    partial class HtmlElementControl
    {
        #region "Events"
        /// <summary>
        /// File-list state: position is 0-based and is -1 when no file is shown.
        /// </summary>
        private SensDataView _View = null;
        private List<string> _Files = null;
        private int _FilesCount = 0;
        private int _FilePosition = 0;

        #region "Ctrl Handlers"
        /// <summary>
        /// URL waiting for the browser to stop being busy; MainWB_DocumentCompleted retries it.
        /// </summary>
        private Uri _PendingUrl = null;

        private void NextBtn_Click(object sender, EventArgs e)
        {
            SafeOffsetBrowserFilePosition(GetFileOffset(ModifierKeys));
        }

        private void PreviousBtn_Click(object sender, EventArgs e)
        {
            SafeOffsetBrowserFilePosition(-1 * GetFileOffset(ModifierKeys));
        }

        /// <summary>
        /// Only an exact modifier matches, so Ctrl+Shift or any other combination steps by 1; Shift
        /// uses the whole count, so after clamping it jumps to the first or last file.
        /// </summary>
        private int GetFileOffset(Keys Mods)
        {
            if (Mods == Keys.Control) return 5;
            else if (Mods == Keys.Shift) return _FilesCount;
            else return 1;
        }

        private void SafeOffsetBrowserFilePosition(int Offset)
        {
            // Clamps to [0, count-1]. For example, at position 3 of 6 files, Ctrl+Next gives
            // 3+5=8, which is clamped to 5. With no files the result is -1.
            int TargetPosition = Math.Min(Math.Max(0, _FilePosition + Offset), _FilesCount - 1);
            SetBrowserFilePosition(TargetPosition);
        }

        private void NavigateWhenReady(Uri target)
        {
            _PendingUrl = target;
            // While the browser is busy the URL stays pending instead of interrupting the current
            // load.
            if (MainWB.IsBusy) return;
            MainWB.Navigate(_PendingUrl);
            _PendingUrl = null;
        }

        private void MainWB_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
        {
            // NOTE: This event may fire before the new URL has been applied...
            if (_PendingUrl != null && _PendingUrl != MainWB.Url) NavigateWhenReady(_PendingUrl);
        }

        #endregion
        #region "Data helpers"

        /// <summary>
        /// Adds an displays formatted HTML in the Web Browser
        /// </summary>
        /// <param name="Text">Raw text or HTML to formatted (if needed)</param>
        /// <param name="format">Preset which will wrap HTML around 'Text'</param>
        private void SetText(string Text, HtmlDisplayFormat format)
        {
            // Clears any file list so the navigation bar hides and later file events do not reuse
            // stale state.
            SetFiles(null);

            if (string.IsNullOrEmpty(Text))
            {
                MainWB.DocumentText = FormatAsHtml("Nothing to show", HtmlDisplayFormat.Information);
            }
            else
            {
                MainWB.DocumentText = FormatAsHtml(Text, format);
            }
        }

        /// <summary>
        /// Html and Document fall through to the default and are returned unchanged. The templates
        /// must contain a {0} placeholder for the text.
        /// </summary>
        private string FormatAsHtml(string Text, HtmlDisplayFormat format)
        {
            switch (format)
            {
                case HtmlDisplayFormat.Text:
                    return string.Format(Properties.Resources.HtmlTemplate_Default, Text);
                case HtmlDisplayFormat.Information:
                    return string.Format(Properties.Resources.HtmlTemplate_Information, Text);
                case HtmlDisplayFormat.Warning:
                    return string.Format(Properties.Resources.HtmlTemplate_Warning, Text);
                default:
                    return Text;
            }
        }

        /// <summary>
        /// Stores the file(s) to display and browses to the first one
        /// </summary>
        /// <param name="FileNames">Path to displayed files</param>
        private void SetFiles(List<string> FileNames)
        {
            // This is a reference comparison, so it only skips the exact same list instance. It
            // also stops the SetText/SetFiles recursion, because the second SetFiles(null) call
            // finds _Files already null.
            if (Equals(_Files, FileNames)) return;

            _Files = FileNames;
            if (FileNames.IsNullOrEmpty())
            {
                _FilesCount = 0;
                // An empty or null list replaces the page with the "Nothing to show" message.
                SetText("", HtmlDisplayFormat.Information);
                SetBrowserFilePosition(-1);
            }
            else
            {
                _FilesCount = _Files.Count;
                SetBrowserFilePosition(0);
            }
        }

        private void SetBrowserFilePosition(int Position)
        {
            _FilePosition = Position;
            // The counter is 1-based, so position 0 of 3 files reads "1 / 3".
            FileCounterLlbl.Text = string.Format("{0} / {1}", Position + 1, _FilesCount);
            // The bar is shown only when there is more than one file to step through.
            NavigationBar.Visible = _FilesCount > 1;
            NextBtn.Enabled = Position < _FilesCount - 1;
            PreviousBtn.Enabled = Position > 0;

            // The range check skips navigation for position -1 and for an empty list.
            if (_FilePosition >= 0 && _FilePosition < _FilesCount && _Files != null)
            {
                string target = _Files[Position];
                if (_Element.View != null)
                {
                    // Paths are resolved against the element's View, which may yield an absolute
                    // path or URL.
                    target = _Element.View.ResolveRelativePath(target);
                }

                if (!Uri.IsWellFormedUriString(target, UriKind.Absolute))
                {
                    // Anything that is not already an absolute URI is treated as a local file
                    // path.
                    target = @"file:///" + target;
                }
                NavigateWhenReady(new Uri(target));
            }
        }

        /// <summary>
        /// Writes binary data to temporary files to display them
        /// </summary>
        /// <param name="buffers">BLOBs as byte[]</param>
        private void SetBinary(IEnumerable<byte[]> buffers)
        {
            // Write BLOBs to temp files on disk and preview from there!
            var tempFiles = new List<string>();
            foreach (var buffer in buffers)
            {
                // Null buffers are skipped, so the file count can be lower than the row count.
                if (buffer == null) continue;
                string imageName = Path.GetTempFileName();
                // FileMode.Create overwrites the empty file that GetTempFileName has just created.
                using (FileStream image = new FileStream(imageName, FileMode.Create, FileAccess.Write))
                {
                    image.Write(buffer, 0, buffer.Length);
                }
                tempFiles.Add(imageName);
            }
            SetFiles(tempFiles);
        }

        #endregion

        #region "Ctrl state handlers"

        private void View_RowFilterError(object sender, RowFilterErrorEventArgs e)
        {
            // The message stays visible until the close button clears it.
            ErrorMessageLbl.Text = e.Exception.Message;
            ErrorMessagePnl.Visible = true;
        }

        private void ErrorMessageCloseBtn_Click(object sender, EventArgs e)
        {
            ErrorMessageLbl.Text = "";
            ErrorMessagePnl.Visible = false;
        }
        #endregion

        /// <summary>
        /// The control is the browser's scripting object, so page script can call this method. It
        /// edits only the first target row of the current View.
        /// </summary>
        public void Edit(string FieldName)
        {
            if (_View == null) return;

            var rows = _View.GetBaseRows(_View.GetSelectedRows(), FieldName);
            // When nothing is selected, the filtered rows are used instead, if the element allows
            // it.
            if (_Element.UseFilteredWhenNoSelection && rows.IsNullOrEmpty())
            {
                rows = _View.FilteredRecords()?.ToArray();
            }
            if (rows.IsNullOrEmpty()) return;
            rows = rows.Take(1).ToArray();
            if (!CanEditColumnOfRows(_View, FieldName, rows)) return;

            SensEditDataView editView = _View.AsEditView();

            // The editing form is looked up by the underlying base column rather than the
            // displayed field name.
            SensForm form = editView.GetCachedEditingForm(editView.GetBaseColumnName(FieldName));

            using (EditFormUF frm = new EditFormUF(rows, form, _Element.Layout))
            {
                if (frm.ShowDialog() == DialogResult.OK)
                {
                    editView.EditRows(rows, form);
                    // Refreshing the View raises ViewRefreshed, which redraws this control through
                    // TryUpdateBrowser.
                    editView.Refresh(RefreshReason.ViewChanged);
                }
            }
        }

        private bool CanEditColumnOfRows(SensDataView View, string FieldName, DataRow[] rows)
        {
            if (!View.IsEditView())
            {
                MessageBox.Show("This View is not editable.", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return false;
            }

            string reason = null;
            // On refusal, the callee fills reason, and the message box shows it to the user.
            if (!View.AsEditView().CanEditColumnOfRows(FieldName, rows, false, ref reason))
            {
                MessageBox.Show(reason, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return false;
            }

            return true;
        }
        #endregion
    }
}
