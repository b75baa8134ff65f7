/*
 * Classifies InclusionStatuses values as hard or soft exclusions, tests them as bit flags and
 * merges two statuses into one by a fixed precedence.
 */
using System;
using System.Linq;

namespace TallaNex
{
  public static class InclusionStatusExtension
  {
    public static bool IsHardExclusion(this InclusionStatuses status)
    {
      return (status == InclusionStatuses.NotIncluded || status == InclusionStatuses.Exluded);
    }
    public static bool IsSoftExclusion(this InclusionStatuses status)
    {
      return (status == InclusionStatuses.IgnoredValue || 
        status == InclusionStatuses.NotInherited || 
        status == InclusionStatuses.IgnoredOrNotInherited);
    }

    /// <summary>
    /// True when every bit of otherStatus is also set in status; an otherStatus with no bits set is
    /// contained in any status.
    /// </summary>
    public static bool Contains(this InclusionStatuses status, InclusionStatuses otherStatus) {
      return (status & otherStatus) == otherStatus;
    }

    public static InclusionStatuses Merge(this InclusionStatuses status, InclusionStatuses otherStatus)
    {
      // Precedence: equal inputs, or NotAssessed on either side, pass the other value through;
      // then NotIncluded beats Exluded, which beats everything else. For example, Merge(Valid,
      // Exluded) gives Exluded and Merge(NotAssessed, IgnoredValue) gives IgnoredValue.
      if (status == otherStatus)
        return status;
      else if (status == InclusionStatuses.NotAssessed)
        return otherStatus;
      else if (otherStatus == InclusionStatuses.NotAssessed)
        return status;
      else if (status == InclusionStatuses.NotIncluded || otherStatus == InclusionStatuses.NotIncluded)
        return InclusionStatuses.NotIncluded;
      else if (status == InclusionStatuses.Exluded || otherStatus == InclusionStatuses.Exluded)
        return InclusionStatuses.Exluded;
      else if ( (status.Contains(InclusionStatuses.Valid) 
        || status.Contains(InclusionStatuses.IgnoredValue)) 
        && (otherStatus.Contains(InclusionStatuses.Valid) 
          || otherStatus.Contains(InclusionStatuses.IgnoredValue)))
        return status | otherStatus;
      else if (status == InclusionStatuses.Valid || otherStatus == InclusionStatuses.Valid)
        return InclusionStatuses.Valid;
      else if (status == InclusionStatuses.IgnoredValue && otherStatus == InclusionStatuses.IgnoredValue)
        return InclusionStatuses.IgnoredValue;
      else if (status == InclusionStatuses.NotInherited && otherStatus == InclusionStatuses.NotInherited)
        return InclusionStatuses.NotInherited;
      else
        return status | otherStatus;
    }

    public static bool IsInvalid(this InclusionStatuses status)
    {
      // Any status whose numeric value is above 1 counts as invalid, with ValidWithIgnoredValue as
      // the one exception.
      return (uint)status > 1u && status != InclusionStatuses.ValidWithIgnoredValue;
    }


  }
}
