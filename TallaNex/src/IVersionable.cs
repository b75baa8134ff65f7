/*
 * Contract for objects that produce version labels, release and milestone labels, and a base date.
 */
using System;

namespace TallaNex
{
    public interface IVersionable
    {
        string GetLabel(string title);
        DateTime GetBaseDate();
        string GetReleaseLabel();
        string GetMilestoneLabel();
    }   
}
