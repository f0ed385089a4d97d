/*
 * Gives instance access to DruckprozesseDruckbelege2 records by forwarding each call to a static
 * Create, Fetch or Delete on DruckprozesseDruckbelege2Item, or Fetch on
 * DruckprozesseDruckbelege2Set, together with the Adapter kept by the EntityFactory base. The
 * factory holds no state beyond that adapter, so its methods can be called in any order. A single
 * int tAN selects one item.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class DruckprozesseDruckbelege2Factory : EntityFactory<DruckprozesseDruckbelege2Item, DruckprozesseDruckbelege2Set>
			{
				public DruckprozesseDruckbelege2Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				public DruckprozesseDruckbelege2Item Create(int tAN)
				{
					return DruckprozesseDruckbelege2Item.Create(Adapter, tAN);
				}
				
				/// <summary>
				/// Passes false as the snapshot flag. Call the two-argument overload to choose the
				/// flag yourself.
				/// </summary>
				public DruckprozesseDruckbelege2Item GetItem(int tAN)
				{
					return DruckprozesseDruckbelege2Item.Fetch(Adapter, tAN, false);
				}

				public DruckprozesseDruckbelege2Item GetItem(int tAN, bool uncommittedSnapshot)
				{
					return DruckprozesseDruckbelege2Item.Fetch(Adapter, tAN, uncommittedSnapshot);
				}

				/// <summary>
				/// The new modifier hides a Delete inherited from EntityFactory. A caller holding
				/// this object as the base type reaches the base member, not this one.
				/// </summary>
				public new bool Delete(int tAN)
				{
					return DruckprozesseDruckbelege2Item.Delete(Adapter, tAN);
				} 				
				
				public DruckprozesseDruckbelege2Set GetList()
				{
					return DruckprozesseDruckbelege2Set.Fetch(Adapter, false);
				}

				public DruckprozesseDruckbelege2Set GetList(bool uncommittedSnapshot)
				{
					return DruckprozesseDruckbelege2Set.Fetch(Adapter, uncommittedSnapshot);
				}
				
				/// <summary>
				/// Narrows the set by druckprozessTAN. The flag goes to Fetch unchanged.
				/// </summary>
				public DruckprozesseDruckbelege2Set GetList(int druckprozessTAN, bool uncommittedSnapshot)
				{
					return DruckprozesseDruckbelege2Set.Fetch(Adapter, druckprozessTAN, uncommittedSnapshot);
				}
			}
		}
