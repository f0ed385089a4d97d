/*
 * Routes create, lookup, delete and list requests for AdressenverweiseItem to static members of
 * the item and set types, each time passing the Adapter stored by EntityFactory. The key has five
 * parts, adresse, kategorie, verweis, funktion and mandant, and Create, both GetItem overloads and
 * Delete take them in that order.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AdressenverweiseFactory : EntityFactory<AdressenverweiseItem, AdressenverweiseSet>
	{
        #region Constructors			
		public AdressenverweiseFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		/// <summary>
		/// kategorie and mandant are both short and verweis and funktion both strings, so a swapped
		/// pair in this five-part key still compiles.
		/// </summary>
		public AdressenverweiseItem Create(int adresse, short kategorie, string verweis, string funktion, short mandant)
		{
			return AdressenverweiseItem.Create( this.Adapter, adresse, kategorie, verweis, funktion, mandant);
		}

		public AdressenverweiseItem GetItem(int adresse, short kategorie, string verweis, string funktion, short mandant)
		{
			return AdressenverweiseItem.Fetch( this.Adapter, adresse, kategorie, verweis, funktion, mandant, false);
		}

		public AdressenverweiseItem GetItem(int adresse, short kategorie, string verweis, string funktion, short mandant, bool uncommittedSnapshot)
		{
			return AdressenverweiseItem.Fetch( this.Adapter, adresse, kategorie, verweis, funktion, mandant, uncommittedSnapshot);
		}

		public bool Delete(int adresse, short kategorie, string verweis, string funktion, short mandant)
		{
			return AdressenverweiseItem.Delete( this.Adapter, adresse, kategorie, verweis, funktion, mandant);
		}

		public AdressenverweiseSet GetList(short mandant)
		{
			return AdressenverweiseSet.Fetch( this.Adapter, mandant, false);
		}

		public AdressenverweiseSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return AdressenverweiseSet.Fetch( this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Narrows the per-mandant list to a single adresse; this filter exists only with an
		/// explicit uncommittedSnapshot argument.
		/// </summary>
		public AdressenverweiseSet GetList(int adresse, short mandant, bool uncommittedSnapshot)
		{
			return AdressenverweiseSet.Fetch( this.Adapter, adresse, mandant, uncommittedSnapshot);
		}
        #endregion
	}
}
