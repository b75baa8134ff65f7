/*
 * Three render settings with explicit underlying values -1, 0 and 1.
 */
namespace Pango.UI
{
    public enum RenderMode
    {
        NeverRender = -1,
        RenderWhileActive = 0,
        AlwaysRender = 1
    }
}
