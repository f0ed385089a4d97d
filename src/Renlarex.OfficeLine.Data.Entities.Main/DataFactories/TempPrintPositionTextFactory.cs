/*
 * Creates, fetches, deletes and lists TempPrintPositionText records by forwarding to static
 * methods on TempPrintPositionTextItem and TempPrintPositionTextSet. Each call also passes the
 * Adapter held by the EntityFactory base. A single record is addressed by connID, iD, infodruckId
 * and infodruckDatum, and lists take only the snapshot flag.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPositionText entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPositionText entities.
	/// </summary>
	public class TempPrintPositionTextFactory : EntityFactory<TempPrintPositionTextItem, TempPrintPositionTextSet>
	{
		/// <summary>
		/// Stores the adapter in the base, where each method below reads it as Adapter.
		/// </summary>
		public  TempPrintPositionTextFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPositionTextItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Arguments go through in declared order. Swapping the two int values connID and
			// infodruckId compiles but addresses another record.
			return TempPrintPositionTextItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPositionTextItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Uses false for uncommittedSnapshot: GetItem(1, 2, 3, d) calls Fetch(Adapter, 1, 2,
			// 3, d, false).
			return TempPrintPositionTextItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPositionTextItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPositionTextItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Passes back the bool from TempPrintPositionTextItem.Delete unchanged.
			return TempPrintPositionTextItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPositionTextSet GetList()
		{
			return TempPrintPositionTextSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPositionTextSet GetList(bool uncommittedSnapshot)
		{
			// With no key passed, the adapter and flag alone decide the contents of the returned
			// set.
			return TempPrintPositionTextSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
