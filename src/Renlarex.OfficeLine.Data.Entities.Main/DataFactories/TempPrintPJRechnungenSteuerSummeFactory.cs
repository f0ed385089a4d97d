/*
 * Creates, fetches, deletes and lists TempPrintPJRechnungenSteuerSumme records by forwarding to
 * static methods on TempPrintPJRechnungenSteuerSummeItem and TempPrintPJRechnungenSteuerSummeSet.
 * Each call also supplies the Adapter from the EntityFactory base. A single record is addressed by
 * six values: connID, iD, printPosID, the decimal steuersatz, infodruckId and infodruckDatum.
 * Lists take no key.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPJRechnungenSteuerSumme entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPJRechnungenSteuerSumme entities.
	/// </summary>
	public class TempPrintPJRechnungenSteuerSummeFactory : EntityFactory<TempPrintPJRechnungenSteuerSummeItem, TempPrintPJRechnungenSteuerSummeSet>
	{
		/// <summary>
		/// Hands the adapter to the base, which exposes it as Adapter for every call below.
		/// </summary>
		public  TempPrintPJRechnungenSteuerSummeFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPJRechnungenSteuerSummeItem Create(int connID, short iD, int printPosID, System.Decimal steuersatz, int infodruckId, DateTime infodruckDatum)
		{
			// steuersatz is decimal, so an int argument such as 19 converts implicitly and is
			// passed on as 19m. connID, printPosID and infodruckId are all int, so a swap between
			// them still compiles.
			return TempPrintPJRechnungenSteuerSummeItem.Create(Adapter, connID, iD, printPosID, steuersatz, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPJRechnungenSteuerSummeItem GetItem(int connID, short iD, int printPosID, System.Decimal steuersatz, int infodruckId, DateTime infodruckDatum)
		{
			// Passes false for uncommittedSnapshot: GetItem(1, 2, 3, 19m, 4, d) reaches
			// Fetch(Adapter, 1, 2, 3, 19m, 4, d, false).
			return TempPrintPJRechnungenSteuerSummeItem.Fetch(Adapter, connID, iD, printPosID, steuersatz, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPJRechnungenSteuerSummeItem GetItem(int connID, short iD, int printPosID, System.Decimal steuersatz, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPJRechnungenSteuerSummeItem.Fetch(Adapter, connID, iD, printPosID, steuersatz, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int printPosID, System.Decimal steuersatz, int infodruckId, DateTime infodruckDatum)
		{
			// Uses the same six-part key as GetItem and returns the bool from the Item's Delete
			// unchanged.
			return TempPrintPJRechnungenSteuerSummeItem.Delete(Adapter, connID, iD, printPosID, steuersatz, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPJRechnungenSteuerSummeSet GetList()
		{
			return TempPrintPJRechnungenSteuerSummeSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPJRechnungenSteuerSummeSet GetList(bool uncommittedSnapshot)
		{
			// No key or filter is passed, so the adapter and flag alone decide what the returned
			// set holds.
			return TempPrintPJRechnungenSteuerSummeSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
