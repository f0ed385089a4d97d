using System;

namespace Renlarex.Core.Data
{
    [Flags]
    public enum ChangeTrackingModeFlags
    {
        // Don't track anythng.
        None = 0,

        // For composed objects let the parent's change tracking mode wins
        UseParentTrackingMode = 1,

        // track field value modifications
        TrackFieldValues = 2,
        // track changes of composed objects (children, list items)
        TrackChildReferences = 4,
        // track changes of list elements (items removed or added)
        TrackListItems = 8,
        // Track the change but when the current value and the original value are equal and not changed anymore 
        // then revert the changed state to unchanged 
        // This may also decrease the overall changed state of the complex resource
        LogicalFieldValueChangeHandling = 16,

        /// <summary>
        /// Default is 1, so the element defers to its parent instead of tracking anything itself.
        /// </summary>
        Default = UseParentTrackingMode,
        /// <summary>
        /// Full is 14. It leaves out UseParentTrackingMode and LogicalFieldValueChangeHandling,
        /// which must be added separately.
        /// </summary>
        Full = TrackFieldValues | TrackChildReferences | TrackListItems
    }
}
