/*
 * Forwards create, fetch, delete and list requests for ZessionareItem records to the static
 * members of ZessionareItem and ZessionareSet, adding this.Adapter from the EntityFactory base. A
 * single record is addressed by zessionarID together with mandant, in that order, while GetList
 * takes mandant alone.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

    using Data;

    public class ZessionareFactory : EntityFactory<ZessionareItem, ZessionareSet>
    {

        public ZessionareFactory( IEntityAdapter adapter ) : base( adapter )
        {
        }


        public ZessionareItem Create( int zessionarID, short mandant )
        {
            return ZessionareItem.Create( this.Adapter, zessionarID, mandant );
        }


        public ZessionareItem GetItem( int zessionarID, short mandant )
        {
            // Does the same as the three-argument overload with uncommittedSnapshot set to false.
            return ZessionareItem.Fetch( this.Adapter, zessionarID, mandant, false );
        }

        public ZessionareItem GetItem( int zessionarID, short mandant, bool uncommittedSnapshot )
        {
            return ZessionareItem.Fetch( this.Adapter, zessionarID, mandant, uncommittedSnapshot );
        }


        public bool Delete( int zessionarID, short mandant )
        {
            // Returns the bool that ZessionareItem.Delete reports, unchanged.
            return ZessionareItem.Delete( this.Adapter, zessionarID, mandant );
        }


        public ZessionareSet GetList( short mandant )
        {
            return ZessionareSet.Fetch( this.Adapter, mandant, false );
        }

		public ZessionareSet GetList( short mandant, bool uncommittedSnapshot )
        {
			return ZessionareSet.Fetch( this.Adapter, mandant, uncommittedSnapshot );
        }
    }

}
