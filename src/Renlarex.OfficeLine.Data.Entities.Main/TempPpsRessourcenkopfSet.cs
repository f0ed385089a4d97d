using System;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TempPpsRessourcenkopfSet : EntitySet<TempPpsRessourcenkopfItem>
	{
		public TempPpsRessourcenkopfSet()
		{
		}

		public override Type EntityType { get { return typeof(TempPpsRessourcenkopfItem); } }

		/// <summary>
		/// Fetches a collection of items.
		/// </summary>
		public static TempPpsRessourcenkopfSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a collection of items.
		/// </summary>
		public static TempPpsRessourcenkopfSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client column only, so every header row of that client is returned
			// regardless of ConnID, Typ or ID. The literal must stay equal to
			// TempPpsRessourcenkopfItem.MandantFieldID.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches a collection of items.
		/// </summary>
		public static TempPpsRessourcenkopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsRessourcenkopfSet>(parameters);
		}

		/// <summary>
		/// Finds a item.
		/// </summary>
		/// <returns>The found item or <see langword="null"/>.</returns>
		public TempPpsRessourcenkopfItem FindItem(int connID, short mandant, short typ, int iD)
		{
			// Searches only the items already loaded in this set, without a database query. All
			// four key parts must match, and the first hit is returned, or null when nothing
			// matches.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection properties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			properties.AddEquals("ConnID", connID);
			properties.AddEquals("Mandant", mandant);
			properties.AddEquals("Typ", typ);
			properties.AddEquals("ID", iD);
			return FindFirst(properties);
		}
	}
}
