namespace Renlarex.OfficeLine.Data.Schema
{
	/// <summary>
	/// Looks up the schema of a table by its name.
	/// </summary>
	public interface ITableInfoProvider
	{
		ITableInfo GetTableInfo(string tableName);
	}
}
