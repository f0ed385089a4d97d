using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

/*----------------------------------------------------------------------------------
 * Basisklasse: EntitySet
 * Beschreibung: Drucktabelle Ressourcenlisten
 * Namespace: Renlarex.OfficeLine.Data.Entities.Main
 *----------------------------------------------------------------------------------*/
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Summary description for TempPpsKalkRessourcenlisteSet.
	/// </summary>
	[Serializable()]
	public class TempPpsKalkRessourcenlisteSet : EntitySet<TempPpsKalkRessourcenlisteItem>
	{
		#region Constructors

		public TempPpsKalkRessourcenlisteSet()
		{
		}
		#endregion Constructors

		#region Extended Properties

		public override Type EntityType
		{
			// This tells the adapter to build TempPpsKalkRessourcenlisteItem rows when filling the
			// set.
			get { return typeof ( TempPpsKalkRessourcenlisteItem ); }
		}

		#endregion Extended Properties

		#region Static methods

		/// <summary>
		/// Fetch a TempPpsKalkRessourcenlisteSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <returns>An instance of TempPpsKalkRessourcenlisteSet when successfull, null if not.</returns>
		public static TempPpsKalkRessourcenlisteSet Fetch( IEntityAdapter adapter )
		{
			// Without a clause this loads the rows of every connection, not just the current one.
			return TempPpsKalkRessourcenlisteSet.Fetch( adapter, false );
		}

		/// <summary>
		/// Fetch a TempPpsKalkRessourcenlisteSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="uncommittedSnapshot">When true, changes that are uncommitted are read.</param>
		/// <returns>An instance of TempPpsKalkRessourcenlisteSet when successfull, null if not.</returns>
		public static TempPpsKalkRessourcenlisteSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the snapshot flag is set, so the whole table is selected.
			return TempPpsKalkRessourcenlisteSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetch a TempPpsKalkRessourcenlisteSet from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="parameters">An instance of QueryParameterList, containing selection parameters.</param>
		/// <returns>An instance of TempPpsKalkRessourcenlisteSet when successfull, null if not.</returns>
		public static TempPpsKalkRessourcenlisteSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Per the summary, this may return null.
			return adapter.Fetch<TempPpsKalkRessourcenlisteSet>( parameters );
		}

		#endregion Static methods

		#region Methods

		/// <summary>
		/// This looks up an item among the rows already in the set, matching all four key parts.
		/// </summary>
		public TempPpsKalkRessourcenlisteItem FindItem(int connId, string artikelnummer, int auspraegungId, short variante)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("ConnId", connId);
			// These are literal property names that must match the FieldID constants of the item.
			properties.AddEquals("Artikelnummer", artikelnummer);
			properties.AddEquals("AuspraegungId", auspraegungId);
			properties.AddEquals("Variante", variante);
			// FindFirst returns the first match in the set, or nothing if no row matches.
			return FindFirst(properties);
		}

		#endregion Methods
	}
}
