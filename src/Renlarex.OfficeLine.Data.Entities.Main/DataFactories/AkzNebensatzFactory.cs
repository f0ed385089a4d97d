/*
 * Forwards create, fetch, delete and list calls for AkzNebensatzItem to its item and set types
 * with the Adapter held by the EntityFactory base. Single items are addressed by iD alone, while
 * lists are selected by mandant or by the combination of ktoKo, akz, wKz and mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AkzNebensatzFactory : EntityFactory<AkzNebensatzItem, AkzNebensatzSet>
	{
        #region Constructors			
		public AkzNebensatzFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		/// <summary>
		/// Takes no key values at all; GetItem and Delete need an iD that this call does not
		/// provide.
		/// </summary>
		public AkzNebensatzItem Create()
		{
			return AkzNebensatzItem.Create( this.Adapter);
		}

		public AkzNebensatzItem GetItem(int iD)
		{
			return AkzNebensatzItem.Fetch( this.Adapter, iD, false);
		}

		public AkzNebensatzItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return AkzNebensatzItem.Fetch( this.Adapter, iD, uncommittedSnapshot);
		}

		public bool Delete(int iD)
		{
			return AkzNebensatzItem.Delete( this.Adapter, iD);
		}

		public AkzNebensatzSet GetList(short mandant)
		{
			return AkzNebensatzSet.Fetch( this.Adapter, mandant, false);
		}

		public AkzNebensatzSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return AkzNebensatzSet.Fetch( this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters with the same four values, in the same order and types, that key an
		/// AkzHauptsatzItem in AkzHauptsatzFactory.
		/// </summary>
		public AkzNebensatzSet GetList(string ktoKo, string akz, string wKz, short mandant, bool uncommittedSnapshot)
		{
			return AkzNebensatzSet.Fetch( this.Adapter, ktoKo, akz, wKz, mandant, uncommittedSnapshot);
		}
        #endregion
	}
}
