/*
 * Forwards create, fetch, delete and list calls for ZuschlagsartenDetailsItem records to static
 * members of ZuschlagsartenDetailsItem and ZuschlagsartenDetailsSet, together with this.Adapter
 * from the EntityFactory base. A record is addressed by zuschlagID, the decimal abWert and
 * mandant, in that order. Lists are fetched either with mandant alone or, through the
 * three-argument GetList, with zuschlagID and mandant both passed to the Set's Fetch.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

    using Data;

    public class ZuschlagsartenDetailsFactory : EntityFactory<ZuschlagsartenDetailsItem, ZuschlagsartenDetailsSet>
    {

        public ZuschlagsartenDetailsFactory( IEntityAdapter adapter ) : base( adapter )
        {
        }


        public ZuschlagsartenDetailsItem Create( int zuschlagID, decimal abWert, short mandant )
        {
            return ZuschlagsartenDetailsItem.Create( this.Adapter, zuschlagID, abWert, mandant );
        }


        public ZuschlagsartenDetailsItem GetItem( int zuschlagID, decimal abWert, short mandant )
        {
            // Passes false for uncommittedSnapshot.
            return ZuschlagsartenDetailsItem.Fetch( this.Adapter, zuschlagID, abWert, mandant, false );
        }

        public ZuschlagsartenDetailsItem GetItem( int zuschlagID, decimal abWert, short mandant, bool uncommittedSnapshot )
        {
            return ZuschlagsartenDetailsItem.Fetch( this.Adapter, zuschlagID, abWert, mandant, uncommittedSnapshot );
        }


        public bool Delete( int zuschlagID, decimal abWert, short mandant )
        {
            return ZuschlagsartenDetailsItem.Delete( this.Adapter, zuschlagID, abWert, mandant );
        }


        public ZuschlagsartenDetailsSet GetList( short mandant )
        {
            return ZuschlagsartenDetailsSet.Fetch( this.Adapter, mandant, false );
        }

		public ZuschlagsartenDetailsSet GetList( short mandant, bool uncommittedSnapshot )
        {
			return ZuschlagsartenDetailsSet.Fetch( this.Adapter, mandant, uncommittedSnapshot );
        }

		/// <summary>
		/// Unlike the other GetList overloads, this one also hands zuschlagID to
		/// ZuschlagsartenDetailsSet.Fetch. It has no overload without the snapshot flag, so callers
		/// always supply it.
		/// </summary>
		public ZuschlagsartenDetailsSet GetList( int zuschlagID, short mandant, bool uncommittedSnapshot )
        {
			return ZuschlagsartenDetailsSet.Fetch( this.Adapter, zuschlagID, mandant, uncommittedSnapshot );
        }
    }

}
