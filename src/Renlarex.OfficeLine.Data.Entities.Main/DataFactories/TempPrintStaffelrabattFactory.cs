/*
 * Creates, fetches, deletes and lists TempPrintStaffelrabatt records by calling static methods on
 * TempPrintStaffelrabattItem and TempPrintStaffelrabattSet. Each call passes the Adapter kept by
 * the EntityFactory base. Item calls use the key connID, iD, infodruckId and infodruckDatum, and
 * list calls take only the snapshot flag.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintStaffelrabatt entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintStaffelrabatt entities.
	/// </summary>
	public class TempPrintStaffelrabattFactory : EntityFactory<TempPrintStaffelrabattItem, TempPrintStaffelrabattSet>
	{
		/// <summary>
		/// The adapter is handed to the base constructor and read back through Adapter by each
		/// method below.
		/// </summary>
		public  TempPrintStaffelrabattFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintStaffelrabattItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Arguments keep their declared order. connID and infodruckId are both int, so a swap
			// compiles silently.
			return TempPrintStaffelrabattItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintStaffelrabattItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Uses false for the flag: GetItem(1, 2, 3, d) equals Fetch(Adapter, 1, 2, 3, d,
			// false).
			return TempPrintStaffelrabattItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintStaffelrabattItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintStaffelrabattItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Returns the bool that TempPrintStaffelrabattItem.Delete gives for this key.
			return TempPrintStaffelrabattItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintStaffelrabattSet GetList()
		{
			return TempPrintStaffelrabattSet.Fetch(Adapter, false);
		}
		
		public new TempPrintStaffelrabattSet GetList(bool uncommittedSnapshot)
		{
			// With no key argument, TempPrintStaffelrabattSet.Fetch receives only the adapter and
			// the caller's flag.
			return TempPrintStaffelrabattSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
