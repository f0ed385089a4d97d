/*
 * Fills a PpsFaBelegeSet with PpsFaBelegeItem rows through the adapter; the Mandant overload
 * builds the query description and delegates to the QueryParameterList overload.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of PpsFaBelegeItem rows; the fetch scopes the query to one Mandant.
		/// </summary>
		[Serializable]
		public class PpsFaBelegeSet : EntitySet<PpsFaBelegeItem>
		{
			public PpsFaBelegeSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(PpsFaBelegeItem); }
			}

			public static PpsFaBelegeSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				// True lets the query return rows from transactions not yet committed.
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// The item's field constant keeps the clause name in step with the item's column.
				queryParameters.AddClauseParameter(PpsFaBelegeItem.MandantFieldID, mandant);
				return Fetch(adapter, queryParameters);
			}

			public static PpsFaBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<PpsFaBelegeSet>(parameters);
			}
		}
}
