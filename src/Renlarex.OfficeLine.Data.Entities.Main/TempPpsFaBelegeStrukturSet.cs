/*
 * Holds TempPpsFaBelegeStrukturItem rows fetched through an entity adapter; the Mandant overload
 * fills a QueryParameterList and delegates to the general overload, which hands the list unchanged
 * to the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of TempPpsFaBelegeStrukturItem rows; the fetch scopes the query to one Mandant.
		/// </summary>
		[Serializable]
		public class TempPpsFaBelegeStrukturSet : EntitySet<TempPpsFaBelegeStrukturItem>
		{
			public TempPpsFaBelegeStrukturSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(TempPpsFaBelegeStrukturItem); }
			}

			public static TempPpsFaBelegeStrukturSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// With this one clause, rows of every other Mandant are left out, and no overload
				// here returns rows across all Mandant values.
				queryParameters.AddClauseParameter(TempPpsFaBelegeStrukturItem.MandantFieldID, mandant);
				return Fetch(adapter, queryParameters);
			}

			public static TempPpsFaBelegeStrukturSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<TempPpsFaBelegeStrukturSet>(parameters);
			}
		}
}
