/*
 * Executes a list action against the SharePoint list view that owns it: Delete removes the
 * currently loaded row, New creates an item from the action's arguments, and any other action type
 * throws NotSupportedException. The parent passed to the constructors must be a
 * SharePointListDataView, or execution fails on the cast.
 */
using DalbeTra.Api;
using System;

namespace DalbeTraSharePointListSource
{
    public class SharePointAction : Actionable
    {
        /// <summary>
        /// Serialization root name, returned through XML_ROOT.
        /// </summary>
        public const string XML_SPA_NAME = "SharePointActionable";

        public SharePointAction(SensDataView Parent) : base(Parent)
        {
        }

        public SharePointAction(SensDataView Parent, string Name) : base(Parent, Name)
        {
        }

        public SharePointAction(SensDataView Parent, string Name, bool isDefault) : base(Parent, Name, isDefault)
        {
        }

        public SharePointAction(SensDataView Parent, string Name, bool isDefault, ActionableType type, string description, ActionLocations locations) : base(Parent, Name, isDefault, type, description, locations)
        {
        }

        public override string XML_ROOT => XML_SPA_NAME;

        /// <summary>
        /// Only Delete and New reach the parent view, and each delegates to it.
        /// </summary>
        protected override void OnExecuteAction()
        {
            if (ActionType == ActionableType.Delete)
            {
                ((SharePointListDataView)Parent).DeleteRow(_LoadedRow);
            }
            else if (ActionType == ActionableType.New)
            {
                ((SharePointListDataView)Parent).CreateItem(Arguments);
            }
            else
                throw new NotSupportedException($"'{ActionType}' actions are not supported on this version of DalbeTra");
        }

    }
}
