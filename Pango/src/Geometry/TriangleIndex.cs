using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Pango.Geometry
{
    /// <summary>
    /// Collection that keeps triangles unique by Key, so two triangles with the same corner points
    /// cannot both be present.
    /// </summary>
    public class TriangleIndex : Collection<Triangle>
    {
        private Dictionary<string, Triangle> _Triangles = new Dictionary<string, Triangle>();


        protected override void InsertItem(int index, Triangle item)
        {
            // Dictionary.Add throws ArgumentException on a duplicate key before the list changes.
            // Use Merge or Includes to skip duplicates.
            _Triangles.Add(item.Key, item);
            base.InsertItem(index, item);
        }

        protected override void RemoveItem(int index)
        {
            _Triangles.Remove(Items[index].Key);
            base.RemoveItem(index);
        }
        protected override void ClearItems()
        {
            _Triangles.Clear();
            base.ClearItems();
        }
        protected override void SetItem(int index, Triangle item)
        {
            // The old key is removed first so replacing a triangle with one of the same key does
            // not throw.
            _Triangles.Remove(Items[index].Key);
            _Triangles.Add(item.Key, item);
            base.SetItem(index, item);
        }

        /// <summary>
        /// Adds only triangles whose key is not present yet and returns how many were added.
        /// Duplicates inside the input are also skipped, because each Add updates the dictionary.
        /// </summary>
        public int Merge(IEnumerable<Triangle> triangles)
        {
            int cnt_out = 0;
            foreach (Triangle tri in triangles)
            {
                if (!Includes(tri))
                {
                    Add(tri);
                    cnt_out++;
                }
            }
            return cnt_out;
        }

        public bool Includes(Triangle t) => _Triangles.ContainsKey(t.Key);
    }
}
