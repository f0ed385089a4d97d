namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Side of a target panel at which a dropped panel is inserted, and the order in which size
    /// changes are handed out (Top: from the lowest key up).
    /// </summary>
    public enum InsertDirection
    {
        Top,
        Bottom,
        Left,
        Right
    }
}
