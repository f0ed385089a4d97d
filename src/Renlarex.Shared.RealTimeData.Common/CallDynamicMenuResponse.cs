/*
 * Holds the answer to a dynamic menu call: a Cancel flag, a CancelMessage and a FunctionSet child.
 * Its Parameters property shares the "Parameters" key name with the request but holds a
 * FunctionSet instead of NamedParameters.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class CallDynamicMenuResponse : DataContainer
	{
		#region Construction

		public CallDynamicMenuResponse()
		{ }

		public CallDynamicMenuResponse( IDataContainerElement element)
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
		public FunctionSet Parameters
		{
			// Same child key as the request's NamedParameters, but read as a FunctionSet, with an
			// empty FunctionSet supplied when none is present.
			get { return GetChild<FunctionSet>( "Parameters", () => new FunctionSet()); }
			set { SetChild<FunctionSet>( value, "Parameters"); }	
		}
		#endregion

		public override string ToString()
		{
			// Shows only Cancel and CancelMessage; the FunctionSet contents are not printed.
			return string.Format( "CallDynamicMenuResponse: Cancel={0}, CancelMessage={1}",  Cancel, CancelMessage);
		}
	}
}
