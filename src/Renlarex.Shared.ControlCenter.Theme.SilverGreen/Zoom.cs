namespace Renlarex.Shared.ControlCenter.Theme.SilverGreen
{
    /// <summary>
    /// Global font scale of the Control Center views; FontSize is read on every access.
    /// </summary>
    public static class Zoom
    {
        private static float _fontZoom = 1.0f;

        public static float FontZoom
        {
            get { return _fontZoom; }
            set { _fontZoom = value; }
        }

        /// <summary>
        /// 11 at a zoom of 1.0, growing by 8 per unit of zoom.
        /// </summary>
        public static double FontSize
        {
            get { return (double)8 * FontZoom + 3; }
        }
    }
}
