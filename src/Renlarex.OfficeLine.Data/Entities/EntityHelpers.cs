/*
 * Finds the class that directly derives from EntityItem in an entity's inheritance chain.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities
{
	public static class EntityHelpers
	{
		public static Type GetBaseEntityType(IEntityItem entity)
		{
			if (entity == null)
			{
				throw DataExceptionManager.ArgumentNull("entity");
			}

			return GetBaseEntityType(entity.GetType());
		}

		/// <summary>
		/// Walks up the base types; for a chain Customer, CustomerBase, EntityItem it returns
		/// CustomerBase, and if object is reached without a match it throws ArgumentOutOfRange.
		/// </summary>
		public static Type GetBaseEntityType(Type entityType)
		{
			Type current = entityType;
			while (current != typeof(object))
			{
				if (current.BaseType == typeof(EntityItem))
				{
					return current;
				}
				current = current.BaseType;
			}
			throw DataExceptionManager.ArgumentOutOfRange("entityType");
		}
	}
}
