/*
 * A flat button that swaps its background image between a standard image, a hover image and an
 * optional disabled image. The swap happens when the mouse enters or leaves and when the control
 * is enabled or disabled. Setting the standard or disabled image applies the non-hover state at
 * once; a new hover image takes effect on the next mouse enter.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;

public class HoverButton : StillFlatButton
{
    #region Properties
    private Image _HoverImage;
    [Category("Appearance - Custom"), Description("The image being displayed when the mouse is hovering the control")]
    public Image HoverImage
    {
        get { return _HoverImage; }
        set { SetProperty(ref _HoverImage, value); }
    }

    private Image _StandardImage;

    [Category("Appearance - Custom"), Description("The image being displayed when the mouse is NOT hovering the control")]
    public Image StandardImage
    {
        get { return _StandardImage; }
        set
        {
            if (SetProperty(ref _StandardImage, value))
                SetHoverState(false);
        }
    }
    private Image _DisabledImage;

    [Category("Appearance - Custom"), Description("The image being displayed when the button is disabled")]
    public Image DisabledImage
    {
        get { return _DisabledImage; }
        set
        {
            if (SetProperty(ref _DisabledImage, value))
                SetHoverState(false);
        }
    }
    #endregion
    #region EventHandlers
    protected override void OnMouseEnter(EventArgs e)
    {
        base.OnMouseEnter(e);

        SetHoverState(true);
    }
    protected override void OnMouseLeave(EventArgs e)
    {
        base.OnMouseLeave(e);

        SetHoverState(false);
    }
    protected override void OnEnabledChanged(EventArgs e)
    {
        base.OnEnabledChanged(e);
        // A change of Enabled resets to the non-hover look, so the disabled image appears or goes
        // away right away.
        SetHoverState(false);
    }
    #endregion

    #region Helpers
    public void SetHoverState(bool Hover)
    {
        // The disabled image wins only when one is set; a disabled button without it still shows
        // the hover or standard image.
        if (DisabledImage != null && !Enabled)
            BackgroundImage = DisabledImage;
        else if (Hover)
            BackgroundImage = HoverImage;
        else
            BackgroundImage = StandardImage;
    }
    #endregion
}
