// Stand-in for SharePoint's client object model (Microsoft.SharePoint.Client.dll): the kinds of list columns.
namespace Microsoft.SharePoint.Client
{
    public enum FieldType
    {
        Invalid, Integer, Text, Note, DateTime, Counter, Choice, Lookup, Boolean, Number, Currency, URL, Computed,
        Threading, Guid, MultiChoice, GridChoice, Calculated, File, Attachments, User, Recurrence, CrossProjectLink,
        ModStat, Error, ContentTypeId, PageSeparator, ThreadIndex, WorkflowStatus, AllDayEvent, WorkflowEventType,
        Geolocation, OutcomeChoice, Location, Thumbnail, MaxItems
    }
}
