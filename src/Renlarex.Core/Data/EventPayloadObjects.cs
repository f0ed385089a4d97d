/*
 * Declares five handler delegates, each taking the sender and its own event-args type: one for a
 * collection that is changing, and four for children or fields that are changing or have changed.
 */
namespace Renlarex.Core.Data
{
	public delegate void NotifyCollectionChangingEventHandler(object sender, NotifyCollectionChangingEventArgs e);

	public delegate void ChildChangingEventHandler(object sender, ChildChangingEventArgs e);

	public delegate void ChildChangedEventHandler(object sender, ChildChangedEventArgs e);

	public delegate void FieldChangingEventHandler(object sender, FieldChangingEventArgs e);

	public delegate void FieldChangedEventHandler(object sender, FieldChangedEventArgs e);
}
