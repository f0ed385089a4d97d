/*
 * Delegate signature for events that report a changed configuration value.
 */
namespace Renlarex.Shared.ControlCenter.Export
{
    public delegate void ConfigurationChangedHandler(object sender, ConfigurationChangedArgs e);
}
