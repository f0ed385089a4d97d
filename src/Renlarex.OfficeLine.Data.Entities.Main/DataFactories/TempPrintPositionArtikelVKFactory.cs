/*
 * Creates, fetches, deletes and lists TempPrintPositionArtikelVK records by calling static methods
 * on TempPrintPositionArtikelVKItem and TempPrintPositionArtikelVKSet. Each call passes the
 * Adapter kept by the EntityFactory base. Single records are addressed by connID, iD, infodruckId
 * and infodruckDatum, and the list methods take only the snapshot flag.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPositionArtikelVK entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPositionArtikelVK entities.
	/// </summary>
	public class TempPrintPositionArtikelVKFactory : EntityFactory<TempPrintPositionArtikelVKItem, TempPrintPositionArtikelVKSet>
	{
		/// <summary>
		/// The adapter is stored by the base class, which exposes it as Adapter for every method
		/// below.
		/// </summary>
		public  TempPrintPositionArtikelVKFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPositionArtikelVKItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The order must match the Item method. connID and infodruckId are both int, so a
			// swapped pair still compiles.
			return TempPrintPositionArtikelVKItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPositionArtikelVKItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Passes false for uncommittedSnapshot: GetItem(1, 2, 3, d) equals Fetch(Adapter, 1,
			// 2, 3, d, false).
			return TempPrintPositionArtikelVKItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPositionArtikelVKItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPositionArtikelVKItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Forwards the bool returned by TempPrintPositionArtikelVKItem.Delete without change.
			return TempPrintPositionArtikelVKItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPositionArtikelVKSet GetList()
		{
			return TempPrintPositionArtikelVKSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPositionArtikelVKSet GetList(bool uncommittedSnapshot)
		{
			// The adapter and flag are the only inputs to TempPrintPositionArtikelVKSet.Fetch,
			// since no key is passed.
			return TempPrintPositionArtikelVKSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
