using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintSteuer entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintSteuer entities.
	/// </summary>
	public class TempPrintSteuerFactory : EntityFactory<TempPrintSteuerItem, TempPrintSteuerSet>
	{
		/// <summary>
		/// The adapter goes to the base class, and every method in this factory reaches the data
		/// only through the Adapter property.
		/// </summary>
		public  TempPrintSteuerFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintSteuerItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Connection, row, print run and print date key the tax row, and the same four must be
			// passed to fetch or delete it.
			return TempPrintSteuerItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintSteuerItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// This overload always passes false for uncommittedSnapshot, so the other read mode is
			// only reached through the next overload.
			return TempPrintSteuerItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintSteuerItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintSteuerItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The bool is returned from the item class unchanged, with no check added here.
			return TempPrintSteuerItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintSteuerSet GetList()
		{
			// No key values are passed, so the list is not narrowed here.
			return TempPrintSteuerSet.Fetch(Adapter, false);
		}
		
		public new TempPrintSteuerSet GetList(bool uncommittedSnapshot)
		{
			return TempPrintSteuerSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
