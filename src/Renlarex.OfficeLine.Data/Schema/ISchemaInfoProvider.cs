namespace Renlarex.OfficeLine.Data.Schema
{
	/// <summary>
	/// Table schema lookup of a device, with the defined size of a column.
	/// </summary>
	public interface ISchemaInfoProvider : ITableInfoProvider
	{
		int GetDefinedColumnSize(string tableName, string columnName);
		int TryGetDefinedColumnSize(string tableName, string columnName);
	}
}
