/*
 * Creates, fetches, deletes and lists TempPrintPJRechnungenSteuer records by forwarding each call
 * to static methods on TempPrintPJRechnungenSteuerItem and TempPrintPJRechnungenSteuerSet. Each
 * call also passes the adapter that the EntityFactory base holds. A single record is addressed by
 * a six-part key in this order: connID, iD, printPosID, steuercode, infodruckId and
 * infodruckDatum. The list methods take no key.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPJRechnungenSteuer entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPJRechnungenSteuer entities.
	/// </summary>
	public class TempPrintPJRechnungenSteuerFactory : EntityFactory<TempPrintPJRechnungenSteuerItem, TempPrintPJRechnungenSteuerSet>
	{
		/// <summary>
		/// Stores the adapter through the base constructor, and every method below reads it back as
		/// Adapter.
		/// </summary>
		public  TempPrintPJRechnungenSteuerFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPJRechnungenSteuerItem Create(int connID, short iD, int printPosID, System.Int16 steuercode, int infodruckId, DateTime infodruckDatum)
		{
			// iD and steuercode are both 16-bit values, and connID, printPosID and infodruckId are
			// all int. A swapped argument therefore compiles, so the order must match the Item
			// method exactly.
			return TempPrintPJRechnungenSteuerItem.Create(Adapter, connID, iD, printPosID, steuercode, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPJRechnungenSteuerItem GetItem(int connID, short iD, int printPosID, System.Int16 steuercode, int infodruckId, DateTime infodruckDatum)
		{
			// uncommittedSnapshot defaults to false: GetItem(1, 2, 3, 4, 5, d) calls
			// Fetch(Adapter, 1, 2, 3, 4, 5, d, false).
			return TempPrintPJRechnungenSteuerItem.Fetch(Adapter, connID, iD, printPosID, steuercode, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPJRechnungenSteuerItem GetItem(int connID, short iD, int printPosID, System.Int16 steuercode, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPJRechnungenSteuerItem.Fetch(Adapter, connID, iD, printPosID, steuercode, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int printPosID, System.Int16 steuercode, int infodruckId, DateTime infodruckDatum)
		{
			// Returns the bool from TempPrintPJRechnungenSteuerItem.Delete unchanged, and takes
			// the same six-part key as GetItem.
			return TempPrintPJRechnungenSteuerItem.Delete(Adapter, connID, iD, printPosID, steuercode, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPJRechnungenSteuerSet GetList()
		{
			return TempPrintPJRechnungenSteuerSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPJRechnungenSteuerSet GetList(bool uncommittedSnapshot)
		{
			// The flag is passed through as given. With no key argument, the adapter and the flag
			// are the only inputs to TempPrintPJRechnungenSteuerSet.Fetch.
			return TempPrintPJRechnungenSteuerSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
