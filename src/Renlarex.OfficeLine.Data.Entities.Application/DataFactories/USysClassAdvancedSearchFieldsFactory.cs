/*
 * Lets code holding one IEntityAdapter create, fetch, delete and list
 * USysClassAdvancedSearchFieldsItem records through instance methods. Every call hands
 * this.Adapter and the caller's arguments to a static member of the item or set type. The
 * composite key is classValue plus fieldName, both strings.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysClassAdvancedSearchFieldsFactory : EntityFactory<USysClassAdvancedSearchFieldsItem, USysClassAdvancedSearchFieldsSet>
	{
		public USysClassAdvancedSearchFieldsFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		public USysClassAdvancedSearchFieldsItem Create( string classValue, string fieldName )
		{
			return USysClassAdvancedSearchFieldsItem.Create( this.Adapter, classValue, fieldName );
		}
		

		/// <summary>
		/// Fixes uncommittedSnapshot to false. Use the next overload to choose the snapshot mode.
		/// </summary>
		public USysClassAdvancedSearchFieldsItem GetItem( string classValue, string fieldName )
		{
			return USysClassAdvancedSearchFieldsItem.Fetch( this.Adapter, classValue, fieldName, false);
		}

		public USysClassAdvancedSearchFieldsItem GetItem( string classValue, string fieldName, bool uncommittedSnapshot )
		{
			return USysClassAdvancedSearchFieldsItem.Fetch( this.Adapter, classValue, fieldName, uncommittedSnapshot );
		}

		/// <summary>
		/// Reports the outcome of USysClassAdvancedSearchFieldsItem.Delete as returned.
		/// </summary>
		public bool Delete( string classValue, string fieldName )
		{
			return USysClassAdvancedSearchFieldsItem.Delete( this.Adapter, classValue, fieldName );
		}

		public USysClassAdvancedSearchFieldsSet GetList()
		{
			return USysClassAdvancedSearchFieldsSet.Fetch( this.Adapter, false );
		}

		public USysClassAdvancedSearchFieldsSet GetList( bool uncommittedSnapshot )
		{
			return USysClassAdvancedSearchFieldsSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysClassAdvancedSearchFieldsFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
