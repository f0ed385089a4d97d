/*
 * Exposes create, lookup, delete and per-mandant list operations for AkzHauptsatzItem, forwarding
 * each to a static member of the item or set type along with the Adapter from EntityFactory. Items
 * are keyed by the strings ktoKo, akz and wKz plus mandant; overloads without uncommittedSnapshot
 * pass false.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AkzHauptsatzFactory : EntityFactory<AkzHauptsatzItem, AkzHauptsatzSet>
	{
        #region Constructors			
		public AkzHauptsatzFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		/// <summary>
		/// All three leading key parts are strings, so the compiler cannot catch a caller that
		/// swaps ktoKo, akz and wKz.
		/// </summary>
		public AkzHauptsatzItem Create(string ktoKo, string akz, string wKz, short mandant)
		{
			return AkzHauptsatzItem.Create( this.Adapter, ktoKo, akz, wKz, mandant);
		}

		public AkzHauptsatzItem GetItem(string ktoKo, string akz, string wKz, short mandant)
		{
			return AkzHauptsatzItem.Fetch( this.Adapter, ktoKo, akz, wKz, mandant, false);
		}

		public AkzHauptsatzItem GetItem(string ktoKo, string akz, string wKz, short mandant, bool uncommittedSnapshot)
		{
			return AkzHauptsatzItem.Fetch( this.Adapter, ktoKo, akz, wKz, mandant, uncommittedSnapshot);
		}

		public bool Delete(string ktoKo, string akz, string wKz, short mandant)
		{
			return AkzHauptsatzItem.Delete( this.Adapter, ktoKo, akz, wKz, mandant);
		}

		public AkzHauptsatzSet GetList(short mandant)
		{
			return AkzHauptsatzSet.Fetch( this.Adapter, mandant, false);
		}

		public AkzHauptsatzSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return AkzHauptsatzSet.Fetch( this.Adapter, mandant, uncommittedSnapshot);
		}
        #endregion
	}
}
