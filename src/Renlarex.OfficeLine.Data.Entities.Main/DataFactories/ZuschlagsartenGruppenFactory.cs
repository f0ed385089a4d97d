/*
 * Forwards create, fetch, delete and list calls for ZuschlagsartenGruppenItem records to static
 * members of ZuschlagsartenGruppenItem and ZuschlagsartenGruppenSet, together with this.Adapter
 * from the EntityFactory base. A record's key is zuschlagID, gruppe, typ and mandant, in that
 * order. Lists are fetched with mandant alone or, in the three-argument GetList, with zuschlagID
 * and mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

    using Data;

    public class ZuschlagsartenGruppenFactory : EntityFactory<ZuschlagsartenGruppenItem, ZuschlagsartenGruppenSet>
    {

        public ZuschlagsartenGruppenFactory( IEntityAdapter adapter ) : base( adapter )
        {
        }


        /// <summary>
        /// zuschlagID and typ are both int, so the compiler will not catch them swapped; keep the
        /// order zuschlagID, gruppe, typ, mandant here and in GetItem and Delete.
        /// </summary>
        public ZuschlagsartenGruppenItem Create( int zuschlagID, string gruppe, int typ, short mandant )
        {
            return ZuschlagsartenGruppenItem.Create( this.Adapter, zuschlagID, gruppe, typ, mandant );
        }


        public ZuschlagsartenGruppenItem GetItem( int zuschlagID, string gruppe, int typ, short mandant )
        {
            // Passes false for uncommittedSnapshot.
            return ZuschlagsartenGruppenItem.Fetch( this.Adapter, zuschlagID, gruppe, typ, mandant, false );
        }

        public ZuschlagsartenGruppenItem GetItem( int zuschlagID, string gruppe, int typ, short mandant, bool uncommittedSnapshot )
        {
            return ZuschlagsartenGruppenItem.Fetch( this.Adapter, zuschlagID, gruppe, typ, mandant, uncommittedSnapshot );
        }


        public bool Delete( int zuschlagID, string gruppe, int typ, short mandant )
        {
            return ZuschlagsartenGruppenItem.Delete( this.Adapter, zuschlagID, gruppe, typ, mandant );
        }


        public ZuschlagsartenGruppenSet GetList( short mandant )
        {
            return ZuschlagsartenGruppenSet.Fetch( this.Adapter, mandant, false );
        }

		public ZuschlagsartenGruppenSet GetList( short mandant, bool uncommittedSnapshot )
        {
			return ZuschlagsartenGruppenSet.Fetch( this.Adapter, mandant, uncommittedSnapshot );
        }

		/// <summary>
		/// This overload has no variant without uncommittedSnapshot, so the flag must always be
		/// given.
		/// </summary>
		public ZuschlagsartenGruppenSet GetList( int zuschlagID, short mandant, bool uncommittedSnapshot )
        {
			return ZuschlagsartenGruppenSet.Fetch( this.Adapter, zuschlagID, mandant, uncommittedSnapshot );
        }
    }

}
