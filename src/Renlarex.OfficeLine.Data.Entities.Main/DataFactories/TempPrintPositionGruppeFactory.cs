/*
 * Creates, fetches, deletes and lists TempPrintPositionGruppe records. Each call is forwarded,
 * with the Adapter from the EntityFactory base, to a static method on TempPrintPositionGruppeItem
 * or TempPrintPositionGruppeSet. Records are addressed by the key connID, iD, infodruckId and
 * infodruckDatum, and lists take no key.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPositionGruppe entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPositionGruppe entities.
	/// </summary>
	public class TempPrintPositionGruppeFactory : EntityFactory<TempPrintPositionGruppeItem, TempPrintPositionGruppeSet>
	{
		/// <summary>
		/// Hands the adapter to the base, and every method below reads it back through Adapter.
		/// </summary>
		public  TempPrintPositionGruppeFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPositionGruppeItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Nothing here checks the key values. connID and infodruckId are both int, so keep
			// them in this order.
			return TempPrintPositionGruppeItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPositionGruppeItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Defaults the flag to false: GetItem(1, 2, 3, d) becomes Fetch(Adapter, 1, 2, 3, d,
			// false).
			return TempPrintPositionGruppeItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPositionGruppeItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPositionGruppeItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Returns the bool from TempPrintPositionGruppeItem.Delete for this key.
			return TempPrintPositionGruppeItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPositionGruppeSet GetList()
		{
			return TempPrintPositionGruppeSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPositionGruppeSet GetList(bool uncommittedSnapshot)
		{
			// Declared with new rather than override, so a caller holding the EntityFactory base
			// type does not reach this method.
			return TempPrintPositionGruppeSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
