using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>The data references class.</summary>
	[Serializable]
	public class DataReferences : DataContainerSet<DataReference>
	{
		/// <summary>Initializes a new instance of the <c>DataReferences</c> class.</summary>
		public DataReferences()
		{
		}

		/// <summary>Initializes a new instance of the <c>DataReferences</c> class.</summary>
		/// <param name="element">The element.</param>
		public DataReferences(IDataContainerElement element):base(element)
		{
		}

		/// <summary>Returns a string that represents the current object.</summary>
		/// <returns>A string that represents the current object.</returns>
		/// <filterpriority>2</filterpriority>
		public override string ToString()
		{
			// Only the count is shown, so the text stays short for large collections.
			return String.Format("DataReferences: Count={0}", Count);
		}
	}
}
