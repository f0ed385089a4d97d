/*
 * Forwards key values and the inherited Adapter to the static members of
 * NummernkreiseProtokollItem and NummernkreiseProtokollSet. An item needs five key values in this
 * order: nummernkreis, belegnummer, mandant, belegjahr and aenderungsNr. This order differs from
 * the one NummernkreiseFactory uses for the values the two share. Lists take mandant only.
 */
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class NummernkreiseProtokollFactory : EntityFactory<NummernkreiseProtokollItem, NummernkreiseProtokollSet>
	{
		public NummernkreiseProtokollFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// belegnummer and aenderungsNr are both int, and mandant and belegjahr are both short, so
		/// swapped pairs compile but select another key.
		/// </summary>
		public NummernkreiseProtokollItem Create(string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr)
		{
			return NummernkreiseProtokollItem.Create(Adapter, nummernkreis, belegnummer, mandant, belegjahr, aenderungsNr);
		}

		public NummernkreiseProtokollItem GetItem(string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr)
		{
			// Defaults uncommittedSnapshot to false.
			return NummernkreiseProtokollItem.Fetch(Adapter, nummernkreis, belegnummer, mandant, belegjahr, aenderungsNr, false);
		}

		public NummernkreiseProtokollItem GetItem(string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr, bool uncommittedSnapshot)
		{
			return NummernkreiseProtokollItem.Fetch(Adapter, nummernkreis, belegnummer, mandant, belegjahr, aenderungsNr, uncommittedSnapshot);
		}

		public bool Delete(string nummernkreis, int belegnummer, short mandant, short belegjahr, int aenderungsNr)
		{
			return NummernkreiseProtokollItem.Delete(Adapter, nummernkreis, belegnummer, mandant, belegjahr, aenderungsNr);
		}

		public NummernkreiseProtokollSet GetList(short mandant)
		{
			return NummernkreiseProtokollSet.Fetch(Adapter,  mandant, false);
		}

		public NummernkreiseProtokollSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return NummernkreiseProtokollSet.Fetch(Adapter,  mandant, uncommittedSnapshot);
		}

	}
}
