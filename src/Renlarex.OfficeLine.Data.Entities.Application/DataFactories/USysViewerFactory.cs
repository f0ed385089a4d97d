/*
 * Binds viewer-record operations to one adapter. Each method forwards the composite key of view,
 * page and index, together with the base class's Adapter, to a static member of USysViewerItem or
 * USysViewerSet.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	using Renlarex.OfficeLine.Data.Entities.Application;

	public class USysViewerFactory: EntityFactory<USysViewerItem, USysViewerSet>
	{
		public USysViewerFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Builds an unsaved item that carries the key and the adapter; it neither reads from nor
		/// writes to the store.
		/// </summary>
		public USysViewerItem Create(string view, string page, short index)
		{
			return USysViewerItem.Create(Adapter, view, page, index);
		}

		public USysViewerItem GetItem(string view, string page, short index)
		{
			return USysViewerItem.Fetch(Adapter, view, page, index);
		}

		public USysViewerItem GetItem(string view, string page, short index, bool uncommittedSnapshot)
		{
			return USysViewerItem.Fetch(Adapter, view, page, index, uncommittedSnapshot);
		}

		public bool Delete(string view, string page, short index)
		{
			return USysViewerItem.Delete(Adapter, view, page, index);
		}

		public USysViewerSet GetList()
		{
			return USysViewerSet.Fetch(Adapter);
		}

		public USysViewerSet GetList(bool uncommittedSnapshot)
		{
			return USysViewerSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
