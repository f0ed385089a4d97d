namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Width and left edge of a panel as shares of the host width, so the layout can be laid out
    /// again when the host width changes.
    /// </summary>
    public class PositionStorage
    {
        public double WidthPercentage { get; set; }

        public double LeftPercentage { get; set; }
    }
}
