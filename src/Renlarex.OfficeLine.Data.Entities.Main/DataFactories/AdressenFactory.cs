/*
 * Wraps the static Create, Fetch and Delete members of AdressenItem and the Fetch of AdressenSet,
 * supplying the Adapter from the EntityFactory base on each call. Items are addressed by adresse
 * plus mandant; lists are per mandant only, with no finer filter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AdressenFactory : EntityFactory<AdressenItem, AdressenSet>
	{
        #region Constructors			
		public AdressenFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		public AdressenItem Create(int adresse, short mandant)
		{
			return AdressenItem.Create( this.Adapter, adresse, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot; the three-argument overload lets the caller choose
		/// the flag.
		/// </summary>
		public AdressenItem GetItem(int adresse, short mandant)
		{
			return AdressenItem.Fetch( this.Adapter, adresse, mandant, false);
		}

		public AdressenItem GetItem(int adresse, short mandant, bool uncommittedSnapshot)
		{
			return AdressenItem.Fetch( this.Adapter, adresse, mandant, uncommittedSnapshot);
		}

		public bool Delete(int adresse, short mandant)
		{
			return AdressenItem.Delete( this.Adapter, adresse, mandant);
		}

		public AdressenSet GetList(short mandant)
		{
			return AdressenSet.Fetch( this.Adapter, mandant, false);
		}

		public AdressenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return AdressenSet.Fetch( this.Adapter, mandant, uncommittedSnapshot);
		}
        #endregion
	}
}
