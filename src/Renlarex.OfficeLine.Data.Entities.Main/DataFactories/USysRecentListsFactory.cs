/*
 * Gives callers one entry point to create, fetch, delete and list USysRecentListsItem records.
 * Each method forwards its arguments unchanged to a static member of USysRecentListsItem or
 * USysRecentListsSet, together with the Adapter held by the EntityFactory base. Create, Fetch and
 * Delete receive the six key values in the same order, so one tuple of mandant, userName, app,
 * token, resource and name addresses the same record in all three.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

    using Data;

    public class USysRecentListsFactory : EntityFactory<USysRecentListsItem, USysRecentListsSet>
    {

        /// <summary>
        /// Hands the adapter to the base class, and every method below reads it back as
        /// this.Adapter.
        /// </summary>
        public USysRecentListsFactory( IEntityAdapter adapter ) : base( adapter )
        {
        }


        public USysRecentListsItem Create( short mandant, string userName, string app, string token, string resource, string name )
        {
            return USysRecentListsItem.Create( this.Adapter, mandant, userName, app, token, resource, name );
        }


        public USysRecentListsItem GetItem( short mandant, string userName, string app, string token, string resource, string name )
        {
            // Passes false for uncommittedSnapshot; use the seven-argument overload to choose the
            // flag.
            return USysRecentListsItem.Fetch( this.Adapter, mandant, userName, app, token, resource, name, false );
        }

        public USysRecentListsItem GetItem( short mandant, string userName, string app, string token, string resource, string name, bool uncommittedSnapshot )
        {
            return USysRecentListsItem.Fetch( this.Adapter, mandant, userName, app, token, resource, name, uncommittedSnapshot );
        }


        public bool Delete( short mandant, string userName, string app, string token, string resource, string name )
        {
            return USysRecentListsItem.Delete( this.Adapter, mandant, userName, app, token, resource, name );
        }


        public USysRecentListsSet GetList( short mandant )
        {
            return USysRecentListsSet.Fetch( this.Adapter, mandant, false );
        }

		public USysRecentListsSet GetList( short mandant, bool uncommittedSnapshot )
        {
			return USysRecentListsSet.Fetch( this.Adapter, mandant, uncommittedSnapshot );
        }
    }

}
