/*
 * Wraps the static create, fetch, delete and list methods of the dialog configuration variant item
 * entity, always passing the base class's Adapter. Single items are keyed by tAN and mandant.
 * Lists come in two kinds: filtered by mandant, or by dialogConfigVariantsTAN together with
 * mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDialogConfigVariantItemsFactory : EntityFactory<USysDialogConfigVariantItemsItem, USysDialogConfigVariantItemsSet>
	{
		public USysDialogConfigVariantItemsFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		public USysDialogConfigVariantItemsItem Create(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigVariantItemsItem.Create(this.Adapter, tAN, mandant);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot to the key-based Fetch.
		/// </summary>
		public USysDialogConfigVariantItemsItem GetItem(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigVariantItemsItem.Fetch(this.Adapter, tAN, mandant, false);
		}

		public USysDialogConfigVariantItemsItem GetItem(Int32 tAN, Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysDialogConfigVariantItemsItem.Fetch(this.Adapter, tAN, mandant, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 tAN, Int16 mandant)
		{
			return USysDialogConfigVariantItemsItem.Delete(this.Adapter, tAN, mandant);
		}

		
		/// <summary>
		/// Mandant-only listing, with uncommittedSnapshot defaulted to false.
		/// </summary>
		public USysDialogConfigVariantItemsSet GetList(Int16 mandant)
		{
			return USysDialogConfigVariantItemsSet.Fetch(this.Adapter, mandant, false);
		}
		
		public USysDialogConfigVariantItemsSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysDialogConfigVariantItemsSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}	
		
		/// <summary>
		/// Narrows the list by dialogConfigVariantsTAN in addition to mandant. Unlike the
		/// mandant-only lists, this overload has no form that defaults uncommittedSnapshot, so
		/// every caller must supply it.
		/// </summary>
		public USysDialogConfigVariantItemsSet GetList(Int32 dialogConfigVariantsTAN, Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysDialogConfigVariantItemsSet.Fetch(this.Adapter, dialogConfigVariantsTAN, mandant, uncommittedSnapshot);
		}
	}
}
