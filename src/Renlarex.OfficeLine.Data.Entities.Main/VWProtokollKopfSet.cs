using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of VWProtokollKopfItem header entries, reached through a run or fetched per
	/// Mandant.
	/// </summary>
	[Serializable]
	public class VWProtokollKopfSet: EntitySet<VWProtokollKopfItem>
	{
		#region class constructors

		public VWProtokollKopfSet()
		{
		}

		#endregion

		#region overridden base class member

		public override System.Type EntityType
		{
			get
			{
				return typeof( VWProtokollKopfItem );
			}
		}

		#endregion

		#region static class method

		/// <summary>
		/// Returns all data for the specified Mandant.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		static public VWProtokollKopfSet Fetch( IEntityAdapter adapter, Int16 mandant )
		{
			// Defaults to committed data only.
			return Fetch( adapter, mandant, false );
		}
		
		/// <summary>
		/// Returns all data for the specified Mandant.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">true if this method should use
		/// a snapshot of the current uncommitted changes
		/// for the transaction. False if not</param>
		/// <returns></returns>
		static public VWProtokollKopfSet Fetch( IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Filters only by Mandant, so this returns every header entry of every run of the
			// company.
			parameters.AddClauseParameter( "Mandant", mandant );
		
			return Fetch( adapter, parameters );
		}
			
		/// <summary>
		/// Returns the data specified by the given parameter collection.
		/// </summary>
		/// <param name="adapter">The adapter used to perform the current data access.</param>
		/// <param name="parameters">A collection of DataParameter objects specifying current database queries.</param>
		/// <returns></returns>
		static public VWProtokollKopfSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<VWProtokollKopfSet>(parameters);
		}

		/// <summary>
		/// Searches only the entries already loaded into this set; it issues no query.
		/// </summary>
		public VWProtokollKopfItem FindItem( Int32 protokollnummer, Int32 protokollKopfPosNummer, Int16 mandant )
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicate = new PredicatePropertyCollection();

			predicate.AddEquals( "Protokollnummer", protokollnummer );
			predicate.AddEquals( "ProtokollKopfPosNummer", protokollKopfPosNummer );
			predicate.AddEquals( "Mandant", mandant );

			// Returns the first entry matching all three key values.
			return base.FindFirst( predicate );
		}

		/// <summary>
		/// This method will get all VWProtokollKopfItem with the given parent
		/// primarykey value.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="protokollnummer"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">true if this method should use
		/// a snapshot of the current uncommitted changes
		/// for the transaction. False if not</param>
		/// <returns>A VWProtokollKopfSet instance containing all
		/// VWProtokollKopfItem with the given VWProtokollKopfPrimaryKey value.</returns>
		static public VWProtokollKopfSet Fetch( IEntityAdapter adapter, Int32 protokollnummer, Int16 mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Returns all header entries of one run; this is the query behind
			// VWProtokollItem.RelatedVWProtokollKopf.
			parameters.AddClauseParameter( "Protokollnummer", protokollnummer );
			parameters.AddClauseParameter( "Mandant", mandant );
		
			return Fetch( adapter, parameters );
		}
		#endregion
	}
}
