/*
 * Orders versionable items by ranked labels. Each VersionSorter maps one label's values to sort
 * ranks, and VersionSetSorter compares two items label by label in the order the labels were first
 * added. It falls back to plain text order and then to date.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace TallaNex
{
  public class VersionSorter : Dictionary<string, int>
  {
    
    public VersionSorter(string label) => Label = label;

    public string Label { get;  }

    /// <summary>
    /// Ranks become four-digit text, and unknown or empty values become '9999', so they sort last;
    /// a rank above 9999 gives longer text, for example 10000 gives '10000', which sorts before
    /// '9999'.
    /// </summary>
    public string GetSortKey(string value) => (!String.IsNullOrEmpty(value) && ContainsKey(value)) ? String.Format("{0:0000}", this[value]) : "9999";

    public int Compare(string v1, string v2) => GetSortKey(v1).CompareTo(GetSortKey(v2));

  }

  public class VersionSetSorter : List<VersionSorter>, IComparer<IVersionable>
  {
    

    /// <summary>
    /// Creates the label's sorter on first use; adding the same value twice for a label throws, as
    /// Dictionary.Add does.
    /// </summary>
    public void AddVersion(string label, string value, int sort) => GetVersionSorter(label).Add(value, sort);

    public VersionSorter GetVersionSorter(string label)
    {
      VersionSorter result = this.FirstOrDefault(s => s.Label == label);
      if(result == null)
      {
        result = new VersionSorter(label);
        Add(result);
      }
      return result;
    }

    public int Compare(IVersionable x, IVersionable y)
    {
      // A null item sorts before any other item.
      if (x == null)
        return y == null ? 0 : -1;
      else if (y == null)
        return 1;
      else
      {
        foreach( VersionSorter s in this)
        {
          int result = CompareVersions(s, x.GetLabel(s.Label), y.GetLabel(s.Label));
          if (result != 0)
            return result;
        }
        //Default to date comparison
        return Math.Sign((x.VersionDate() - y.VersionDate()).TotalSeconds);
      }

    }

    private int CompareVersions( VersionSorter s, string v1, string v2)
    {
      int result = s.Compare(v1, v2);
      // A tie in rank, such as two unknown values, falls back to culture-sensitive text order.
      return result != 0 ? result : String.Compare(v1, v2);
    }
  }
}
