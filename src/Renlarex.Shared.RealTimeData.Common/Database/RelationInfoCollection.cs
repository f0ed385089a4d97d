/*
 * Keyed set of RelationInfo entries, used by TableInfo.Relations; ToString labels itself
 * RelationCollection and reports only the count.
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.Database
{
	[Serializable]
	public class RelationInfoCollection : DataContainerSet<RelationInfo>
	{
		public RelationInfoCollection()
		{
		}

		public RelationInfoCollection(IDataContainerElement element)
			: base(element)
		{
		}

		public override String ToString()
		{
			return String.Format("RelationCollection: Count={0}", Count);
		}
	}
}
