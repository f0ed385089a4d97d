using System;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Arguments for a Configuration change.
    /// </summary>
    public class ConfigurationChangedArgs : EventArgs
    {
        /// <summary>
        /// Initializes a new instance of the ConfigurationChangedArgs class.
        /// </summary>
        /// <param name="settings">ExportSettings to fire</param>
        public ConfigurationChangedArgs(ExportSettings settings)
        {
            // The settings object is passed through by reference, so handlers see and can change
            // the same instance the sender holds.
            Settings = settings;
        }

        /// <summary>
        /// Gets or sets the settings.
        /// </summary>
        /// <value>
        /// The settings.
        /// </value>
        public ExportSettings Settings { get; set; }
    }
}
