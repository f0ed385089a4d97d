/*
 * Creates, fetches, deletes and lists TempPrintSeriennummern records. Each call is forwarded, with
 * the Adapter from the EntityFactory base, to a static method on TempPrintSeriennummernItem or
 * TempPrintSeriennummernSet. A single record is addressed by connID, iD, infodruckId and
 * infodruckDatum, and the list methods take no key.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintSeriennummern entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintSeriennummern entities.
	/// </summary>
	public class TempPrintSeriennummernFactory : EntityFactory<TempPrintSeriennummernItem, TempPrintSeriennummernSet>
	{
		/// <summary>
		/// Stores the adapter in the base, and each method below reads it back as Adapter.
		/// </summary>
		public  TempPrintSeriennummernFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintSeriennummernItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Nothing here checks the key. connID and infodruckId share the int type, so swapping
			// them compiles but addresses another record.
			return TempPrintSeriennummernItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintSeriennummernItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Defaults uncommittedSnapshot to false: GetItem(1, 2, 3, d) calls Fetch(Adapter, 1,
			// 2, 3, d, false).
			return TempPrintSeriennummernItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintSeriennummernItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintSeriennummernItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Forwards the bool from TempPrintSeriennummernItem.Delete without change.
			return TempPrintSeriennummernItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintSeriennummernSet GetList()
		{
			return TempPrintSeriennummernSet.Fetch(Adapter, false);
		}
		
		public new TempPrintSeriennummernSet GetList(bool uncommittedSnapshot)
		{
			// No key is passed, so the adapter and the flag alone decide which records the set
			// holds.
			return TempPrintSeriennummernSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
