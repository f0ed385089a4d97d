/*
 * Gives typed entry points for fetching or creating one entity item type T and its set type K,
 * each call delegating to Fetch or Create on the adapter supplied to the constructor.
 */
namespace Renlarex.OfficeLine.Data.Entities
{
	/// <summary>
	/// T and K need parameterless constructors so the adapter can create them.
	/// </summary>
	public abstract class EntityFactory<T, K> : EntityAdapterProvider
		where T : IEntityItem, new()
		where K : IEntitySet, new()
	{
		protected EntityFactory(IEntityAdapter adapter) : base(adapter) { }

		public T GetItem(QueryParameterList parameters)
		{
			return Adapter.Fetch<T>(parameters);
		}

		public T CreateItem()
		{
			return Adapter.Create<T>();
		}

		public K GetList(QueryParameterList parameters)
		{
			return Adapter.Fetch<K>(parameters);
		}

		public K CreateList()
		{
			return Adapter.Create<K>();
		}
	}
}
