/*
 * Holds the answer to a data-reference call: a Cancel flag with its CancelMessage, and a
 * NamedParameters child under "Parameters", the same key and type the request uses.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class CallDataReferenceResponse : DataContainer
	{
		#region Construction

		public CallDataReferenceResponse()
		{ }

		public CallDataReferenceResponse( IDataContainerElement element)
			: base( element)
		{ }

		#endregion

		#region Properties

		[MetadataProperty()]
		public bool Cancel
		{
			get { return GetValue<bool>( "Cancel"); }
			set { this["Cancel"] = value; }
		}

		[MetadataProperty()]
		public string CancelMessage
		{
			get { return GetValue<string>( "CancelMessage"); }
			set { this["CancelMessage"] = value; }
		}

		[MetadataProperty()]
		public NamedParameters Parameters
		{
			// Supplies an empty NamedParameters through the factory when the child is absent,
			// matching the request side.
			get { return GetChild<NamedParameters>( "Parameters", () => new NamedParameters()); }
			set { SetChild<NamedParameters>( value, "Parameters"); }	
		}
		#endregion

		public override string ToString()
		{
			// Only the cancel state appears in the text; the returned parameters are not listed.
			return string.Format( "CallDataReferenceResponse: Cancel={0}, CancelMessage={1}",  Cancel, CancelMessage);
		}
	}
}
