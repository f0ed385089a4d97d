/*
 * Forwards create, lookup, delete and per-mandant list calls to AdressenTelefonItem and
 * AdressenTelefonSet, passing the Adapter held by the EntityFactory base. A row is identified by
 * four values: adresse, ansprechpartner, mandant and a string typ. Overloads lacking
 * uncommittedSnapshot pass false.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AdressenTelefonFactory : EntityFactory<AdressenTelefonItem, AdressenTelefonSet>
	{
        #region Constructors			
		public AdressenTelefonFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		/// <summary>
		/// Key order here is adresse, ansprechpartner, mandant, typ, unlike
		/// AdressenBelegartenEMailZuordnungFactory where ansprechpartner comes last; both leading
		/// values are int, so swapping them still compiles.
		/// </summary>
		public AdressenTelefonItem Create(int adresse, int ansprechpartner, short mandant, string typ)
		{
			return AdressenTelefonItem.Create( this.Adapter, adresse, ansprechpartner, mandant, typ);
		}

		public AdressenTelefonItem GetItem(int adresse, int ansprechpartner, short mandant, string typ)
		{
			return AdressenTelefonItem.Fetch( this.Adapter, adresse, ansprechpartner, mandant, typ, false);
		}

		public AdressenTelefonItem GetItem(int adresse, int ansprechpartner, short mandant, string typ, bool uncommittedSnapshot)
		{
			return AdressenTelefonItem.Fetch( this.Adapter, adresse, ansprechpartner, mandant, typ, uncommittedSnapshot);
		}

		public bool Delete(int adresse, int ansprechpartner, short mandant, string typ)
		{
			return AdressenTelefonItem.Delete( this.Adapter, adresse, ansprechpartner, mandant, typ);
		}

		public AdressenTelefonSet GetList(short mandant)
		{
			return AdressenTelefonSet.Fetch( this.Adapter, mandant, false);
		}

		public AdressenTelefonSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return AdressenTelefonSet.Fetch( this.Adapter, mandant, uncommittedSnapshot);
		}
        #endregion
	}
}
