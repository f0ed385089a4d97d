using System;
using System.Collections;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// An entity (item or set) bound to the adapter that loads and saves it.
	/// </summary>
	public interface IEntity
	{
		IEntityAdapter Adapter { get; set; }
		Type EntityType { get; }
	}

	/// <summary>
	/// One row of a table with its field values, change tracking and state.
	/// </summary>
	public interface IEntityItem : IEntity
	{
		IEntityDataContainer Container { get; }
		EntityDataState State { get; set; }
		bool IsDirty(bool includeChildren);

		/// <summary>
		/// Copies the values a child item takes from this parent item (its key parts) into the
		/// child.
		/// </summary>
		void UpdateConstrainedData(IEntityItem childEntity);

		/// <summary>
		/// Reads or writes a field value by its field id.
		/// </summary>
		object this[string fieldId] { get; set; }
	}

	/// <summary>
	/// A list of entity items of one type, with the items removed from it since the last save.
	/// </summary>
	public interface IEntitySet : IEntity, IEnumerable
	{
		int Count { get; }
		IList DeletedItems { get; }
		IEntityItem Parent { get; set; }

		/// <summary>
		/// Appends a new, empty item for a row that is being read from the database.
		/// </summary>
		IEntityItem AddFetched();
	}

	/// <summary>
	/// Loads and saves entities; see <see cref="EntityAdapter"/>.
	/// </summary>
	public interface IEntityAdapter
	{
		T Create<T>() where T : IEntity, new();
		T Fetch<T>(QueryParameterList parameters) where T : IEntity, new();
		IDataAccessResult<IEntity> TryFetch<T>(QueryParameterList parameters) where T : IEntity, new();
		void Save(IEntity entity);
		void Save(IEntity entity, EntitySaveOptions options);
		IDataAccessResult<IEntity> TrySave(IEntity entity);
		IDataAccessResult<IEntity> TrySave(IEntity entity, EntitySaveOptions options);
		void Delete(IEntityItem item);
		IDataAccessResultState TryDelete(IEntityItem item);
	}
}
