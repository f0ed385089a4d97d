/*
 * Exposes creation, single-row lookup, deletion and list retrieval for
 * AdressenBelegartenEMailZuordnungItem records identified by adresse, typBelegart, mandant and
 * ansprechpartner. Each method forwards to a static member of the item or set type and passes the
 * Adapter inherited from EntityFactory, so every call goes through the adapter given to the
 * constructor. Overloads without an uncommittedSnapshot argument pass false for it.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AdressenBelegartenEMailZuordnungFactory : EntityFactory<AdressenBelegartenEMailZuordnungItem, AdressenBelegartenEMailZuordnungSet>
	{
        #region Constructors			
		public AdressenBelegartenEMailZuordnungFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		public AdressenBelegartenEMailZuordnungItem Create(int adresse, int typBelegart, short mandant, int ansprechpartner)
		{
			// Create takes the same four key values, in the same order, that GetItem and Delete
			// use.
			return AdressenBelegartenEMailZuordnungItem.Create( this.Adapter, adresse, typBelegart, mandant, ansprechpartner);
		}

		public AdressenBelegartenEMailZuordnungItem GetItem(int adresse, int typBelegart, short mandant, int ansprechpartner)
		{
			return AdressenBelegartenEMailZuordnungItem.Fetch( this.Adapter, adresse, typBelegart, mandant, ansprechpartner, false);
		}

		public AdressenBelegartenEMailZuordnungItem GetItem(int adresse, int typBelegart, short mandant, int ansprechpartner, bool uncommittedSnapshot)
		{
			return AdressenBelegartenEMailZuordnungItem.Fetch( this.Adapter, adresse, typBelegart, mandant, ansprechpartner, uncommittedSnapshot);
		}

		public bool Delete(int adresse, int typBelegart, short mandant, int ansprechpartner)
		{
			return AdressenBelegartenEMailZuordnungItem.Delete( this.Adapter, adresse, typBelegart, mandant, ansprechpartner);
		}

		public AdressenBelegartenEMailZuordnungSet GetList(short mandant)
		{
			return AdressenBelegartenEMailZuordnungSet.Fetch( this.Adapter, mandant, false);
		}

		public AdressenBelegartenEMailZuordnungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return AdressenBelegartenEMailZuordnungSet.Fetch( this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// The only filtered list: it selects by ansprechpartner within a mandant and, unlike the
		/// mandant-only list, has no overload that defaults uncommittedSnapshot.
		/// </summary>
		public AdressenBelegartenEMailZuordnungSet GetList(int ansprechpartner, short mandant, bool uncommittedSnapshot)
		{
			return AdressenBelegartenEMailZuordnungSet.Fetch( this.Adapter, ansprechpartner, mandant, uncommittedSnapshot);
		}
        #endregion
	}
}
