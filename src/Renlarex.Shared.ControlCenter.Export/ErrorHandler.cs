/*
 * Delegate signature for events that pass an ErrorArgs to their subscribers.
 */
namespace Renlarex.Shared.ControlCenter.Export
{
    public delegate void ErrorHandler(object sender, ErrorArgs e);
}
