/*
 * Creates, fetches, deletes and lists TempPrintPJRechnungenSteuerLeer records. Each method
 * forwards its arguments, plus the Adapter property from the EntityFactory base, to a static
 * method on TempPrintPJRechnungenSteuerLeerItem or TempPrintPJRechnungenSteuerLeerSet. A single
 * record is addressed by five values: connID, iD, printPosID, infodruckId and infodruckDatum. The
 * list calls take only the snapshot flag.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPJRechnungenSteuerLeer entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPJRechnungenSteuerLeer entities.
	/// </summary>
	public class TempPrintPJRechnungenSteuerLeerFactory : EntityFactory<TempPrintPJRechnungenSteuerLeerItem, TempPrintPJRechnungenSteuerLeerSet>
	{
		/// <summary>
		/// The adapter goes to the base class, which exposes it as Adapter for the forwarding calls
		/// below.
		/// </summary>
		public  TempPrintPJRechnungenSteuerLeerFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPJRechnungenSteuerLeerItem Create(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// Nothing here checks the key values. connID, printPosID and infodruckId are all int,
			// so keep them in this order when editing calls.
			return TempPrintPJRechnungenSteuerLeerItem.Create(Adapter, connID, iD, printPosID, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPJRechnungenSteuerLeerItem GetItem(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// Fixes uncommittedSnapshot to false. For example, GetItem(1, 2, 3, 4, d) reaches
			// Fetch(Adapter, 1, 2, 3, 4, d, false).
			return TempPrintPJRechnungenSteuerLeerItem.Fetch(Adapter, connID, iD, printPosID, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPJRechnungenSteuerLeerItem GetItem(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPJRechnungenSteuerLeerItem.Fetch(Adapter, connID, iD, printPosID, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// The result is whatever TempPrintPJRechnungenSteuerLeerItem.Delete returns for this
			// key.
			return TempPrintPJRechnungenSteuerLeerItem.Delete(Adapter, connID, iD, printPosID, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPJRechnungenSteuerLeerSet GetList()
		{
			return TempPrintPJRechnungenSteuerLeerSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPJRechnungenSteuerLeerSet GetList(bool uncommittedSnapshot)
		{
			// Declared with new rather than override, so code that holds the factory as its
			// EntityFactory base type does not reach this method.
			return TempPrintPJRechnungenSteuerLeerSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
