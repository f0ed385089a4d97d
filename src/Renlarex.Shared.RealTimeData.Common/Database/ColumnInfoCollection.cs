/*
 * Keyed set of ColumnInfo entries, used for a table's columns, primary key columns and
 * user-defined columns; ToString reports only the count.
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.Database
{
	[Serializable]
	public class ColumnInfoCollection : DataContainerSet<ColumnInfo>
	{
		public ColumnInfoCollection()
		{
		}

		public ColumnInfoCollection(IDataContainerElement element)
			: base(element)
		{
		}

		public override String ToString()
		{
			return String.Format("ColumnInfoCollection: Count={0}", Count);
		}
	}
}
