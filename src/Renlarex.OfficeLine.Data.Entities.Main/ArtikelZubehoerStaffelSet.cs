/*
 * Holds a collection of ArtikelZubehoerStaffelItem that can be loaded in two ways: by Mandant
 * alone, or by ZubehoerID and Mandant together. The second way is what
 * ArtikelZubehoerItem.GetRelatedArtikelZubehoerStaffel calls to load the tiers of one accessory.
 * FindItem picks one loaded item by its full four-part key.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary />
	[Serializable()]
	public class ArtikelZubehoerStaffelSet : EntitySet<ArtikelZubehoerStaffelItem>
	{
		#region Construction
		/// <summary />
		public ArtikelZubehoerStaffelSet() : base() { }

		#endregion
		#region Public Methods
		/// <summary />
		public override System.Type EntityType { get { return typeof(ArtikelZubehoerStaffelItem); } }

		#endregion
		#region Static Methods and Properties

		/// <summary />
		public static ArtikelZubehoerStaffelSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Defaults to a committed read by passing false for uncommittedSnapshot.
			return ArtikelZubehoerStaffelSet.Fetch(adapter, mandant, false);
		}

		/// <summary />
		public static ArtikelZubehoerStaffelSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only filter here, so the tiers of every accessory in that Mandant are
			// returned.
			p.AddClauseParameter(ArtikelZubehoerStaffelItem.MandantFieldID, mandant);
			return ArtikelZubehoerStaffelSet.Fetch(adapter, p);
		}

		/// <summary />
		public static ArtikelZubehoerStaffelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelZubehoerStaffelSet>(parameters);
		}

		/// <summary>Finds first item that matches passed key</summary>
		/// <remarks>null is returned, if no match could be found</remarks>
		public ArtikelZubehoerStaffelItem FindItem(System.Int32 zubehoerID, System.Int16 mandant, System.Int16 staffelart, System.Decimal ursprungMengePreis)
		{
			// Matches all four key fields, including the decimal UrsprungMengePreis, against this
			// set's items via FindFirst; the adapter is not used.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			p.AddEquals(ArtikelZubehoerStaffelItem.ZubehoerIDFieldID, zubehoerID);
			p.AddEquals(ArtikelZubehoerStaffelItem.MandantFieldID, mandant);
			p.AddEquals(ArtikelZubehoerStaffelItem.StaffelartFieldID, staffelart);
			p.AddEquals(ArtikelZubehoerStaffelItem.UrsprungMengePreisFieldID, ursprungMengePreis);
			return this.FindFirst(p);
		}

		/// <summary />
		public static ArtikelZubehoerStaffelSet Fetch(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// Filters by ZubehoerID and Mandant, which returns every Staffelart and
			// UrsprungMengePreis row of one accessory. Unlike the Mandant-only overloads, this one
			// has no variant that defaults uncommittedSnapshot.
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(ArtikelZubehoerStaffelItem.ZubehoerIDFieldID, zubehoerID);
			p.AddClauseParameter(ArtikelZubehoerStaffelItem.MandantFieldID, mandant);
			return ArtikelZubehoerStaffelSet.Fetch(adapter, p);
		}

		#endregion
	}
}
