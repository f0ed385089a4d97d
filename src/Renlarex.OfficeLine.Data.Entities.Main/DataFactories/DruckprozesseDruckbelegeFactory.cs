/*
 * Forwards creation, lookup and deletion of DruckprozesseDruckbelege rows to static members of
 * DruckprozesseDruckbelegeItem and DruckprozesseDruckbelegeSet, adding the Adapter stored by the
 * EntityFactory base. A single row is identified by three values together: druckprozess, typ and
 * druckbeleg. Lists can only be fetched whole.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class DruckprozesseDruckbelegeFactory : EntityFactory<DruckprozesseDruckbelegeItem, DruckprozesseDruckbelegeSet>
			{
				public DruckprozesseDruckbelegeFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				/// <summary>
				/// Create, GetItem and Delete all take the key in the same order. Because
				/// druckprozess and druckbeleg are both int, swapping them still compiles, so check
				/// the argument order.
				/// </summary>
				public DruckprozesseDruckbelegeItem Create(int druckprozess, short typ, int druckbeleg)
				{
					return DruckprozesseDruckbelegeItem.Create(Adapter, druckprozess, typ, druckbeleg);
				}
				
				public DruckprozesseDruckbelegeItem GetItem(int druckprozess, short typ, int druckbeleg)
				{
					return DruckprozesseDruckbelegeItem.Fetch(Adapter, druckprozess, typ, druckbeleg, false);
				}

				public DruckprozesseDruckbelegeItem GetItem(int druckprozess, short typ, int druckbeleg, bool uncommittedSnapshot)
				{
					return DruckprozesseDruckbelegeItem.Fetch(Adapter, druckprozess, typ, druckbeleg, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides a Delete from the base class. Its bool result comes
				/// straight from the Item's static Delete.
				/// </summary>
				public new bool Delete(int druckprozess, short typ, int druckbeleg)
				{
					return DruckprozesseDruckbelegeItem.Delete(Adapter, druckprozess, typ, druckbeleg);
				} 				
				
				public DruckprozesseDruckbelegeSet GetList()
				{
					return DruckprozesseDruckbelegeSet.Fetch(Adapter, false);
				}

				public DruckprozesseDruckbelegeSet GetList(bool uncommittedSnapshot)
				{
					return DruckprozesseDruckbelegeSet.Fetch(Adapter, uncommittedSnapshot);
				}
			}
		}
