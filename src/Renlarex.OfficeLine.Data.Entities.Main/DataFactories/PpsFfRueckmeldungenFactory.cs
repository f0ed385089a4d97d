using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsFfRueckmeldungenItem"/> and <see cref="PpsFfRueckmeldungenSet"/> objects.
	/// </summary>
	public class PpsFfRueckmeldungenFactory :
		EntityFactory<PpsFfRueckmeldungenItem, PpsFfRueckmeldungenSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsFfRueckmeldungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsFfRueckmeldungenItem"/> object but does not persist it to database.
		/// Use <see cref="PpsFfRueckmeldungenItem.Save"/> to make it persistent.
		/// </summary>
		public PpsFfRueckmeldungenItem Create(int belIDFa, int belIDWe, int belPosIDWe, short mandant)
		{
			// Three ids plus mandant form the key; belIDFa, belIDWe and belPosIDWe are all int, so
			// their order must be kept exactly as the item class expects.
			return PpsFfRueckmeldungenItem.Create(Adapter, belIDFa, belIDWe, belPosIDWe, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsFfRueckmeldungenItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsFfRueckmeldungenItem GetItem(int belIDFa, int belIDWe, int belPosIDWe, short mandant)
		{
			// Passes false, so uncommitted changes of an open transaction stay hidden from this
			// read.
			return PpsFfRueckmeldungenItem.Fetch(Adapter, belIDFa, belIDWe, belPosIDWe, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsFfRueckmeldungenItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFfRueckmeldungenItem GetItem(int belIDFa, int belIDWe, int belPosIDWe, short mandant, bool uncommittedSnapshot)
		{
			return PpsFfRueckmeldungenItem.Fetch(Adapter, belIDFa, belIDWe, belPosIDWe, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int belIDFa, int belIDWe, int belPosIDWe, short mandant)
		{
			// Returns false when no record matches the four key values; nothing is thrown for a
			// missing row.
			return PpsFfRueckmeldungenItem.Delete(Adapter, belIDFa, belIDWe, belPosIDWe, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsFfRueckmeldungenSet"/> containing all the records.
		/// </summary>
		public PpsFfRueckmeldungenSet GetList(short mandant)
		{
			// Returns only the records of the given mandant; there is no overload for a partial
			// key on this entity.
			return PpsFfRueckmeldungenSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsFfRueckmeldungenSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFfRueckmeldungenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// With uncommittedSnapshot set to true, the list can include rows that a transaction
			// still open has written.
			return PpsFfRueckmeldungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}


		#endregion
	}
}
