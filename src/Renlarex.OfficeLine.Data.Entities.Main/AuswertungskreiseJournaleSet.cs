/*
 * Holds a collection of AuswertungskreiseJournaleItem. Loading adds no clause parameters, so one
 * fetch covers the whole collection rather than a single Mandant. FindItem picks one loaded link
 * by Auswertungskreis and Journal.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary />
	[Serializable()]
	public class AuswertungskreiseJournaleSet : EntitySet<AuswertungskreiseJournaleItem>
	{
		#region Construction
		/// <summary />
		public AuswertungskreiseJournaleSet() : base() { }

		#endregion
		#region Public Methods
		/// <summary />
		public override System.Type EntityType { get { return typeof(AuswertungskreiseJournaleItem); } }

		#endregion
		#region Static Methods and Properties

		/// <summary />
		public static AuswertungskreiseJournaleSet Fetch(IEntityAdapter adapter)
		{
			// Defaults to a committed read by passing false for uncommittedSnapshot.
			return AuswertungskreiseJournaleSet.Fetch(adapter, false);
		}

		/// <summary />
		public static AuswertungskreiseJournaleSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// Only the snapshot flag is set and no clause parameters are added, so unlike the
			// other sets here the result is not restricted by Mandant or by any key.
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			return AuswertungskreiseJournaleSet.Fetch(adapter, p);
		}

		/// <summary />
		public static AuswertungskreiseJournaleSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<AuswertungskreiseJournaleSet>(parameters);
		}

		/// <summary>Finds first item that matches passed key</summary>
		/// <remarks>null is returned, if no match could be found</remarks>
		public AuswertungskreiseJournaleItem FindItem(System.Int16 auswertungskreis, System.Int16 journal)
		{
			// Matches both key fields with equality predicates against this set's items via
			// FindFirst, without querying the adapter.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			p.AddEquals(AuswertungskreiseJournaleItem.AuswertungskreisFieldID, auswertungskreis);
			p.AddEquals(AuswertungskreiseJournaleItem.JournalFieldID, journal);
			return this.FindFirst(p);
		}
		#endregion
	}
}
