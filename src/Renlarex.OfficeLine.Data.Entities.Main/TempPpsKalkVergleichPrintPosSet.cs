using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

/*----------------------------------------------------------------------------------
 * Basisklasse: EntitySet
 * Beschreibung: Drucktabelle Positionen: Underpos
 * Namespace: Renlarex.OfficeLine.Data.Entities.Main
 *----------------------------------------------------------------------------------*/
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Summary description for TempPpsKalkVergleichPrintPosSet.
	/// </summary>
	[Serializable()]
	public class TempPpsKalkVergleichPrintPosSet : EntitySet<TempPpsKalkVergleichPrintPosItem>
	{
		#region Constructors

		public TempPpsKalkVergleichPrintPosSet()
		{
		}
		#endregion Constructors

		#region Extended Properties

		public override Type EntityType
		{
			// The set is filled with comparison line items of this type.
			get { return typeof ( TempPpsKalkVergleichPrintPosItem ); }
		}

		#endregion Extended Properties

		#region Static methods

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintPosSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintPosSet when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintPosSet Fetch( IEntityAdapter adapter )
		{
			// Without a clause this loads the comparison lines of all connections.
			return TempPpsKalkVergleichPrintPosSet.Fetch( adapter, false );
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintPosSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="uncommittedSnapshot">When true, changes that are uncommitted are read.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintPosSet when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintPosSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the snapshot flag is set, so the whole table is selected.
			return TempPpsKalkVergleichPrintPosSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintPosSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="parameters">An instance of QueryParameterList, containing selection parameters.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintPosSet when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintPosSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Per the summary, this may return null.
			return adapter.Fetch<TempPpsKalkVergleichPrintPosSet>( parameters );
		}

		#endregion Static methods

		#region Methods

		/// <summary>
		/// This looks up a line only among the loaded rows, using the same key as Fetch.
		/// </summary>
		public TempPpsKalkVergleichPrintPosItem FindItem(int connId, int iD)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			// These are literal property names that must stay in step with the item's field IDs.
			properties.AddEquals("ConnId", connId);
			properties.AddEquals("ID", iD);
			// FindFirst returns the first loaded line that matches both values.
			return FindFirst(properties);
		}

		#endregion Methods
	}
}
