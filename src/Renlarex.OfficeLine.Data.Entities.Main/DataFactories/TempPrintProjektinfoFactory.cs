/*
 * Creates, fetches, deletes and lists TempPrintProjektinfo records by forwarding each call to
 * static methods on TempPrintProjektinfoItem and TempPrintProjektinfoSet. Each call passes the
 * Adapter kept by the EntityFactory base. Records are addressed by connID, iD, infodruckId and
 * infodruckDatum, and lists take only the snapshot flag.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintProjektinfo entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintProjektinfo entities.
	/// </summary>
	public class TempPrintProjektinfoFactory : EntityFactory<TempPrintProjektinfoItem, TempPrintProjektinfoSet>
	{
		/// <summary>
		/// Hands the adapter to the base class, which exposes it as Adapter below.
		/// </summary>
		public  TempPrintProjektinfoFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintProjektinfoItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Keep the argument order matching the Item method. connID and infodruckId are both
			// int, so a swap still compiles.
			return TempPrintProjektinfoItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintProjektinfoItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Passes false as the flag: GetItem(1, 2, 3, d) becomes Fetch(Adapter, 1, 2, 3, d,
			// false).
			return TempPrintProjektinfoItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintProjektinfoItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintProjektinfoItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The bool is returned unchanged from TempPrintProjektinfoItem.Delete.
			return TempPrintProjektinfoItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintProjektinfoSet GetList()
		{
			return TempPrintProjektinfoSet.Fetch(Adapter, false);
		}
		
		public new TempPrintProjektinfoSet GetList(bool uncommittedSnapshot)
		{
			// Declared with new, not override, so a call through the EntityFactory base type does
			// not reach this method.
			return TempPrintProjektinfoSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
