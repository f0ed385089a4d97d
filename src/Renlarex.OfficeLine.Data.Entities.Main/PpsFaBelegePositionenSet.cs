/*
 * Loads position rows into a typed set. The Mandant overload fills a parameter list with the
 * client clause and the snapshot flag, then hands it to the parameter-list overload, which is the
 * one place that queries the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Collection of PpsFaBelegePositionenItem rows; the fetch scopes the query to one Mandant.
		/// </summary>
		[Serializable]
		public class PpsFaBelegePositionenSet : EntitySet<PpsFaBelegePositionenItem>
		{
			public PpsFaBelegePositionenSet()
			{
			}

			public override Type EntityType
			{
				get { return typeof(PpsFaBelegePositionenItem); }
			}

			public static PpsFaBelegePositionenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(PpsFaBelegePositionenItem.MandantFieldID, mandant);
				// This overload adds only the Mandant clause, so any further filter needs the
				// parameter-list overload.
				return Fetch(adapter, queryParameters);
			}

			public static PpsFaBelegePositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				return adapter.Fetch<PpsFaBelegePositionenSet>(parameters);
			}
		}
}
