/*
 * A TabControl that hides its tab strip by answering TCM_ADJUSTRECT itself, so pages can only be
 * switched from code. At design time the strip can be kept visible by turning DesignModeHideTab
 * off.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;

public class TablessControl : TabControl
{
    private const int TCM_ADJUSTRECT = 0x1328;

    #region APIs
    private bool _IsFirstShow = true;

    private bool _DesignModeHideTab = true;
    [DefaultValue(true), RefreshProperties(RefreshProperties.Repaint)]
    public bool DesignModeHideTab
    {
        get { return _DesignModeHideTab; }
        set
        {
            if (!object.Equals(_DesignModeHideTab, value))
            {
                _DesignModeHideTab = value;
                Invalidate();
            }
        }
    }
    #endregion
    #region Helpers
    /// <summary>
    /// Setting the result to 1 and skipping the base handler keeps the tab headers hidden; the
    /// message reaches the base handler only at design time with DesignModeHideTab off.
    /// </summary>
    protected override void WndProc(ref Message m)
    {
        //Hide tabs by trapping the TCM_ADJUSTRECT message
        if (m.Msg == TCM_ADJUSTRECT)
        {
            //One scenario where it is required not to hide the tabheaders
            if (!DesignModeHideTab && DesignMode)
                base.WndProc(ref m);
            else
                m.Result = (IntPtr)1;
        }
        else
            base.WndProc(ref m);
    }
    protected override void OnVisibleChanged(EventArgs e)
    {
        // The first time the control becomes visible, every page is set visible once, not just the
        // selected one; later visibility changes skip this.
        if (Visible && _IsFirstShow)
        {
            _IsFirstShow = false;
            ForceBindPages();
        }
        base.OnVisibleChanged(e);
    }

    private void ForceBindPages()
    {
        foreach (TabPage page in TabPages)
            page.Visible = true;
    }
    #endregion
}
