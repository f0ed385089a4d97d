using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Fields or columns to use in chart diagram.
	/// </summary>
	[Serializable]
	public class ChartPartFields : DataContainerSet<ChartPartField>
	{
		public ChartPartFields()
		{
		}

		public ChartPartFields(IDataContainerElement element)
			: base(element)
		{
		}
		public override String ToString()
		{
			return String.Format("ChartPartFields: Count={0}", Count);
		}
	}
}
