/*
 * A Button that raises PropertyChanged for its own properties and can keep its flat-style
 * mouse-over, mouse-down and border colours equal to BackColor. SetProperty stores a value only
 * when it differs and raises the event with the calling property's name. Its return value tells
 * the setter whether follow-up work is needed.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;
using System.Runtime.CompilerServices;

public class StillFlatButton : Button, INotifyPropertyChanged
{
    #region ViewModelBase
    public event PropertyChangedEventHandler PropertyChanged;

    protected bool SetProperty<T>(ref T storage, T value, [CallerMemberName] String PropertyName = null)
    {
        if (object.Equals(storage, value))
            return false;

        storage = value;
        OnPropertyChanged(PropertyName);

        return true;
    }
    protected virtual void OnPropertyChanged([CallerMemberName] string PropertyName = null)
    {
        PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(PropertyName));
    }
    #endregion

    #region APIs
    private bool _SyncFlatAppearanceBackColors = false;
    [Category("Appearance - Custom"), Description("Keep the over and mouse down backcolor the same as the backcolor")]
    public bool SyncFlatAppearanceBackColors
    {
        get { return _SyncFlatAppearanceBackColors; }
        set
        {
            // Syncs only when the flag actually changes; turning it off leaves the colours as they
            // were last synced.
            if (SetProperty(ref _SyncFlatAppearanceBackColors, value))
                SyncBackColors();
        }
    }
    #endregion

    #region EventHandlers
    protected override void OnBackColorChanged(EventArgs e)
    {
        base.OnBackColorChanged(e);
        SyncBackColors();
    }
    #endregion

    #region Helpers
    private void SyncBackColors()
    {
        if (_SyncFlatAppearanceBackColors)
        {
            FlatAppearance.MouseDownBackColor = BackColor;
            FlatAppearance.MouseOverBackColor = BackColor;
            // A transparent BackColor is copied to the hover and pressed colours but not to the
            // border.
            if (BackColor != Color.Transparent)
                FlatAppearance.BorderColor = BackColor;
        }
    }
    #endregion
}
