/*
 * Creates, fetches, deletes and lists TempPrintPositionArtikelEK records by forwarding calls to
 * static methods on TempPrintPositionArtikelEKItem and TempPrintPositionArtikelEKSet. Each call
 * also passes the Adapter from the EntityFactory base. Item calls share the key connID, iD,
 * infodruckId and infodruckDatum, and list calls take only the snapshot flag.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPositionArtikelEK entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPositionArtikelEK entities.
	/// </summary>
	public class TempPrintPositionArtikelEKFactory : EntityFactory<TempPrintPositionArtikelEKItem, TempPrintPositionArtikelEKSet>
	{
		/// <summary>
		/// The adapter is handed to the base and is read back through Adapter in each method.
		/// </summary>
		public  TempPrintPositionArtikelEKFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPositionArtikelEKItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Nothing here checks the key. connID and infodruckId share the int type, so keep
			// their positions matching the Item method.
			return TempPrintPositionArtikelEKItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPositionArtikelEKItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Same as the overload below with false: GetItem(1, 2, 3, d) calls Fetch(Adapter, 1,
			// 2, 3, d, false).
			return TempPrintPositionArtikelEKItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPositionArtikelEKItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPositionArtikelEKItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The bool comes straight from TempPrintPositionArtikelEKItem.Delete.
			return TempPrintPositionArtikelEKItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPositionArtikelEKSet GetList()
		{
			return TempPrintPositionArtikelEKSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPositionArtikelEKSet GetList(bool uncommittedSnapshot)
		{
			// Declared with new, not override, so a call through the EntityFactory base type does
			// not reach this method.
			return TempPrintPositionArtikelEKSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
