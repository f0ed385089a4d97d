/*
 * Asks for a call into a named DLL and class, sending the DLLName and ClassName strings and a
 * NamedParameters child, all kept as container keys. The response type in
 * CallDataReferenceResponse uses the same NamedParameters type under the same "Parameters" key.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class CallDataReferenceRequest : ApplicationRequest
	{
		#region Construction
		public CallDataReferenceRequest()
		{ }

		public CallDataReferenceRequest( IDataContainerElement element)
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
			// The lambda gives GetChild an empty NamedParameters for the case where the
			// "Parameters" child is missing, so callers need not create it first.
			get { return GetChild<NamedParameters>( "Parameters", () => new NamedParameters()); }
			set { SetChild<NamedParameters>( value, "Parameters"); }
		}
		#endregion

		public override string ToString()
		{
			return string.Format( "CallDataReferenceRequest: DLLName={0}, ClassName={1}",  DLLName, ClassName);
		}
	}
}
