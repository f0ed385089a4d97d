/*
 * Holds a collection of TempPpsFaBelegeAGPositionenItem rows. Its convenience Fetch filters on
 * Mandant and passes the query through the parameter-list overload to the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of TempPpsFaBelegeAGPositionenItem rows; the fetch scopes the query to one Mandant.
		/// </summary>
		[Serializable]
		public class TempPpsFaBelegeAGPositionenSet : EntitySet<TempPpsFaBelegeAGPositionenItem>
		{
			public TempPpsFaBelegeAGPositionenSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(TempPpsFaBelegeAGPositionenItem); }
			}

			public static TempPpsFaBelegeAGPositionenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Only Mandant is added as a clause. Unlike the item Fetch, no ConnId or
				// BelAGPosID clause is set.
				queryParameters.AddClauseParameter(TempPpsFaBelegeAGPositionenItem.MandantFieldID, mandant);
				return Fetch(adapter, queryParameters);
			}

			public static TempPpsFaBelegeAGPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<TempPpsFaBelegeAGPositionenSet>(parameters);
			}
		}
}
