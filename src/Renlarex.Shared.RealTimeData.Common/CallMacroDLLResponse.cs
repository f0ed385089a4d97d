/*
 * Holds the answer to a macro DLL call: a Cancel flag, a CancelMessage and a NamedParameters child
 * under "Parameters", the same key and type the request sends.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class CallMacroDLLResponse : DataContainer
	{
		#region Construction

		public CallMacroDLLResponse()
		{ }

		public CallMacroDLLResponse( IDataContainerElement element)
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
			// An empty NamedParameters is supplied through the factory when the child is missing.
			get { return GetChild<NamedParameters>( "Parameters", () => new NamedParameters()); }
			set { SetChild<NamedParameters>( value, "Parameters"); }	
		}
		#endregion

		public override string ToString()
		{
			// Prints only the cancel state; the returned parameters are left out.
			return string.Format( "CallMacroDLLResponse: Cancel={0}, CancelMessage={1}",  Cancel, CancelMessage);
		}
	}
}
