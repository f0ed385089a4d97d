/*
 * Result holding a single IstKontoFuehrend flag. The empty constructor writes false into it
 * explicitly so the key exists, while the element constructor sets nothing.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class DataClassFormatMultiKontoOut : DataContainer
	{
		#region Construction

		public DataClassFormatMultiKontoOut()
		{
			IstKontoFuehrend = false;
		}

		public DataClassFormatMultiKontoOut(IDataContainerElement container) : base(container) { }
		#endregion

		#region Properties

		public bool IstKontoFuehrend
		{
			get { return GetValue<bool>("IstKontoFuehrend"); }
			set { this["IstKontoFuehrend"] = value; }
		}
		#endregion
	}
}
