/*
 * Request and response messages for saving data edit configurations, both held as data containers.
 * The request carries one child collection stored under the key DataEditConfigurations. The
 * response reports the outcome through Success and Error, which its two factory methods set. The
 * constructors that take an element rebuild either message from an existing container element.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	public class SaveDataEditConfigurationsRequest : DataContainer
	{
		public SaveDataEditConfigurationsRequest()
		{
		}

		public SaveDataEditConfigurationsRequest(IDataContainerElement element)
			: base(element)
		{
		}
		
		public DataEditConfigurations DataEditConfigurations
		{
            // Missing configurations come back as an empty collection.
            get { return GetChild<DataEditConfigurations>("DataEditConfigurations", ()=>new DataEditConfigurations()); }
            // Writes under the same key the getter reads from, so the two stay paired.
            set { SetChild<DataEditConfigurations>(value, "DataEditConfigurations"); }
		}
	}

	public class SaveDataEditConfigurationsResponse : ServiceOperationResponseBase
	{
		public static SaveDataEditConfigurationsResponse SuccessResponse()
		{
            return new SaveDataEditConfigurationsResponse { Success = true };
		}

		/// <summary>
		/// Only the exception message is returned as Error.
		/// </summary>
		public static SaveDataEditConfigurationsResponse ErrorResponse(Exception ex)
		{
            return new SaveDataEditConfigurationsResponse { Success = false, Error = ex.Message };
		}

        public SaveDataEditConfigurationsResponse()
		{
		}

        public SaveDataEditConfigurationsResponse(IDataContainerElement element)
			: base(element)
		{
		}
	}
}
