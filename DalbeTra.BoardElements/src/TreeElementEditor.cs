/*
 * Edits the ordered list of levels of a BoardTreeElement by hosting one TreeLevelUC per level in a
 * panel. BindElement subscribes to the element's PropertyChanged and LevelsChanged events, and
 * BindLevels rebuilds every level control from scratch so the controls mirror the element's Levels
 * list. Button events from a level control become inserts, deletes and moves on that list, with
 * LevelOf mapping the control's position back to a level index. The handlers change only the
 * model; the controls are redrawn only when BindLevels runs again in response to the element's
 * events.
 */
using DalbeTra.Api;
using DalbeTra.BoardElements.Tree;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace DalbeTra.BoardElements
{
    public class TreeElementEditor : Panel
    {
        /// <summary>
        /// The element currently shown; null when nothing is bound, and then no level controls are
        /// present.
        /// </summary>
        protected BoardTreeElement _TreeElement;

        public TreeElementEditor()
        {
            InitializeComponent();
            Init();
        }

        public TreeElementEditor(BoardTreeElement Element)
        {
            InitializeComponent();
            Init();
            BindElement(Element);
        }

        private void Init()
        {
            // Runs after InitializeComponent, so this false overrides the AutoScroll = true set
            // there.
            AutoScroll = false;
        }

        public override Size GetPreferredSize(Size proposedSize)
        {
            return base.GetPreferredSize(proposedSize);
        }

        protected override void Dispose(bool disposing)
        {
            // Only on explicit disposal, the element's events are unhooked and the level controls
            // disposed, so the element no longer holds handlers pointing at this editor.
            if (disposing) ClearElementBinding();
            base.Dispose(disposing);
        }

        #region Element

        private void ClearElementBinding()
        {
            ClearLevelsBinding();
            if (_TreeElement != null) _TreeElement.PropertyChanged -= Element_PropertyChanged;
            if (_TreeElement != null) _TreeElement.LevelsChanged -= Element_LevelsChanged;
        }

        public void BindElement(BoardTreeElement Element)
        {
            // Rebinding the same element does nothing and keeps the existing controls; passing
            // null unbinds and leaves the panel empty.
            if (Equals(_TreeElement, Element)) return;

            // The previous element's handlers and level controls are removed before the new one is
            // stored, so the old element can no longer trigger a rebuild.
            ClearElementBinding();

            _TreeElement = Element;
            if (_TreeElement == null) return;

            _TreeElement.PropertyChanged += Element_PropertyChanged;
            _TreeElement.LevelsChanged += Element_LevelsChanged;

            BindLevels();
        }

        private void Element_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            // A new View forces a rebuild because each TreeLevelUC receives the element's View in
            // its constructor.
            if (e.PropertyName == nameof(BoardTreeElement.View)) BindLevels();
        }

        private void Element_LevelsChanged(object sender, System.ComponentModel.ListChangedEventArgs e)
        {
            // Only changes accepted by the StructureChanged extension trigger a full rebuild;
            // other list notifications are ignored here.
            if (e.ListChangedType.StructureChanged(true)) BindLevels();
        }
        #endregion // Element

        #region Bind Level UC

        private void ClearLevelsBinding()
        {
            // Copied into a list first because removing from Controls while enumerating it would
            // break the enumeration.
            var ctrls = Controls.OfType<TreeLevelUC>().ToList();
            for (int i = ctrls.Count - 1; i >= 0; i--)
            {
                var ctrl = ctrls[i];
                // Handlers are detached before disposal so a disposed control cannot call back
                // into this editor.
                ReleaseLevelControl(ctrl);
                ctrl.ClearBinding();
                Controls.Remove(ctrl);
                ctrl.Dispose();
            }
        }

        private void BindLevels()
        {
            try
            {
                SuspendLayout();
                ClearLevelsBinding();

                // top level only are at the opposite

                foreach (var lvl in _TreeElement.Levels.Reverse())
                {
                    // Levels are added last to first because Top-docked controls stack in reverse
                    // order of the Controls collection, so the last added, level 0, ends up
                    // topmost. With 3 levels, level 2 lands at Controls index 0 and level 0 at
                    // index 2.
                    int index = _TreeElement.Levels.IndexOf(lvl);
                    var ctrl = new TreeLevelUC(_TreeElement.View, lvl, index, index == _TreeElement.Levels.Count - 1) { Dock = DockStyle.Top };
                    MonitorLevelControl(ctrl);
                    Controls.Add(ctrl);
                }
            }
            finally
            {
                // In finally so layout resumes even if creating a level control throws.
                ResumeLayout();
            }
        }

        private void MonitorLevelControl(TreeLevelUC tuc)
        {
            // Detaching first keeps a handler from being attached twice if the same control is
            // monitored again.
            ReleaseLevelControl(tuc);
            tuc.AddAfter += LevelUC_AddAfter;
            tuc.AddBefore += LevelUC_AddBefore;
            tuc.Delete += LevelUC_Delete;
            tuc.MoveUp += LevelUC_MoveUp;
            tuc.MoveDown += LevelUC_MoveDown;
        }

        private void ReleaseLevelControl(TreeLevelUC tuc)
        {
            tuc.AddAfter -= LevelUC_AddAfter;
            tuc.AddBefore -= LevelUC_AddBefore;
            tuc.Delete -= LevelUC_Delete;
            tuc.MoveUp -= LevelUC_MoveUp;
            tuc.MoveDown -= LevelUC_MoveDown;
        }

        private void LevelUC_AddAfter(object sender, EventArgs e)
        {
            try
            {
                int level = LevelOf(sender);
                // Inserts a default level just below the clicked one, e.g. clicking level 1
                // inserts at index 2.
                _TreeElement.Levels.Insert(level + 1, new TreeElementLevel());
            }
            catch (Exception ex)
            {
                MessageBox.Show("Can't add level: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void LevelUC_AddBefore(object sender, EventArgs e)
        {
            try
            {
                int level = LevelOf(sender);
                // Inserts at the clicked level's own index, pushing it and every later level down
                // by one.
                _TreeElement.Levels.Insert(level, new TreeElementLevel());
            }
            catch (Exception ex)
            {
                MessageBox.Show("Can't add level: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void LevelUC_Delete(object sender, EventArgs e)
        {
            try
            {
                // The last remaining level cannot be deleted; this check runs before the
                // confirmation prompt.
                if (_TreeElement.Levels.Count == 1)
                {
                    MessageBox.Show("At least one level is required", "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                if (MessageBox.Show("Delete Level?", "DalbeTra", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No) return;

                int level = LevelOf(sender);
                _TreeElement.Levels.RemoveAt(level);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Can't delete level: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void LevelUC_MoveUp(object sender, EventArgs e)
        {
            try
            {
                int level = LevelOf(sender);
                // Moves the level one step toward index 0, which is up on screen; anything
                // MoveLevel throws is shown by the catch below.
                _TreeElement.MoveLevel(level, level - 1, true);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Can't reorganise levels: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void LevelUC_MoveDown(object sender, EventArgs e)
        {
            try
            {
                int level = LevelOf(sender);
                _TreeElement.MoveLevel(level, level + 1, true);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Can't reorganise levels: " + ex.Message, "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private int LevelOf(object sender)
        {
            // Inverts the Controls index because BindLevels added levels in reverse: with 4
            // levels, the control at Controls index 0 is level 4 - 0 - 1 = 3. This holds only
            // while Controls contains just the level controls, in the order BindLevels added them.
            return _TreeElement.Levels.Count - Controls.IndexOf((Control)sender) - 1;
        }

        #endregion // Bind Level UC

        /// <summary>
        /// Docks the panel at the top and lets it grow or shrink to fit its level controls; the
        /// AutoScroll set here is later overridden by Init.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // TreeElementEditor
            // 
            this.AutoScroll = true;
            this.AutoSize = true;
            this.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.Dock = DockStyle.Top;
            this.Size = new System.Drawing.Size(200, 500);
            this.ResumeLayout(false);
        }
    }
}
