/*
 * Loads PpsFaBelegeProtokollItem rows through an IEntityAdapter. The Mandant overload builds a
 * fresh QueryParameterList with the read mode and one clause, then hands it to the general
 * overload, which passes it to the adapter unchanged.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of PpsFaBelegeProtokollItem rows; the fetch scopes the query to one Mandant.
		/// </summary>
		[Serializable]
		public class PpsFaBelegeProtokollSet : EntitySet<PpsFaBelegeProtokollItem>
		{
			public PpsFaBelegeProtokollSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(PpsFaBelegeProtokollItem); }
			}

			public static PpsFaBelegeProtokollSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Mandant is the only clause, so the set holds every row of that Mandant, or none.
				queryParameters.AddClauseParameter(PpsFaBelegeProtokollItem.MandantFieldID, mandant);
				return Fetch(adapter, queryParameters);
			}

			public static PpsFaBelegeProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<PpsFaBelegeProtokollSet>(parameters);
			}
		}
}
