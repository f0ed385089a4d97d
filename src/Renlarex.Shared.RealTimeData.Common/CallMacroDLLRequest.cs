/*
 * Requests a call into a macro DLL, sending DLLName, ClassName and a NamedParameters child as
 * container keys. The answer in CallMacroDLLResponse uses the same NamedParameters type under the
 * same key.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class CallMacroDLLRequest : ApplicationRequest
	{
		#region Construction

		public CallMacroDLLRequest()
		{ }

		public CallMacroDLLRequest( IDataContainerElement element)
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
			// The lambda lets GetChild supply an empty NamedParameters when the "Parameters" child
			// is absent, so callers do not need to create it first.
			get { return GetChild<NamedParameters>( "Parameters", () => new NamedParameters()); }
			set { SetChild<NamedParameters>( value, "Parameters"); }
		}
		#endregion

		public override string ToString()
		{
			return string.Format( "CallMacroDLLRequest: DLLName={0}, ClassName={1}",  DLLName, ClassName);
		}
	}
}
