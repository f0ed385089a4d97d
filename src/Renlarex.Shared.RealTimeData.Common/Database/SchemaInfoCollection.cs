/*
 * Keyed set of SchemaInfo entries, each keyed by its schema name; ToString reports only the count.
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.Database
{
	[Serializable]
	public class SchemaInfoCollection : DataContainerSet<SchemaInfo>
	{
		public SchemaInfoCollection()
		{
		}

		public SchemaInfoCollection(IDataContainerElement element)
			: base(element)
		{
		}

		public override String ToString()
		{
			return String.Format("SchemaInfoCollection: Count={0}", Count);
		}
	}
}
