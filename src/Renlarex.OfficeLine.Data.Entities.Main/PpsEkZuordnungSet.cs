using System;
using System.Data.Common;
using System.Xml.Serialization;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Set class

	/// <summary>
	/// Represents a set/list of PpsEkZuordnung table rows.
	/// </summary>
	[Serializable]
	public class PpsEkZuordnungSet : EntitySet<PpsEkZuordnungItem>
	{
		#region Constructors

		/// <summary>Initializes a new instance.</summary>
		public PpsEkZuordnungSet()
			: base()
		{
		}

		#endregion

		#region EntityItem members

		/// <summary>Gets the type of the entity items, namely Renlarex.OfficeLine.Data.Entities.Main.PpsEkZuordnungItem.</summary>
		public override Type EntityType
		{
			get { return typeof(PpsEkZuordnungItem); }
		}

		#endregion

		#region Methods

		/// <summary>Fetches the items matching the specified set of fetch parameters and returns them in a collection.</summary>
		/// <param name="adapter">The adapter instance.</param>
		/// <param name="mandant">Fetch parameter named "Mandant".</param>
		/// <returns>Matching items.</returns>
		public static PpsEkZuordnungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Reads with uncommittedSnapshot off.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches the items matching the specified set of fetch parameters and returns them in a collection.</summary>
		/// <param name="adapter">The adapter instance.</param>
		/// <param name="mandant">Fetch parameter named "Mandant".</param>
		/// <param name="uncommittedSnapshot">Value to set for the "Isolation Level=Snapshot;Read Uncommitted" DBMS-option.</param>
		/// <returns>Matching items.</returns>
		public static PpsEkZuordnungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the literal "Mandant", the same value as PpsEkZuordnungItem.MandantFieldID;
			// both must stay in step.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the items matching the specified set of fetch parameters and returns them in a collection.</summary>
		public static PpsEkZuordnungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The result is cast to this type; every row of the given company is returned, with no
			// other filter.
			return (PpsEkZuordnungSet)adapter.Fetch<PpsEkZuordnungSet>(parameters);
		}

		/// <summary>Locates an item in the current collection based on the specified set of key values.</summary>
		/// <param name="vorPosID">Lookup value for field VorPosID.</param>
		/// <param name="belPosIDFa">Lookup value for field BelPosIDFa.</param>
		/// <param name="mandant">Lookup value for field Mandant.</param>
		/// <returns>An item with a matching key or null.</returns>
		public PpsEkZuordnungItem FindItem(int vorPosID, int belPosIDFa, short mandant)
		{
			// Searches only items already loaded in this set; no database query is made.
			PredicatePropertyCollection key = new PredicatePropertyCollection();
			key.AddEquals(PpsEkZuordnungItem.VorPosIDFieldID, vorPosID);
			key.AddEquals(PpsEkZuordnungItem.BelPosIDFaFieldID, belPosIDFa);
			key.AddEquals(PpsEkZuordnungItem.MandantFieldID, mandant);
			// Returns the first match or null; the full key should match at most one item.
			return FindFirst(key);
		}

		#endregion
	}

	#endregion
}
