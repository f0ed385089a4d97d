using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintMain entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintMain entities.
	/// </summary>
	public class TempPrintMainFactory : EntityFactory<TempPrintMainItem, TempPrintMainSet>
	{
		/// <summary>
		/// The adapter goes to the base class, and every method here works through the inherited
		/// Adapter property.
		/// </summary>
		public  TempPrintMainFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintMainItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The row is keyed by connection, row, print run and print date, and the same four
			// values are needed to fetch or delete it later.
			return TempPrintMainItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintMainItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// This overload always passes false, so it never asks for the uncommitted snapshot.
			return TempPrintMainItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		public new TempPrintMainItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintMainItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The bool is returned as the item class gives it, with no extra check here.
			return TempPrintMainItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintMainSet GetList()
		{
			// Nothing from the key is passed, so this list is not filtered by connection or print
			// run at this level.
			return TempPrintMainSet.Fetch(Adapter, false);
		}
		
		public new TempPrintMainSet GetList(bool uncommittedSnapshot)
		{
			return TempPrintMainSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}
