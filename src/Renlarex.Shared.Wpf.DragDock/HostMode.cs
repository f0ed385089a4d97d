namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Layout mode of a DragDockPanelHost.
    /// </summary>
    public enum HostMode
    {
        /// <summary>Free columns of panels; the header shows close, minimize and maximize.</summary>
        Normal,
        /// <summary>The master panel spans the full width above the columns of detail panels.</summary>
        MasterDetail,
        /// <summary>Only one panel is shown at a time, filling the host.</summary>
        ActiveOnly,
        /// <summary>The panels share the width in columns of equal size.</summary>
        Automatic
    }
}
