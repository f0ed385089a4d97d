using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// One user-defined field (a column named USER_…) of an entity item; the value is read from and
	/// written to the item like any other field.
	/// </summary>
	public class EntityUserDefinedField
	{
		private readonly EntityItem _item;

		internal EntityUserDefinedField(EntityItem item, string name)
		{
			_item = item;
			Name = name;
		}

		public string Name { get; }

		public object Value
		{
			get { return _item[Name]; }
			set { _item[Name] = value; }
		}
	}

	/// <summary>
	/// The user-defined fields an entity item holds. By name, a USER_ field of the item's table can be
	/// reached, also one the item has not read yet; another name gives null.
	/// </summary>
	public class EntityUserDefinedFieldCollection : ReadOnlyCollection<EntityUserDefinedField>
	{
		public const string Prefix = "USER_";

		private readonly EntityItem _item;

		internal EntityUserDefinedFieldCollection(EntityItem item)
			: base(item.Container.FieldNames.Where(IsUserDefined).Select(name => new EntityUserDefinedField(item, name)).ToList())
		{
			_item = item;
		}

		public EntityUserDefinedField this[string name]
		{
			get { return IsUserDefined(name) && (_item.Container.FieldNames.Contains(name, StringComparer.OrdinalIgnoreCase) ||
				(_item.Adapter as Entities.EntityDeviceAdapter)?.GetTableInfo(_item.EntityType).Columns.Contains(name) == true) ? new EntityUserDefinedField(_item, name) : null; }
		}

		private static bool IsUserDefined(string name)
		{
			return name != null && name.StartsWith(Prefix, StringComparison.OrdinalIgnoreCase);
		}
	}
}
