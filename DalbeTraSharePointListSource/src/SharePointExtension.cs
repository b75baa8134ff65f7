/*
 * Maps SharePoint client field types to the CLR types used for their values, exposed as an
 * extension method on FieldType. Integer and Counter become int, Number becomes double, Currency
 * becomes decimal, DateTime and Boolean keep their matching types, and every other listed kind,
 * including Lookup, User, Choice and Calculated, is treated as string.
 */
using Microsoft.SharePoint.Client;
using System;
using System.Collections.Generic;

namespace DalbeTraSharePointListSource
{
    public static class SharePointExtension
    {

        /// <summary>
        /// Shared static lookup table, built once when the class is first used; for example,
        /// FieldType.Currency yields typeof(decimal).
        /// </summary>
        private static Dictionary<FieldType, Type> TYPES_MAP = new Dictionary<FieldType, Type>()
        {
            {FieldType.Integer, typeof(int) },
            {FieldType.Number, typeof(double) },
            {FieldType.Counter, typeof(int) },
            {FieldType.Currency, typeof(decimal) },
            {FieldType.DateTime, typeof(DateTime) },
            {FieldType.Computed, typeof(string) },
            {FieldType.Boolean, typeof(bool) },
            {FieldType.Note, typeof(string) },
            {FieldType.Text, typeof(string) },
            {FieldType.Recurrence, typeof(string) },
            {FieldType.URL, typeof(string) },
            {FieldType.User, typeof(string) },
            {FieldType.Choice, typeof(string) },
            {FieldType.File, typeof(string) },
            {FieldType.Attachments, typeof(string) },
            {FieldType.Threading, typeof(string) },
            {FieldType.CrossProjectLink, typeof(string) },
            {FieldType.ContentTypeId, typeof(string) },
            {FieldType.MultiChoice, typeof(string) },
            {FieldType.Invalid, typeof(string) },
            {FieldType.Lookup, typeof(string) },
            {FieldType.Calculated, typeof(string) },
            {FieldType.MaxItems, typeof(string) },
            {FieldType.Guid, typeof(string) },
            {FieldType.GridChoice, typeof(string) },
            {FieldType.Location, typeof(string) },
            {FieldType.ModStat, typeof(string) },
            {FieldType.Error, typeof(string) },
            {FieldType.WorkflowStatus, typeof(string) },
            {FieldType.ThreadIndex, typeof(string) },
            {FieldType.WorkflowEventType, typeof(string) },
            {FieldType.Geolocation, typeof(string) },
            {FieldType.OutcomeChoice, typeof(string) },
            {FieldType.Thumbnail, typeof(string) },
            {FieldType.AllDayEvent, typeof(string) },
            {FieldType.PageSeparator, typeof(string) }
        };
        /// <summary>
        /// Uses the dictionary indexer, so a FieldType value not listed in the table throws
        /// KeyNotFoundException instead of falling back to string.
        /// </summary>
        public static Type Type(this FieldType ft) => TYPES_MAP[ft];

    }
}
