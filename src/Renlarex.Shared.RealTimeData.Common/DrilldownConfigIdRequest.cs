/*
 * Application request for a drilldown configuration id. It carries PartKey, CallerId and an
 * IsInplace flag as container keys, alongside what ApplicationRequest provides, including the
 * ApplicationId used in ToString.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class DrilldownConfigIdRequest : ApplicationRequest
	{
		#region Construction
		public DrilldownConfigIdRequest() { }

		public DrilldownConfigIdRequest(IDataContainerElement element) : base(element) { }
		#endregion

		#region Properties

		/// <summary>
		/// Item: Part (or Element)
		/// </summary>
		[MetadataProperty()]
		public string PartKey
		{
			get { return GetValue<string>("PartKey"); }
			set { this["PartKey"] = value; }
		}

		/// <summary>
		/// Der Wert, welcher den Drilldown ausgelöst hat
		/// </summary>
		[MetadataProperty()]
		public string CallerId
		{
			get { return GetValue<string>("CallerId"); }
			set { this["CallerId"] = value; }
		}

		[MetadataProperty()]
		public bool IsInplace
		{
			// Stored as a bool, so an unset key reads back through GetValue<bool> rather than as
			// text.
			get { return GetValue<bool>("IsInplace"); }
			set { this["IsInplace"] = value; }
		}

		#endregion

		public override string ToString()
		{
			// Includes ApplicationId, PartKey and IsInplace but leaves CallerId out of the text.
			return string.Format("DrilldownConfigIdRequest: ApplicationId={0}, PartKey={1}, IsInplace={2}", ApplicationId, PartKey, IsInplace);
		}
	}
}
