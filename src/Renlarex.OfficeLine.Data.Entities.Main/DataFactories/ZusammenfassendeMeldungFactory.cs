/*
 * Forwards create, fetch, delete and list calls for ZusammenfassendeMeldungItem records to static
 * members of ZusammenfassendeMeldungItem and ZusammenfassendeMeldungSet, passing this.Adapter from
 * the EntityFactory base first. A single record needs nine key values: mandant, jahr,
 * meldezeitraum, berichtigung, eUUStID, eUDreiecksgeschaeft, periode, wKz and zM. Create, GetItem
 * and Delete all pass these on in this order, while GetList takes mandant only.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

    using Data;

    public class ZusammenfassendeMeldungFactory : EntityFactory<ZusammenfassendeMeldungItem, ZusammenfassendeMeldungSet>
    {

        public ZusammenfassendeMeldungFactory( IEntityAdapter adapter ) : base( adapter )
        {
        }


        /// <summary>
        /// Keep the parameter order. Several keys share the short type, so swapping jahr and
        /// meldezeitraum, for example, still compiles but passes a different key on.
        /// </summary>
        public ZusammenfassendeMeldungItem Create( short mandant, short jahr, short meldezeitraum, short berichtigung, string eUUStID, string eUDreiecksgeschaeft, int periode, string wKz, short zM )
        {
            return ZusammenfassendeMeldungItem.Create( this.Adapter, mandant, jahr, meldezeitraum, berichtigung, eUUStID, eUDreiecksgeschaeft, periode, wKz, zM );
        }


        public ZusammenfassendeMeldungItem GetItem( short mandant, short jahr, short meldezeitraum, short berichtigung, string eUUStID, string eUDreiecksgeschaeft, int periode, string wKz, short zM )
        {
            // Appends false as the snapshot flag after zM.
            return ZusammenfassendeMeldungItem.Fetch( this.Adapter, mandant, jahr, meldezeitraum, berichtigung, eUUStID, eUDreiecksgeschaeft, periode, wKz, zM, false );
        }

        public ZusammenfassendeMeldungItem GetItem( short mandant, short jahr, short meldezeitraum, short berichtigung, string eUUStID, string eUDreiecksgeschaeft, int periode, string wKz, short zM, bool uncommittedSnapshot )
        {
            return ZusammenfassendeMeldungItem.Fetch( this.Adapter, mandant, jahr, meldezeitraum, berichtigung, eUUStID, eUDreiecksgeschaeft, periode, wKz, zM, uncommittedSnapshot );
        }


        /// <summary>
        /// Returns the bool from ZusammenfassendeMeldungItem.Delete unchanged.
        /// </summary>
        public bool Delete( short mandant, short jahr, short meldezeitraum, short berichtigung, string eUUStID, string eUDreiecksgeschaeft, int periode, string wKz, short zM )
        {
            return ZusammenfassendeMeldungItem.Delete( this.Adapter, mandant, jahr, meldezeitraum, berichtigung, eUUStID, eUDreiecksgeschaeft, periode, wKz, zM );
        }


        public ZusammenfassendeMeldungSet GetList( short mandant )
        {
            return ZusammenfassendeMeldungSet.Fetch( this.Adapter, mandant, false );
        }

		public ZusammenfassendeMeldungSet GetList( short mandant, bool uncommittedSnapshot )
        {
			return ZusammenfassendeMeldungSet.Fetch( this.Adapter, mandant, uncommittedSnapshot );
        }
    }

}
