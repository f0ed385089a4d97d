/*
 * Holds a collection of ArtikelVariantenLagerplatzItem and loads it through an IEntityAdapter.
 * Loading is filtered by Mandant only, so one call returns every article, variant and place row of
 * that Mandant. FindItem then picks one item out of the loaded collection by the full four-part
 * key, without going back to the adapter.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary />
	[Serializable()]
	public class ArtikelVariantenLagerplatzSet : EntitySet<ArtikelVariantenLagerplatzItem>
	{
		#region Construction
		/// <summary />
		public ArtikelVariantenLagerplatzSet() : base() { }

		#endregion
		#region Public Methods
		/// <summary />
		public override System.Type EntityType { get { return typeof(ArtikelVariantenLagerplatzItem); } }

		#endregion
		#region Static Methods and Properties

		/// <summary />
		public static ArtikelVariantenLagerplatzSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Defaults to a committed read by passing uncommittedSnapshot as false.
			return ArtikelVariantenLagerplatzSet.Fetch(adapter, mandant, false);
		}

		/// <summary />
		public static ArtikelVariantenLagerplatzSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			// The clause name is taken from the item class's constant, so it follows any rename
			// there.
			p.AddClauseParameter(ArtikelVariantenLagerplatzItem.MandantFieldID, mandant);
			return ArtikelVariantenLagerplatzSet.Fetch(adapter, p);
		}

		/// <summary />
		public static ArtikelVariantenLagerplatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelVariantenLagerplatzSet>(parameters);
		}

		/// <summary>Finds first item that matches passed key</summary>
		/// <remarks>null is returned, if no match could be found</remarks>
		public ArtikelVariantenLagerplatzItem FindItem(string artikelnummer, System.Int32 auspraegungID, System.Int16 mandant, System.Int32 platzID)
		{
			// Builds one equality predicate per key field, all four of them, and hands them to
			// FindFirst on this set. The search runs over the set's own items; the adapter is not
			// used.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			p.AddEquals(ArtikelVariantenLagerplatzItem.ArtikelnummerFieldID, artikelnummer);
			p.AddEquals(ArtikelVariantenLagerplatzItem.AuspraegungIDFieldID, auspraegungID);
			p.AddEquals(ArtikelVariantenLagerplatzItem.MandantFieldID, mandant);
			p.AddEquals(ArtikelVariantenLagerplatzItem.PlatzIDFieldID, platzID);
			return this.FindFirst(p);
		}
		#endregion
	}
}
