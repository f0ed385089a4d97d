/*
 * Forwards item operations for dialog configuration entities keyed by tAN and mandant, and list
 * operations filtered by mandant alone. Each call passes the Adapter held by the EntityFactory
 * base. Results come back from the item and set types unchanged.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDialogConfigFactory : EntityFactory<USysDialogConfigItem, USysDialogConfigSet>
	{
		public USysDialogConfigFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public USysDialogConfigItem Create(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigItem.Create(this.Adapter, tAN, mandant);
		}
		
		/// <summary>
		/// Defaults uncommittedSnapshot to false. tAN is Int32 and mandant is Int16, so the types
		/// keep the two key parts from being swapped silently.
		/// </summary>
		public USysDialogConfigItem GetItem(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigItem.Fetch(this.Adapter, tAN, mandant, false);
		}

		public USysDialogConfigItem GetItem(Int32 tAN, Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysDialogConfigItem.Fetch(this.Adapter, tAN, mandant, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigItem.Delete(this.Adapter, tAN, mandant);
		}

		
		/// <summary>
		/// Lists are narrowed by mandant only, without tAN, and pass false for uncommittedSnapshot.
		/// </summary>
		public USysDialogConfigSet GetList(Int16 mandant)
		{
			return USysDialogConfigSet.Fetch(this.Adapter, mandant, false);
		}
		
		public USysDialogConfigSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysDialogConfigSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
