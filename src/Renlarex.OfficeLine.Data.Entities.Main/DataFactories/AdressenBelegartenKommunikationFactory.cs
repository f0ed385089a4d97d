/*
 * Gives callers create, fetch, delete and list operations for AdressenBelegartenKommunikationItem
 * records identified by adresse, typBelegart and mandant. Every method is a one-line forward to a
 * static Create, Fetch or Delete on the item or set type, handing over the Adapter that the base
 * EntityFactory holds from construction; the shorter GetItem and GetList overloads pass false as
 * uncommittedSnapshot.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AdressenBelegartenKommunikationFactory : EntityFactory<AdressenBelegartenKommunikationItem, AdressenBelegartenKommunikationSet>
	{
        #region Constructors			
		public AdressenBelegartenKommunikationFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

		#region Methoden
		public AdressenBelegartenKommunikationItem Create(int adresse, int typBelegart, short mandant)
		{
			return AdressenBelegartenKommunikationItem.Create( this.Adapter, adresse, typBelegart, mandant);
		}

		public AdressenBelegartenKommunikationItem GetItem(int adresse, int typBelegart, short mandant)
		{
			return AdressenBelegartenKommunikationItem.Fetch( this.Adapter, adresse, typBelegart, mandant, false);
		}

		public AdressenBelegartenKommunikationItem GetItem(int adresse, int typBelegart, short mandant, bool uncommittedSnapshot)
		{
			return AdressenBelegartenKommunikationItem.Fetch( this.Adapter, adresse, typBelegart, mandant, uncommittedSnapshot);
		}

		public bool Delete(int adresse, int typBelegart, short mandant)
		{
			// Returns whatever bool AdressenBelegartenKommunikationItem.Delete reports for the
			// three-part key.
			return AdressenBelegartenKommunikationItem.Delete( this.Adapter, adresse, typBelegart, mandant);
		}

		public AdressenBelegartenKommunikationSet GetList(short mandant)
		{
			return AdressenBelegartenKommunikationSet.Fetch( this.Adapter, mandant, false);
		}

		public AdressenBelegartenKommunikationSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return AdressenBelegartenKommunikationSet.Fetch( this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters the list by adresse within a mandant, whereas
		/// AdressenBelegartenEMailZuordnungFactory filters its list by ansprechpartner.
		/// </summary>
		public AdressenBelegartenKommunikationSet GetList(int adresse, short mandant, bool uncommittedSnapshot)
		{
			return AdressenBelegartenKommunikationSet.Fetch( this.Adapter, adresse, mandant, uncommittedSnapshot);
		}
        #endregion
	}
}
