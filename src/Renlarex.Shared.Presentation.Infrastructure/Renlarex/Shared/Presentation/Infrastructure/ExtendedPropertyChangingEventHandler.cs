/*
 * Declares the handler type for property-changing events that carry
 * ExtendedPropertyChangingEventArgs.
 */
namespace Renlarex.Shared.Presentation.Infrastructure
{
    public delegate void ExtendedPropertyChangingEventHandler(object sender, ExtendedPropertyChangingEventArgs e);
}
