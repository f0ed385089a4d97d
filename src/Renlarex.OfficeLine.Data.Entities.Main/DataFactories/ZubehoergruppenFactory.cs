/*
 * Forwards each create, fetch, delete and list call for ZubehoergruppenItem records to static
 * members of ZubehoergruppenItem and ZubehoergruppenSet, together with this.Adapter from the
 * EntityFactory base. A record's key is the string zubehoergruppe followed by mandant, and the
 * list methods take mandant only.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

    using Data;

    public class ZubehoergruppenFactory : EntityFactory<ZubehoergruppenItem, ZubehoergruppenSet>
    {

        public ZubehoergruppenFactory( IEntityAdapter adapter ) : base( adapter )
        {
        }


        public ZubehoergruppenItem Create( string zubehoergruppe, short mandant )
        {
            return ZubehoergruppenItem.Create( this.Adapter, zubehoergruppe, mandant );
        }


        public ZubehoergruppenItem GetItem( string zubehoergruppe, short mandant )
        {
            // Passes false for uncommittedSnapshot.
            return ZubehoergruppenItem.Fetch( this.Adapter, zubehoergruppe, mandant, false );
        }

        public ZubehoergruppenItem GetItem( string zubehoergruppe, short mandant, bool uncommittedSnapshot )
        {
            return ZubehoergruppenItem.Fetch( this.Adapter, zubehoergruppe, mandant, uncommittedSnapshot );
        }


        public bool Delete( string zubehoergruppe, short mandant )
        {
            return ZubehoergruppenItem.Delete( this.Adapter, zubehoergruppe, mandant );
        }


        public ZubehoergruppenSet GetList( short mandant )
        {
            // Both GetList overloads call the same ZubehoergruppenSet.Fetch, so GetList(m) and
            // GetList(m, false) make the identical call.
            return ZubehoergruppenSet.Fetch( this.Adapter, mandant, false );
        }

		public ZubehoergruppenSet GetList( short mandant, bool uncommittedSnapshot )
        {
			return ZubehoergruppenSet.Fetch( this.Adapter, mandant, uncommittedSnapshot );
        }
    }

}
