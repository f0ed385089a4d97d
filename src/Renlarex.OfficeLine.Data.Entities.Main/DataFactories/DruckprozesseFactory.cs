/*
 * Exposes DruckprozesseItem and DruckprozesseSet through instance methods that each call the
 * matching static member with the Adapter held by the EntityFactory base. A row is keyed by an int
 * druckprozess and a short typ. Every overload without a flag passes false for
 * uncommittedSnapshot.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Sql;
using System.Data.SqlClient;

		namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
		{
			public partial class DruckprozesseFactory : EntityFactory<DruckprozesseItem, DruckprozesseSet>
			{
				public DruckprozesseFactory(IEntityAdapter adapter) : base(adapter)
				{ }
				
				public DruckprozesseItem Create(int druckprozess, short typ)
				{
					return DruckprozesseItem.Create(Adapter, druckprozess, typ);
				}
				
				public DruckprozesseItem GetItem(int druckprozess, short typ)
				{
					return DruckprozesseItem.Fetch(Adapter, druckprozess, typ, false);
				}

				public DruckprozesseItem GetItem(int druckprozess, short typ, bool uncommittedSnapshot)
				{
					return DruckprozesseItem.Fetch(Adapter, druckprozess, typ, uncommittedSnapshot);
				}

				/// <summary>
				/// Declared new, hiding the inherited Delete. It only runs when called through a
				/// DruckprozesseFactory reference.
				/// </summary>
				public new bool Delete(int druckprozess, short typ)
				{
					return DruckprozesseItem.Delete(Adapter, druckprozess, typ);
				} 				
				
				public DruckprozesseSet GetList()
				{
					// The list is unfiltered, so every row Fetch returns for the adapter comes
					// back.
					return DruckprozesseSet.Fetch(Adapter, false);
				}

				public DruckprozesseSet GetList(bool uncommittedSnapshot)
				{
					return DruckprozesseSet.Fetch(Adapter, uncommittedSnapshot);
				}
			}
		}
