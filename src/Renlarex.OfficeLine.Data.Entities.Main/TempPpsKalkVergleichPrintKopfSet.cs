using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

/*----------------------------------------------------------------------------------
 * Basisklasse: EntitySet
 * Beschreibung: Drucktabelle Kopfdaten: Underpos
 * Namespace: Renlarex.OfficeLine.Data.Entities.Main
 *----------------------------------------------------------------------------------*/
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Summary description for TempPpsKalkVergleichPrintKopfSet.
	/// </summary>
	[Serializable()]
	public class TempPpsKalkVergleichPrintKopfSet : EntitySet<TempPpsKalkVergleichPrintKopfItem>
	{
		#region Constructors

		public TempPpsKalkVergleichPrintKopfSet()
		{
		}
		#endregion Constructors

		#region Extended Properties

		public override Type EntityType
		{
			// The set holds header items of this type.
			get { return typeof ( TempPpsKalkVergleichPrintKopfItem ); }
		}

		#endregion Extended Properties

		#region Static methods

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintKopfSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintKopfSet when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintKopfSet Fetch( IEntityAdapter adapter )
		{
			// Without a clause this loads the header rows of all connections.
			return TempPpsKalkVergleichPrintKopfSet.Fetch( adapter, false );
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintKopfSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="uncommittedSnapshot">When true, changes that are uncommitted are read.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintKopfSet when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintKopfSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the snapshot flag is set, so no rows are filtered out.
			return TempPpsKalkVergleichPrintKopfSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintKopfSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="parameters">An instance of QueryParameterList, containing selection parameters.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintKopfSet when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintKopfSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Per the summary, this returns null on failure.
			return adapter.Fetch<TempPpsKalkVergleichPrintKopfSet>( parameters );
		}

		#endregion Static methods

		#region Methods

		/// <summary>
		/// This searches only the loaded headers, without querying the database.
		/// </summary>
		public TempPpsKalkVergleichPrintKopfItem FindItem(int connId)
		{
			// The single-property form of FindFirst is used because the key has only one field.
			return FindFirst("ConnId", connId);
		}

		#endregion Methods
	}
}
