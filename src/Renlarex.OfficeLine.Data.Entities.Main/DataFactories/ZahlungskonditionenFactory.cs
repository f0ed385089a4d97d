/*
 * Wraps ZahlungskonditionenItem and ZahlungskonditionenSet behind one factory. Single records are
 * created, fetched and deleted by the string zahlungskond, while the list call takes no key, so it
 * passes only the adapter and the snapshot flag. Each method passes this.Adapter from the
 * EntityFactory base as the first argument.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

    using Data;

    public class ZahlungskonditionenFactory : EntityFactory<ZahlungskonditionenItem, ZahlungskonditionenSet>
    {

        public ZahlungskonditionenFactory( IEntityAdapter adapter ) : base( adapter )
        {
        }


        public ZahlungskonditionenItem Create( string zahlungskond )
        {
            return ZahlungskonditionenItem.Create( this.Adapter, zahlungskond );
        }


        public ZahlungskonditionenItem GetItem( string zahlungskond )
        {
            // Passes false for uncommittedSnapshot; use the two-argument overload to choose
            // otherwise.
            return ZahlungskonditionenItem.Fetch( this.Adapter, zahlungskond, false );
        }

        public ZahlungskonditionenItem GetItem( string zahlungskond, bool uncommittedSnapshot )
        {
            return ZahlungskonditionenItem.Fetch( this.Adapter, zahlungskond, uncommittedSnapshot );
        }


        public bool Delete( string zahlungskond )
        {
            return ZahlungskonditionenItem.Delete( this.Adapter, zahlungskond );
        }


        public ZahlungskonditionenSet GetList( )
        {
            return ZahlungskonditionenSet.Fetch( this.Adapter, false );
        }

		public ZahlungskonditionenSet GetList( bool uncommittedSnapshot )
        {
			return ZahlungskonditionenSet.Fetch( this.Adapter, uncommittedSnapshot );
        }
    }

}
