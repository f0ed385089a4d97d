using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of VWProtokollDetailItem rows; keyed by Protokollnummer, ProtokollKopfPosNummer,
	/// ProtokollDetailPosNummer and Mandant, as FindItem matches on all four.
	/// </summary>
	[Serializable]
	public class VWProtokollDetailSet: EntitySet<VWProtokollDetailItem>
	{
		#region class constructors

		public VWProtokollDetailSet()
		{
		}

		#endregion

		#region overridden base class member

		/// <summary>
		/// Reports the element type rather than the set type, so callers that build or read items
		/// through the base class get VWProtokollDetailItem.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof( VWProtokollDetailItem );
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
		static public VWProtokollDetailSet Fetch( IEntityAdapter adapter, Int16 mandant )
		{
			// Defaults to committed data only; callers needing the pending changes of their own
			// transaction must pass true.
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
		static public VWProtokollDetailSet Fetch( IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Mandant is the only filter, so this returns every detail row of the company across
			// all runs and header entries.
			parameters.AddClauseParameter( "Mandant", mandant );
		
			return Fetch( adapter, parameters );
		}
			
		/// <summary>
		/// Returns the data specified by the given parameter collection.
		/// </summary>
		/// <param name="adapter">The adapter used to perform the current data access.</param>
		/// <param name="parameters">A collection of DataParameter objects specifying current database queries.</param>
		/// <returns></returns>
		static public VWProtokollDetailSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<VWProtokollDetailSet>(parameters);
		}

		/// <summary>
		/// Searches only the rows already loaded into this set and issues no query; a row not
		/// fetched is not found even if it exists in the data source.
		/// </summary>
		public VWProtokollDetailItem FindItem( Int32 protokollnummer, Int32 protokollKopfPosNummer, Int32 protokollDetailPosNummer, Int16 mandant )
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicate = new PredicatePropertyCollection();

			predicate.AddEquals( "Protokollnummer", protokollnummer );
			predicate.AddEquals( "ProtokollKopfPosNummer", protokollKopfPosNummer );
			predicate.AddEquals( "ProtokollDetailPosNummer", protokollDetailPosNummer );
			predicate.AddEquals( "Mandant", mandant );

			// All four values must match; FindFirst returns the first hit, so duplicate keys in
			// the set would hide later rows.
			return base.FindFirst( predicate );
		}

		/// <summary>
		/// This method will get all VWProtokollDetailItem with the given parent
		/// primarykey value.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="protokollnummer"></param>
		/// <param name="protokollKopfPosNummer"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">true if this method should use
		/// a snapshot of the current uncommitted changes
		/// for the transaction. False if not</param>
		/// <returns>A VWProtokollDetailSet instance containing all
		/// VWProtokollDetailItem with the given VWProtokollDetailPrimaryKey value.</returns>
		static public VWProtokollDetailSet Fetch( IEntityAdapter adapter, Int32 protokollnummer, Int32 protokollKopfPosNummer, Int16 mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The detail position is not part of the filter, so this returns all details below one
			// header entry of one run.
			parameters.AddClauseParameter( "Protokollnummer", protokollnummer );
			parameters.AddClauseParameter( "ProtokollKopfPosNummer", protokollKopfPosNummer );
			parameters.AddClauseParameter( "Mandant", mandant );
		
			return Fetch( adapter, parameters );
		}
		#endregion
	}
}
