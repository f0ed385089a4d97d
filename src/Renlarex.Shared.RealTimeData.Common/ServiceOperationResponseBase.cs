/*
 * Base for service responses that stores a Success flag and Error text as data container values
 * under the keys "Success" and "Error", so every derived response shares them.
 */
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    public abstract class ServiceOperationResponseBase : DataContainer
	{
		public ServiceOperationResponseBase()
			: base()
		{
		}

		public ServiceOperationResponseBase(IDataContainerElement element)
			: base(element)
		{
		}

        public bool Success
		{
			get
			{
				return GetValue<bool>("Success");
			}
			set
			{
				this["Success"] = value;
			}
		}

        public string Error
		{
			get
			{
				return GetValue<string>("Error");
			}
			set
			{
				this["Error"] = value;
			}
		}
	}
}
