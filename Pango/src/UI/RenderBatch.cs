/*
 * Groups drawable items that share one color, line width and stipple value, where each item pairs
 * an arbitrary geometry object with a list of labels. The style values are read-only and are fixed
 * by whichever constructor builds the batch. Because the batch is itself a list, items can still
 * be added after construction.
 */
using System.Collections.Generic;
using System.Drawing;

namespace Pango.UI
{
    public class RenderBatch : List<RenderItem>
    {
        public Color Color { get; } = Color.White;
        public int Width { get; } = 1;
        /// <summary>
        /// The default 65535 is ushort.MaxValue, with all sixteen bits set.
        /// </summary>
        public ushort Stipple { get; } = 65535;

        public RenderBatch(object geometry, string name, Color c, int w = 1, ushort s = 65535)
        {
            this.Color = c;
            this.Width = w;
            this.Stipple = s;
            // The name always becomes a single label on the item, even when it is null.
            this.Add(new RenderItem(geometry,name));
        }

        public RenderBatch(Color c, int w = 1, ushort s = 65535)
        {
            this.Color = c;
            this.Width = w;
            this.Stipple = s;
        }

        public RenderBatch(RenderItem item, Color c, int w = 1, ushort s = 65535)
        {
            this.Color = c;
            this.Width = w;
            this.Stipple = s;
            this.Add(item);
        }

        public RenderBatch(IEnumerable<RenderItem> items, Color c, int w = 1, ushort s = 65535)
        {
            this.AddRange(items);
            this.Color = c;
            this.Width = w;
            this.Stipple = s;
        }
    }

    public class RenderItem
    {
        /// <summary>
        /// Starts as an empty list, and only the constructor that takes a list replaces it.
        /// </summary>
        public RenderLabelList Labels { get; } = new RenderLabelList();

        public RenderItem(object item)
        {
            this.Item = item;
        }
        public RenderItem(object item, string name)
        {
            this.Item = item;
            this.Labels.Add(new RenderLabel(name));
        }
        public RenderItem(object item, RenderLabel label)
        {
            this.Item = item;
            // A null label leaves the list empty, unlike the string overload, which always adds
            // one.
            if (label != null)
                this.Labels.Add(label);
        }
        public RenderItem(object item, RenderLabelList labels)
        {
            this.Item = item;
            // The caller's list is kept by reference, so later changes to it show up here.
            this.Labels = labels;
        }

        public object Item { get; }
    }
}
