/*
 * Wraps DruckprozesseDruckbelegeBenutzer2Item and DruckprozesseDruckbelegeBenutzer2Set behind
 * instance methods, each a one-line call to the static member of the same purpose with the base
 * class's Adapter added as the first argument. The adapter is handed in once through the
 * constructor and is the only shared state. Single items are keyed by one int tAN, and lists come
 * whole or filtered by druckbelegTAN.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class DruckprozesseDruckbelegeBenutzer2Factory : EntityFactory<DruckprozesseDruckbelegeBenutzer2Item, DruckprozesseDruckbelegeBenutzer2Set>
			{
				public DruckprozesseDruckbelegeBenutzer2Factory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				public DruckprozesseDruckbelegeBenutzer2Item Create(int tAN)
				{
					return DruckprozesseDruckbelegeBenutzer2Item.Create(Adapter, tAN);
				}
				
				public DruckprozesseDruckbelegeBenutzer2Item GetItem(int tAN)
				{
					return DruckprozesseDruckbelegeBenutzer2Item.Fetch(Adapter, tAN, false);
				}

				/// <summary>
				/// The uncommittedSnapshot value is passed to Fetch unchanged. The one-argument
				/// GetItem above fixes it to false.
				/// </summary>
				public DruckprozesseDruckbelegeBenutzer2Item GetItem(int tAN, bool uncommittedSnapshot)
				{
					return DruckprozesseDruckbelegeBenutzer2Item.Fetch(Adapter, tAN, uncommittedSnapshot);
				}

				/// <summary>
				/// Declared with new, so it hides the inherited Delete. Calls through an
				/// EntityFactory reference do not land here.
				/// </summary>
				public new bool Delete(int tAN)
				{
					return DruckprozesseDruckbelegeBenutzer2Item.Delete(Adapter, tAN);
				} 				
				
				public DruckprozesseDruckbelegeBenutzer2Set GetList()
				{
					return DruckprozesseDruckbelegeBenutzer2Set.Fetch(Adapter, false);
				}

				public DruckprozesseDruckbelegeBenutzer2Set GetList(bool uncommittedSnapshot)
				{
					return DruckprozesseDruckbelegeBenutzer2Set.Fetch(Adapter, uncommittedSnapshot);
				}
				
				/// <summary>
				/// The filter value is named druckbelegTAN here, unlike the druckprozessTAN filter
				/// in the sibling factory.
				/// </summary>
				public DruckprozesseDruckbelegeBenutzer2Set GetList(int druckbelegTAN, bool uncommittedSnapshot)
				{
					return DruckprozesseDruckbelegeBenutzer2Set.Fetch(Adapter, druckbelegTAN, uncommittedSnapshot);
				}
			}
		}
