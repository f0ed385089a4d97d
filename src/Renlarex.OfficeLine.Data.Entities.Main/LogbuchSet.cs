/*
 * Loads collections of `LogbuchItem` through an `IEntityAdapter`. The two `mandant` overloads form
 * a chain: the short form passes `false` for `uncommittedSnapshot`, the middle form turns the
 * client number into a `Mandant` clause, and the general form hands any `QueryParameterList` to
 * the adapter.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class LogbuchSet : EntitySet<LogbuchItem>
	{
		#region Constructors

		public LogbuchSet()
			: base()
		{}

		#endregion

		#region IEntitySet Members

		public override Type EntityType
		{
			get {return typeof(LogbuchItem);}
		}

		#endregion

		#region Additional Fetch

		/// <param name="adapter">IEntityAdapter.</param>
		/// <returns>LogbuchSet.</returns>
		public static LogbuchSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults `uncommittedSnapshot` to `false`; call the three-argument form to ask for
			// uncommitted data.
			return Fetch(adapter, mandant, false);
		}

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the fetched items should be committed or not.</param>
		/// <returns>LogbuchSet.</returns>
		public static LogbuchSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
			// Uses the literal "Mandant", which matches `LogbuchItem.MandantFieldID`; the only
			// filter is the client, so every log entry of that client is returned.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		#endregion

		#region IEntityCollection Members

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="parameters">QueryParameterList.</param>
		/// <returns>LogbuchSet.</returns>
		public static LogbuchSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All fetch overloads end here, and the adapter builds and fills the typed set from
			// the parameters.
			return adapter.Fetch<LogbuchSet>(parameters);
		}

		#endregion
	}
}
