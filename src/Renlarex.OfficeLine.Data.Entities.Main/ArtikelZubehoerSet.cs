/*
 * Holds a collection of ArtikelZubehoerItem loaded through an IEntityAdapter, filtered by Mandant.
 * The Fetch overloads narrow step by step to adapter.Fetch. FindItem picks one loaded item by
 * ZubehoerID and Mandant.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary />
	[Serializable()]
	public class ArtikelZubehoerSet : EntitySet<ArtikelZubehoerItem>
	{
		#region Construction
		/// <summary />
		public ArtikelZubehoerSet() : base() { }

		#endregion
		#region Public Methods
		/// <summary />
		public override System.Type EntityType { get { return typeof(ArtikelZubehoerItem); } }

		#endregion
		#region Static Methods and Properties

		/// <summary />
		public static ArtikelZubehoerSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Passes false for uncommittedSnapshot, so the read is committed.
			return ArtikelZubehoerSet.Fetch(adapter, mandant, false);
		}

		/// <summary />
		public static ArtikelZubehoerSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only filter, so one call returns every accessory row of that Mandant.
			p.AddClauseParameter(ArtikelZubehoerItem.MandantFieldID, mandant);
			return ArtikelZubehoerSet.Fetch(adapter, p);
		}

		/// <summary />
		public static ArtikelZubehoerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelZubehoerSet>(parameters);
		}

		/// <summary>Finds first item that matches passed key</summary>
		/// <remarks>null is returned, if no match could be found</remarks>
		public ArtikelZubehoerItem FindItem(System.Int32 zubehoerID, System.Int16 mandant)
		{
			// Matches both key fields with equality predicates against this set's items via
			// FindFirst; no query is sent to the adapter.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			p.AddEquals(ArtikelZubehoerItem.ZubehoerIDFieldID, zubehoerID);
			p.AddEquals(ArtikelZubehoerItem.MandantFieldID, mandant);
			return this.FindFirst(p);
		}
		#endregion
	}
}
