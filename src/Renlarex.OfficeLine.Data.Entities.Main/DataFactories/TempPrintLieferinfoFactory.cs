using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintLieferinfo entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintLieferinfo entities.
	/// </summary>
	public class TempPrintLieferinfoFactory : EntityFactory<TempPrintLieferinfoItem, TempPrintLieferinfoSet>
	{
		/// <summary>
		/// The adapter goes to the base class, and every method in this factory reaches the data
		/// only through its Adapter property.
		/// </summary>
		public  TempPrintLieferinfoFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintLieferinfoItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Connection, row, print run and print date together key one row, so GetItem and
			// Delete need the same four values to reach it again.
			return TempPrintLieferinfoItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintLieferinfoItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// This overload always passes false for uncommittedSnapshot, so the other read mode is
			// only reached through the overload below.
			return TempPrintLieferinfoItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintLieferinfoItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintLieferinfoItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The bool comes straight from the item class; this factory adds no check of its own.
			return TempPrintLieferinfoItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintLieferinfoSet GetList()
		{
			// No key is passed, so the list is not narrowed to one connection, print run or print
			// date here.
			return TempPrintLieferinfoSet.Fetch(Adapter, false);
		}
		
		public new TempPrintLieferinfoSet GetList(bool uncommittedSnapshot)
		{
			return TempPrintLieferinfoSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
