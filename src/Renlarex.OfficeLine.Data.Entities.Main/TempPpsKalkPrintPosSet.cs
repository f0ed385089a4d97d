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
	/// Summary description for TempPpsKalkPrintPosSet.
	/// </summary>
	[Serializable()]
	public class TempPpsKalkPrintPosSet : EntitySet<TempPpsKalkPrintPosItem>
	{
		#region Constructors

		public TempPpsKalkPrintPosSet()
		{
		}
		#endregion Constructors

		#region Extended Properties

		/// <summary>
		/// EntityType names the item type, not the set, so the adapter knows which rows the set
		/// holds.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof ( TempPpsKalkPrintPosItem ); }
		}

		#endregion Extended Properties

		#region Static methods

		/// <summary>
		/// Fetch a TempPpsKalkPrintPosSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <returns>An instance of TempPpsKalkPrintPosSet when successfull, null if not.</returns>
		public static TempPpsKalkPrintPosSet Fetch( IEntityAdapter adapter )
		{
			// Without parameters this fetches every row of the table for all connections, reading
			// only committed changes.
			return TempPpsKalkPrintPosSet.Fetch( adapter, false );
		}

		/// <summary>
		/// Fetch a TempPpsKalkPrintPosSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="uncommittedSnapshot">When true, changes that are uncommitted are read.</param>
		/// <returns>An instance of TempPpsKalkPrintPosSet when successfull, null if not.</returns>
		public static TempPpsKalkPrintPosSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			// Only the snapshot flag is set here, so no clause restricts the result.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return TempPpsKalkPrintPosSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetch a TempPpsKalkPrintPosSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="parameters">An instance of QueryParameterList, containing selection parameters.</param>
		/// <returns>An instance of TempPpsKalkPrintPosSet when successfull, null if not.</returns>
		public static TempPpsKalkPrintPosSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Per the summary, this returns null when the fetch fails.
			return adapter.Fetch<TempPpsKalkPrintPosSet>( parameters );
		}

		#endregion Static methods

		#region Methods

		/// <summary>
		/// This searches only the rows already loaded into the set and sends no database query.
		/// </summary>
		public TempPpsKalkPrintPosItem FindItem(int connId, int iD)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			// The property names are literal strings here, not the item's FieldID constants, so a
			// rename must change both.
			properties.AddEquals("ConnId", connId);
			properties.AddEquals("ID", iD);
			// FindFirst returns the first loaded row that matches both values.
			return FindFirst(properties);
		}

		#endregion Methods
	}
}
