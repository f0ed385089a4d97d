/*
 * Loads collections of `LogbuchVerweiseItem` through an `IEntityAdapter`. Calls pass from the
 * client-only overload to the overload with `uncommittedSnapshot`, which builds a
 * `QueryParameterList` with a `Mandant` clause, and from there to the general overload, which asks
 * the adapter for the typed set.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class LogbuchVerweiseSet : EntitySet<LogbuchVerweiseItem>
	{
		#region Constructors

		public LogbuchVerweiseSet()
			: base()
		{}

		#endregion

		#region IEntitySet Members

		public override Type EntityType
		{
			get {return typeof(LogbuchVerweiseItem);}
		}

		#endregion

		#region Additional Fetch

		/// <param name="adapter">IEntityAdapter.</param>
		/// <returns>LogbuchVerweiseSet.</returns>
		public static LogbuchVerweiseSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to a committed read (`uncommittedSnapshot` = `false`).
			return Fetch(adapter, mandant, false);
		}

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the fetched items should be committed or not.</param>
		/// <returns>LogbuchVerweiseSet.</returns>
		public static LogbuchVerweiseSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
			// Filters on the client alone, so every reference row of that client comes back; other
			// filters need the `QueryParameterList` overload.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		#endregion

		#region IEntityCollection Members

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="parameters">QueryParameterList.</param>
		/// <returns>LogbuchVerweiseSet.</returns>
		public static LogbuchVerweiseSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The end of the chain: the adapter runs the query and returns the typed set.
			return adapter.Fetch<LogbuchVerweiseSet>(parameters);
		}

		#endregion
	}
}
