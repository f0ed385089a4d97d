using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities
{
	/// <summary>
	/// Looks up the table schema of an entity type.
	/// </summary>
	public interface IEntityTableInfoProvider
	{
		ITableInfo GetTableInfo(Type entityType);
	}

	/// <summary>
	/// Completes a table schema, e.g. with user-defined columns or defined column sizes, before it
	/// is cached.
	/// </summary>
	public interface IEntityTableInfoEnhancer
	{
		void Enhance(ITableInfo tableInfo);
	}
}
