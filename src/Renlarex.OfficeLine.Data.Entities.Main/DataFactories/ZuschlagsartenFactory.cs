/*
 * Forwards create, fetch, delete and list calls for ZuschlagsartenItem records to static members
 * of ZuschlagsartenItem and ZuschlagsartenSet, passing this.Adapter from the EntityFactory base
 * first. A record is addressed by zuschlagID and mandant in that order, and GetList takes mandant
 * alone.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

    using Data;

    public class ZuschlagsartenFactory : EntityFactory<ZuschlagsartenItem, ZuschlagsartenSet>
    {

        public ZuschlagsartenFactory( IEntityAdapter adapter ) : base( adapter )
        {
        }


        public ZuschlagsartenItem Create( int zuschlagID, short mandant )
        {
            return ZuschlagsartenItem.Create( this.Adapter, zuschlagID, mandant );
        }


        public ZuschlagsartenItem GetItem( int zuschlagID, short mandant )
        {
            // Makes the same call as GetItem(zuschlagID, mandant, false).
            return ZuschlagsartenItem.Fetch( this.Adapter, zuschlagID, mandant, false );
        }

        public ZuschlagsartenItem GetItem( int zuschlagID, short mandant, bool uncommittedSnapshot )
        {
            return ZuschlagsartenItem.Fetch( this.Adapter, zuschlagID, mandant, uncommittedSnapshot );
        }


        public bool Delete( int zuschlagID, short mandant )
        {
            // Returns the bool from ZuschlagsartenItem.Delete without change.
            return ZuschlagsartenItem.Delete( this.Adapter, zuschlagID, mandant );
        }


        public ZuschlagsartenSet GetList( short mandant )
        {
            return ZuschlagsartenSet.Fetch( this.Adapter, mandant, false );
        }

		public ZuschlagsartenSet GetList( short mandant, bool uncommittedSnapshot )
        {
			return ZuschlagsartenSet.Fetch( this.Adapter, mandant, uncommittedSnapshot );
        }
    }

}
