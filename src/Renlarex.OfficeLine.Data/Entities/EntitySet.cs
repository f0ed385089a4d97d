using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Base of the generated entity sets. Items added to a set that has a parent item take the
	/// parent's key values (UpdateConstrainedData); items removed from it are kept in
	/// <see cref="DeletedItems"/> so that the next save deletes their rows.
	/// </summary>
	[Serializable]
	public abstract class EntitySet<T> : Collection<T>, IEntitySet where T : IEntityItem, new()
	{
		[NonSerialized]
		private IEntityAdapter _adapter;

		private IEntityItem _parent;

		private readonly List<T> _deletedItems = new List<T>();

		protected EntitySet()
		{
		}

		public abstract Type EntityType { get; }

		[Browsable(false)]
		public IEntityAdapter Adapter
		{
			get { return _adapter; }
			set { _adapter = value; }
		}

		/// <summary>
		/// The item this set is related to, if it was read through a Related property.
		/// </summary>
		[Browsable(false)]
		public IEntityItem Parent
		{
			get { return _parent; }
			set { _parent = value; }
		}

		/// <summary>
		/// Items removed from the set that exist in the database; cleared after a successful save.
		/// </summary>
		[Browsable(false)]
		public List<T> DeletedItems
		{
			get { return _deletedItems; }
		}

		IList IEntitySet.DeletedItems
		{
			get { return _deletedItems; }
		}

		/// <summary>
		/// Creates a new item bound to the set's adapter and appends it.
		/// </summary>
		public T AddNew()
		{
			T item = new T();
			item.Adapter = _adapter;
			Add(item);
			return item;
		}

		IEntityItem IEntitySet.AddFetched()
		{
			T item = new T();
			item.Adapter = _adapter;
			// Read rows already carry their keys, so they bypass InsertItem.
			Items.Add(item);
			return item;
		}

		public T FindFirst(string fieldId, object value)
		{
			foreach (T item in Items)
			{
				if (PredicateValueComparer.Compare(item[fieldId], value, ComparisonOperatorType.Equal, ComparisonNullHandlingType.NullFails))
				{
					return item;
				}
			}
			return default(T);
		}

		/// <summary>
		/// The first item for which every condition of the clause holds, or null.
		/// </summary>
		public T FindFirst(PredicatePropertyCollection clause)
		{
			foreach (T item in Items)
			{
				bool matches = true;
				for (int i = 0; i < clause.Count && matches; i++)
				{
					matches = PredicateValueComparer.Compare(item[clause[i].Name], clause[i].Value, clause[i].ComparisonOperator, ComparisonNullHandlingType.NullFails);
				}
				if (matches)
				{
					return item;
				}
			}
			return default(T);
		}

		public void Save()
		{
			_adapter.Save(this);
		}

		public void Save(EntitySaveOptions options)
		{
			_adapter.Save(this, options);
		}

		public IDataAccessResultState TrySave()
		{
			return _adapter.TrySave(this).State;
		}

		public IDataAccessResultState TrySave(EntitySaveOptions options)
		{
			return _adapter.TrySave(this, options).State;
		}

		protected override void InsertItem(int index, T item)
		{
			if (item != null)
			{
				if (item.Adapter == null)
				{
					item.Adapter = _adapter;
				}
				if (_parent != null && item.State == EntityDataState.New)
				{
					_parent.UpdateConstrainedData(item);
				}
			}
			base.InsertItem(index, item);
		}

		protected override void RemoveItem(int index)
		{
			T item = this[index];
			base.RemoveItem(index);
			// A new item has no row yet, so there is nothing to delete.
			if (item != null && item.State != EntityDataState.New)
			{
				_deletedItems.Add(item);
			}
		}
	}
}
