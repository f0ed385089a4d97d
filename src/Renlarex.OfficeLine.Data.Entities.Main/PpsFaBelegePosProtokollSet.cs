/*
 * Holds position log rows in a typed set and loads them through the entity adapter. The Mandant
 * overload builds a one-clause parameter list carrying the snapshot flag, and the parameter-list
 * overload is the only one that calls the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of PpsFaBelegePosProtokollItem rows; the fetch scopes the query to one Mandant.
		/// </summary>
		[Serializable]
		public class PpsFaBelegePosProtokollSet : EntitySet<PpsFaBelegePosProtokollItem>
		{
			public PpsFaBelegePosProtokollSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(PpsFaBelegePosProtokollItem); }
			}

			/// <summary>
			/// There is no overload without uncommittedSnapshot here, so every caller passes the
			/// flag itself.
			/// </summary>
			public static PpsFaBelegePosProtokollSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(PpsFaBelegePosProtokollItem.MandantFieldID, mandant);
				return Fetch(adapter, queryParameters);
			}

			public static PpsFaBelegePosProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<PpsFaBelegePosProtokollSet>(parameters);
			}
		}
}
