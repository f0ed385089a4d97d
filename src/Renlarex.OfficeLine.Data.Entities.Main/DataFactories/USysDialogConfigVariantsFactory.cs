/*
 * Routes create, fetch, delete and list requests for dialog configuration variant entities to
 * their item and set types along with the Adapter from the EntityFactory base. Items use tAN and
 * mandant as the key. Lists can be filtered by mandant, or by dialogConfigTAN and mandant
 * together.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDialogConfigVariantsFactory : EntityFactory<USysDialogConfigVariantsItem, USysDialogConfigVariantsSet>
	{
		public USysDialogConfigVariantsFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public USysDialogConfigVariantsItem Create(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigVariantsItem.Create(this.Adapter, tAN, mandant);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot. tAN and mandant are forwarded in the same order as
		/// in Create and Delete.
		/// </summary>
		public USysDialogConfigVariantsItem GetItem(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigVariantsItem.Fetch(this.Adapter, tAN, mandant, false);
		}

		public USysDialogConfigVariantsItem GetItem(Int32 tAN, Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysDialogConfigVariantsItem.Fetch(this.Adapter, tAN, mandant, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigVariantsItem.Delete(this.Adapter, tAN, mandant);
		}

		
		/// <summary>
		/// Lists by mandant alone, regardless of dialogConfigTAN.
		/// </summary>
		public USysDialogConfigVariantsSet GetList(Int16 mandant)
		{
			return USysDialogConfigVariantsSet.Fetch(this.Adapter, mandant, false);
		}
		
		public USysDialogConfigVariantsSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysDialogConfigVariantsSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		/// <summary>
		/// Adds dialogConfigTAN as a filter next to mandant. This overload has no default-snapshot
		/// twin, so callers must pass uncommittedSnapshot explicitly.
		/// </summary>
		public USysDialogConfigVariantsSet GetList(Int32 dialogConfigTAN, Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysDialogConfigVariantsSet.Fetch(this.Adapter, dialogConfigTAN, mandant, uncommittedSnapshot);
		}
	}
}
