/*
 * Forwards key values and the inherited Adapter to the static members of OpHauptsatzItem and
 * OpHauptsatzSet. Items are keyed by the strings ktoKo and opNr plus mandant. Lists come either
 * for a whole mandant or by an int adresse together with mandant.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class OpHauptsatzFactory : EntityFactory<OpHauptsatzItem, OpHauptsatzSet>
	{
		public OpHauptsatzFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// ktoKo and opNr are both strings, so passing them in reverse compiles but selects another
		/// key.
		/// </summary>
		public OpHauptsatzItem Create(string ktoKo, string opNr, short mandant)
		{
			return OpHauptsatzItem.Create(Adapter, ktoKo, opNr, mandant);
		}

		public OpHauptsatzItem GetItem(string ktoKo, string opNr, short mandant)
		{
			return OpHauptsatzItem.Fetch(Adapter, ktoKo, opNr, mandant, false);
		}

		public OpHauptsatzItem GetItem(string ktoKo, string opNr, short mandant, bool uncommittedSnapshot)
		{
			return OpHauptsatzItem.Fetch(Adapter, ktoKo, opNr, mandant, uncommittedSnapshot);
		}

		public bool Delete(string ktoKo, string opNr, short mandant)
		{
			return OpHauptsatzItem.Delete(Adapter, ktoKo, opNr, mandant);
		}

		public OpHauptsatzSet GetList(short mandant)
		{
			return OpHauptsatzSet.Fetch(Adapter,  mandant, false);
		}

		public OpHauptsatzSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return OpHauptsatzSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// The leading int adresse sets this apart from the two-argument overload; it has no
		/// variant that defaults uncommittedSnapshot.
		/// </summary>
		public OpHauptsatzSet GetList(int adresse, short mandant, bool uncommittedSnapshot)
		{
			return OpHauptsatzSet.Fetch(Adapter, adresse, mandant, uncommittedSnapshot);
		}

	}
}
