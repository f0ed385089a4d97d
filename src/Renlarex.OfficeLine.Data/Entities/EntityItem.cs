using System;
using System.ComponentModel;
using System.Globalization;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Base of the generated entity items. The field values live in an
	/// <see cref="EntityDataContainer"/> keyed by field id; the typed getters return the type's
	/// default ("" for strings) for a missing or NULL value, the nullable getters return null.
	/// </summary>
	[Serializable]
	public abstract class EntityItem : IEntityItem
	{
		private IEntityDataContainer _container;

		[NonSerialized]
		private IEntityAdapter _adapter;

		protected EntityItem()
		{
			_container = new EntityDataContainer();
		}

		public abstract Type EntityType { get; }

		[Browsable(false)]
		public IEntityAdapter Adapter
		{
			get { return _adapter; }
			set { _adapter = value; }
		}

		[Browsable(false)]
		public IEntityDataContainer Container
		{
			get { return _container; }
		}

		[Browsable(false)]
		public EntityDataState State
		{
			get { return _container.State; }
			set { _container.State = value; }
		}

		/// <summary>
		/// The item's user-defined fields (columns named USER_…).
		/// </summary>
		[Browsable(false)]
		public EntityUserDefinedFieldCollection UserDefinedFields
		{
			get { return new EntityUserDefinedFieldCollection(this); }
		}

		/// <summary>
		/// Reads or writes a field value by its field id; writing records the change.
		/// </summary>
		public object this[string fieldId]
		{
			get { return _container[fieldId]; }
			set { _container[fieldId] = value; }
		}

		/// <summary>
		/// True when a field value changed since the item was read or saved; with includeChildren,
		/// also when a related child item or set has something to save.
		/// </summary>
		public bool IsDirty(bool includeChildren)
		{
			if (_container.IsChanged)
			{
				return true;
			}

			if (includeChildren)
			{
				foreach (object child in _container.Children)
				{
					IEntityItem item = child as IEntityItem;
					if (item != null && (item.State == EntityDataState.New || item.IsDirty(true)))
					{
						return true;
					}

					IEntitySet set = child as IEntitySet;
					if (set != null)
					{
						if (set.DeletedItems.Count > 0)
						{
							return true;
						}

						foreach (IEntityItem setItem in set)
						{
							if (setItem.State == EntityDataState.New || setItem.IsDirty(true))
							{
								return true;
							}
						}
					}
				}
			}

			return false;
		}

		#region Save and delete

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

		public void Delete()
		{
			_adapter.Delete(this);
		}

		public IDataAccessResultState TryDelete()
		{
			return _adapter.TryDelete(this);
		}

		#endregion

		#region Related data

		void IEntityItem.UpdateConstrainedData(IEntityItem childEntity)
		{
			UpdateConstrainedData(childEntity);
			CustomizeUpdateConstrainedData(childEntity);
		}

		/// <summary>
		/// Copies this item's key values into a new child item; overridden by the generated items.
		/// </summary>
		protected virtual void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		/// <summary>
		/// Runs after <see cref="UpdateConstrainedData"/> for hand-written additions.
		/// </summary>
		protected virtual void CustomizeUpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

		/// <summary>
		/// Makes this item a copy of the source's field values (the row version included), bound
		/// to the same adapter. The copy is New, so saving it inserts a row.
		/// </summary>
		protected void Clone(EntityItem source)
		{
			if (source == null)
			{
				throw DataExceptionManager.ArgumentNull("source");
			}

			_container = source._container.Clone();
			_adapter = source._adapter;
		}

		#region Typed field access

		protected string GetString(string fieldId)
		{
			return GetNullableString(fieldId) ?? string.Empty;
		}

		protected string GetNullableString(string fieldId)
		{
			object value = GetFieldValue(fieldId);
			return value == null ? null : Convert.ToString(value, CultureInfo.InvariantCulture);
		}

		protected short GetInt16(string fieldId)
		{
			return GetNullableInt16(fieldId).GetValueOrDefault();
		}

		protected short? GetNullableInt16(string fieldId)
		{
			object value = GetFieldValue(fieldId);
			return value == null ? (short?)null : Convert.ToInt16(value, CultureInfo.InvariantCulture);
		}

		protected int GetInt32(string fieldId)
		{
			return GetNullableInt32(fieldId).GetValueOrDefault();
		}

		protected int? GetNullableInt32(string fieldId)
		{
			object value = GetFieldValue(fieldId);
			return value == null ? (int?)null : Convert.ToInt32(value, CultureInfo.InvariantCulture);
		}

		protected decimal GetDecimal(string fieldId)
		{
			return GetNullableDecimal(fieldId).GetValueOrDefault();
		}

		protected decimal? GetNullableDecimal(string fieldId)
		{
			object value = GetFieldValue(fieldId);
			return value == null ? (decimal?)null : Convert.ToDecimal(value, CultureInfo.InvariantCulture);
		}

		protected double GetDouble(string fieldId)
		{
			return GetNullableDouble(fieldId).GetValueOrDefault();
		}

		protected double? GetNullableDouble(string fieldId)
		{
			object value = GetFieldValue(fieldId);
			return value == null ? (double?)null : Convert.ToDouble(value, CultureInfo.InvariantCulture);
		}

		protected float GetSingle(string fieldId)
		{
			return GetNullableSingle(fieldId).GetValueOrDefault();
		}

		protected float? GetNullableSingle(string fieldId)
		{
			object value = GetFieldValue(fieldId);
			return value == null ? (float?)null : Convert.ToSingle(value, CultureInfo.InvariantCulture);
		}

		protected DateTime GetDateTime(string fieldId)
		{
			return GetNullableDateTime(fieldId).GetValueOrDefault();
		}

		protected DateTime? GetNullableDateTime(string fieldId)
		{
			object value = GetFieldValue(fieldId);
			return value == null ? (DateTime?)null : Convert.ToDateTime(value, CultureInfo.InvariantCulture);
		}

		protected byte[] GetBytes(string fieldId)
		{
			return GetFieldValue(fieldId) as byte[];
		}

		/// <summary>
		/// The stored value, with DBNull read as null.
		/// </summary>
		private object GetFieldValue(string fieldId)
		{
			object value = _container[fieldId];
			return value == DBNull.Value ? null : value;
		}

		#endregion
	}
}
