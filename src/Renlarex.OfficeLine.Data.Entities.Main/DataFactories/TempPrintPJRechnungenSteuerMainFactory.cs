/*
 * Creates, fetches, deletes and lists TempPrintPJRechnungenSteuerMain records. It does so by
 * calling static methods on TempPrintPJRechnungenSteuerMainItem and
 * TempPrintPJRechnungenSteuerMainSet with the Adapter kept by the EntityFactory base. Item
 * operations share a five-part key: connID, iD, printPosID, infodruckId and infodruckDatum. The
 * list operations take only the snapshot flag.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPJRechnungenSteuerMain entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPJRechnungenSteuerMain entities.
	/// </summary>
	public class TempPrintPJRechnungenSteuerMainFactory : EntityFactory<TempPrintPJRechnungenSteuerMainItem, TempPrintPJRechnungenSteuerMainSet>
	{
		/// <summary>
		/// Passes the adapter to the base constructor, and each method below reads it back through
		/// Adapter.
		/// </summary>
		public  TempPrintPJRechnungenSteuerMainFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPJRechnungenSteuerMainItem Create(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// The key values go through untouched and in this order. Three of them are int, so a
			// swap between connID, printPosID and infodruckId compiles silently.
			return TempPrintPJRechnungenSteuerMainItem.Create(Adapter, connID, iD, printPosID, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPJRechnungenSteuerMainItem GetItem(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// Shorthand for the flagged overload with false: GetItem(1, 2, 3, 4, d) calls
			// Fetch(Adapter, 1, 2, 3, 4, d, false).
			return TempPrintPJRechnungenSteuerMainItem.Fetch(Adapter, connID, iD, printPosID, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPJRechnungenSteuerMainItem GetItem(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPJRechnungenSteuerMainItem.Fetch(Adapter, connID, iD, printPosID, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// Forwards the bool returned by TempPrintPJRechnungenSteuerMainItem.Delete without
			// change.
			return TempPrintPJRechnungenSteuerMainItem.Delete(Adapter, connID, iD, printPosID, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPJRechnungenSteuerMainSet GetList()
		{
			return TempPrintPJRechnungenSteuerMainSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPJRechnungenSteuerMainSet GetList(bool uncommittedSnapshot)
		{
			// The set is chosen by TempPrintPJRechnungenSteuerMainSet.Fetch from the adapter and
			// flag alone, since no key is passed.
			return TempPrintPJRechnungenSteuerMainSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
