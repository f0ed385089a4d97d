/*
 * Lets callers holding one IEntityAdapter create, fetch, delete and list USysNLSFormsItem records.
 * Each call forwards this.Adapter to a static member of the item or set type. The key is three
 * strings: form, control and property.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysNLSFormsFactory : EntityFactory<USysNLSFormsItem, USysNLSFormsSet>
	{
		public USysNLSFormsFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// The three key strings are forwarded in the order form, control, property. GetItem and
		/// Delete use the same order.
		/// </summary>
		public USysNLSFormsItem Create( string form, string control, string property )
		{
			return USysNLSFormsItem.Create( this.Adapter, form, control, property );
		}
		

		/// <summary>
		/// uncommittedSnapshot defaults to false.
		/// </summary>
		public USysNLSFormsItem GetItem( string form, string control, string property )
		{
			return USysNLSFormsItem.Fetch( this.Adapter, form, control, property, false);
		}

		public USysNLSFormsItem GetItem( string form, string control, string property, bool uncommittedSnapshot )
		{
			return USysNLSFormsItem.Fetch( this.Adapter, form, control, property, uncommittedSnapshot );
		}

		/// <summary>
		/// Result is USysNLSFormsItem.Delete's return value.
		/// </summary>
		public bool Delete( string form, string control, string property )
		{
			return USysNLSFormsItem.Delete( this.Adapter, form, control, property );
		}

		public USysNLSFormsSet GetList()
		{
			return USysNLSFormsSet.Fetch( this.Adapter, false );
		}

		public USysNLSFormsSet GetList( bool uncommittedSnapshot )
		{
			return USysNLSFormsSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysNLSFormsFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
