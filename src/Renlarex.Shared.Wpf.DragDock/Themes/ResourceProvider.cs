/*
 * Exposes the assembly's internal localized strings as public static properties so code outside
 * the assembly can read them, and keeps a process-wide font zoom. Each property reads through
 * Resources when it is read, so the value follows the Resources.Culture in effect then. Zoom
 * derives a font size from its factor on every read.
 */
using Renlarex.Shared.Wpf.DragDock.Properties;

namespace Renlarex.Shared.Wpf.DragDock.Themes
{
    public static class ResourceProvider
    {
        public static string SwitchView
        {
            get { return Resources.SwitchView; }
        }

        public static string Update
        {
            get { return Resources.Update; }
        }

        public static string Settings
        {
            get { return Resources.Settings; }
        }

        public static string Minimize
        {
            get {return Resources.Minimize; }
        }

        public static string Restore
        {
            get { return Resources.Restore; }
        }

        public static string Maximize
        {
            get {return Resources.Maximize; }
        }

        public static string Reduce
        {
            get { return Resources.Reduce; }
        }

        public static string Close
        {
            get { return Resources.Close; }
        }

        public static string SelectionDialog
        {
            get { return Resources.SelectionDialog; }
        }

        public static string PageHasErrors
        {
            get { return Resources.PageHasErrors; }
        }



        public static string ControlBoxCloseButtonTooltip
        {
            get { return Resources.ControlBoxCloseButtonTooltip; }
        }

        public static string ControlBoxMaximizeButtonTooltip
        {
            get { return Resources.ControlBoxMaximizeButtonTooltip; }
        }

        public static string ControlBoxMinimizeButtonTooltip
        {
            get { return Resources.ControlBoxMinimizeButtonTooltip; }
        }

    }

    public static class Zoom
    {
        /// <summary>
        /// Shared by every caller; the default of 1.0 gives the base size.
        /// </summary>
        private static float _fontZoom = 1.0f;

        public static float FontZoom
        {
            get
            {
                return _fontZoom;

            }
            set
            {
                _fontZoom = value;            
            }
        }

        /// <summary>
        /// Linear in the zoom with a fixed offset: 1.0 gives 11, 1.5 gives 15 and 0 gives 3. No
        /// notification is raised when FontZoom changes, so readers must fetch the value again.
        /// </summary>
        public static double FontSize
        {
            get { return (double)8 * FontZoom + 3; }
        }
    }
}
