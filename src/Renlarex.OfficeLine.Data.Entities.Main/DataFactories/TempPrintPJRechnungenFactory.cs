/*
 * Creates, fetches, deletes and lists TempPrintPJRechnungen records. Each call is forwarded,
 * together with the adapter held by the EntityFactory base, to a static method on
 * TempPrintPJRechnungenItem or TempPrintPJRechnungenSet. A single record is addressed by a
 * four-part key: connID, iD, infodruckId and infodruckDatum. The list methods take no key.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPJRechnungen entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPJRechnungen entities.
	/// </summary>
	public class TempPrintPJRechnungenFactory : EntityFactory<TempPrintPJRechnungenItem, TempPrintPJRechnungenSet>
	{
		/// <summary>
		/// The adapter is handed to the EntityFactory base, and every method below reads it back
		/// through the Adapter property.
		/// </summary>
		public  TempPrintPJRechnungenFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPJRechnungenItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Arguments go through in declaration order. connID and infodruckId are both int, so
			// swapping them still compiles and addresses a different record.
			return TempPrintPJRechnungenItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPJRechnungenItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// This is the overload below with false as the flag: GetItem(1, 2, 3, d) becomes
			// Fetch(Adapter, 1, 2, 3, d, false).
			return TempPrintPJRechnungenItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintPJRechnungenItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPJRechnungenItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			return TempPrintPJRechnungenItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPJRechnungenSet GetList()
		{
			// No key is passed here, so TempPrintPJRechnungenSet.Fetch decides which records the
			// set holds from the adapter and the flag alone.
			return TempPrintPJRechnungenSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPJRechnungenSet GetList(bool uncommittedSnapshot)
		{
			return TempPrintPJRechnungenSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
