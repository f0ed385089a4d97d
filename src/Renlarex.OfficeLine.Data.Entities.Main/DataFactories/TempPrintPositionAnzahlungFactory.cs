/*
 * Creates, fetches, deletes and lists TempPrintPositionAnzahlung records. Each call is passed,
 * together with the Adapter from the EntityFactory base, to a static method on
 * TempPrintPositionAnzahlungItem or TempPrintPositionAnzahlungSet. Records are addressed by
 * connID, iD, infodruckId and infodruckDatum, and the list methods take no key.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPositionAnzahlung entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPositionAnzahlung entities.
	/// </summary>
	public class TempPrintPositionAnzahlungFactory : EntityFactory<TempPrintPositionAnzahlungItem, TempPrintPositionAnzahlungSet>
	{
		/// <summary>
		/// Stores the adapter in the base class, and every method below reads it back as Adapter.
		/// </summary>
		public  TempPrintPositionAnzahlungFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPositionAnzahlungItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Arguments keep their declared order. connID and infodruckId are both int, so
			// swapping them compiles but addresses another record.
			return TempPrintPositionAnzahlungItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPositionAnzahlungItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Uses false for uncommittedSnapshot: GetItem(1, 2, 3, d) becomes Fetch(Adapter, 1, 2,
			// 3, d, false).
			return TempPrintPositionAnzahlungItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPositionAnzahlungItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPositionAnzahlungItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Returns the bool that TempPrintPositionAnzahlungItem.Delete gives for this key.
			return TempPrintPositionAnzahlungItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPositionAnzahlungSet GetList()
		{
			return TempPrintPositionAnzahlungSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPositionAnzahlungSet GetList(bool uncommittedSnapshot)
		{
			// With no key argument, the adapter and flag are the only inputs to
			// TempPrintPositionAnzahlungSet.Fetch.
			return TempPrintPositionAnzahlungSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
