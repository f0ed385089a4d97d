/*
 * Request and response messages for saving configuration units, built the same way as the data
 * edit configuration messages. The request keeps one ConfigurationUnits child collection. The
 * response's factories set Success to true, or to false with the error text. Element constructors
 * let either message be rebuilt from an existing container element.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	public class SaveConfigurationUnitsRequest : DataContainer
	{
		public SaveConfigurationUnitsRequest()
		{
		}

		public SaveConfigurationUnitsRequest(IDataContainerElement element)
			: base(element)
		{
		}
		
		/// <summary>
		/// Missing units come back as an empty collection.
		/// </summary>
		public ConfigurationUnits ConfigurationUnits
		{
            get { return GetChild<ConfigurationUnits>("ConfigurationUnits", ()=>new ConfigurationUnits()); }
            // The key matches the getter's, so a value set here is the one the getter looks up.
            set { SetChild<ConfigurationUnits>(value, "ConfigurationUnits"); }
		}
	}

	public class SaveConfigurationUnitsResponse : ServiceOperationResponseBase
	{
		public static SaveConfigurationUnitsResponse SuccessResponse()
		{
            return new SaveConfigurationUnitsResponse { Success = true };
		}

		/// <summary>
		/// The error is reduced to the exception message.
		/// </summary>
		public static SaveConfigurationUnitsResponse ErrorResponse(Exception ex)
		{
            return new SaveConfigurationUnitsResponse { Success = false, Error = ex.Message };
		}

        public SaveConfigurationUnitsResponse()
		{
		}

        public SaveConfigurationUnitsResponse(IDataContainerElement element)
			: base(element)
		{
		}
	}
}
