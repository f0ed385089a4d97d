using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Collection of constant values of a package.
	/// </summary>
	[Serializable]
	public class ApplicationConstants : DataContainerSet<ApplicationConstant>
	{
		public ApplicationConstants()
		{
		}

		public ApplicationConstants(IDataContainerElement element)
			: base(element)
		{
		}

		public override String ToString()
		{
			return String.Format("Constants: Count={0}", Count);
		}
	}
}
