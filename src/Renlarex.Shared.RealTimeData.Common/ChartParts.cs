namespace Renlarex.Shared.RealTimeData.Common
{
	using System;
	using Renlarex.Core.Data;

	/// <summary>
	/// ChartParts
	/// Parts of type Chart
	/// </summary>
	[Serializable]
	public class ChartParts : DataContainerSet<ChartPart>
	{
		#region Constructor

		/// <summary>
		/// Constructor
		/// </summary>
		public ChartParts()
			: base()
		{
		}

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="element">IDataContainerElement to initialize with</param>
		public ChartParts(IDataContainerElement element)
			: base(element)
		{
		}
		#endregion

		#region Public methods

		/// <summary>
		/// ToString
		/// </summary>
		public override string ToString()
		{
			// The output shows only the count, not the member parts.
			return string.Format("ChartParts: Count={0}", this.Count);
		}
		#endregion
	}
}
