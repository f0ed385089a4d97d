/*
 * Serializable dictionary from tax code to Umsatzsteuer. The protected constructor lets
 * serialization rebuild it.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Engine
{
	[Serializable]
	public class UmsatzsteuerCollection : Dictionary<short, Umsatzsteuer>
	{
		protected UmsatzsteuerCollection(SerializationInfo info, StreamingContext context)
			: base(info, context)
		{
		}

		public UmsatzsteuerCollection()
		{
		}
	}
}
