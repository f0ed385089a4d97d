/*
 * Creates, fetches, deletes and lists TempPrintPositionZwischensumme records. Each method passes
 * its arguments, plus the Adapter from the EntityFactory base, to a static method on
 * TempPrintPositionZwischensummeItem or TempPrintPositionZwischensummeSet. A single record is
 * addressed by connID, iD, infodruckId and infodruckDatum, and the list methods take no key.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPositionZwischensumme entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPositionZwischensumme entities.
	/// </summary>
	public class TempPrintPositionZwischensummeFactory : EntityFactory<TempPrintPositionZwischensummeItem, TempPrintPositionZwischensummeSet>
	{
		/// <summary>
		/// The adapter goes to the base constructor and is read back through Adapter in every
		/// method below.
		/// </summary>
		public  TempPrintPositionZwischensummeFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPositionZwischensummeItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The key values are forwarded unchecked and in order. connID and infodruckId are both
			// int, so a swap compiles silently.
			return TempPrintPositionZwischensummeItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPositionZwischensummeItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// This is the overload below with false: GetItem(1, 2, 3, d) reaches Fetch(Adapter, 1,
			// 2, 3, d, false).
			return TempPrintPositionZwischensummeItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPositionZwischensummeItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			// The flag goes through as given. Its effect is decided inside
			// TempPrintPositionZwischensummeItem.Fetch.
			return TempPrintPositionZwischensummeItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Returns the bool that TempPrintPositionZwischensummeItem.Delete gives for this key.
			return TempPrintPositionZwischensummeItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPositionZwischensummeSet GetList()
		{
			return TempPrintPositionZwischensummeSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPositionZwischensummeSet GetList(bool uncommittedSnapshot)
		{
			// No key is passed, so TempPrintPositionZwischensummeSet.Fetch selects records from
			// the adapter and flag alone.
			return TempPrintPositionZwischensummeSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
