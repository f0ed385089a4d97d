/*
 * Requests a dynamic menu from a named DLL and class, sending DLLName, ClassName and a
 * NamedParameters child as container keys. The answer in CallDynamicMenuResponse reuses the
 * "Parameters" key but with a FunctionSet, not NamedParameters.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class CallDynamicMenuRequest : ApplicationRequest
	{
		#region Construction
		public CallDynamicMenuRequest()
		{ }

		public CallDynamicMenuRequest( IDataContainerElement element)
			: base( element)
		{ }
		#endregion

		#region Properties
		[MetadataProperty()]
		public string DLLName
		{
			get { return GetValue<string>( "DLLName"); }
			set { this["DLLName"] = value; }
		}

		[MetadataProperty()]
		public string ClassName
		{
			get { return GetValue<string>( "ClassName"); }
			set { this["ClassName"] = value; }
		}

		[MetadataProperty()]
		public NamedParameters Parameters
		{
			// The lambda lets GetChild build an empty NamedParameters when the "Parameters" child
			// is absent, so callers can add entries without creating it first.
			get { return GetChild<NamedParameters>( "Parameters", () => new NamedParameters()); }
			set { SetChild<NamedParameters>( value, "Parameters"); }
		}
		#endregion

		public override string ToString()
		{
			return string.Format( "CallDynamicMenuRequest: DLLName={0}, ClassName={1}",  DLLName, ClassName);
		}
	}
}
