using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsFfRetourenMatSerienNrItem"/> and <see cref="PpsFfRetourenMatSerienNrSet"/> objects.
	/// </summary>
	public class PpsFfRetourenMatSerienNrFactory :
		EntityFactory<PpsFfRetourenMatSerienNrItem, PpsFfRetourenMatSerienNrSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsFfRetourenMatSerienNrFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsFfRetourenMatSerienNrItem"/> object but does not persist it to database.
		/// Use <see cref="PpsFfRetourenMatSerienNrItem.Save"/> to make it persistent.
		/// </summary>
		public PpsFfRetourenMatSerienNrItem Create(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, string serienNr, short mandant)
		{
			// The seven values are handed on in the same order as the parameters; because all four
			// ids share one type, a swap between the document and the position ids, or between the
			// two pairs, still compiles and silently keys the record wrongly.
			return PpsFfRetourenMatSerienNrItem.Create(Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, serienNr, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsFfRetourenMatSerienNrItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsFfRetourenMatSerienNrItem GetItem(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, string serienNr, short mandant)
		{
			// Passes false, so this overload never sees rows written in a transaction that has not
			// been committed yet; use the overload with the flag to see them.
			return PpsFfRetourenMatSerienNrItem.Fetch(Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, serienNr, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsFfRetourenMatSerienNrItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFfRetourenMatSerienNrItem GetItem(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, string serienNr, short mandant, bool uncommittedSnapshot)
		{
			// The key order here must match Create and Delete, since all three hand the same seven
			// values on to the item class.
			return PpsFfRetourenMatSerienNrItem.Fetch(Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, serienNr, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, string serienNr, short mandant)
		{
			// The result is false, not an exception, when no record matches all seven key values,
			// so callers that need the row gone must check it.
			return PpsFfRetourenMatSerienNrItem.Delete(Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, serienNr, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsFfRetourenMatSerienNrSet"/> containing all the records.
		/// </summary>
		public PpsFfRetourenMatSerienNrSet GetList(short mandant)
		{
			// The list is always limited to one mandant; records of other companies are never
			// returned by this overload.
			return PpsFfRetourenMatSerienNrSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsFfRetourenMatSerienNrSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFfRetourenMatSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsFfRetourenMatSerienNrSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 6 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsFfRetourenMatSerienNrSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFfRetourenMatSerienNrSet GetList(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, short mandant, bool uncommittedSnapshot)
		{
			// Six of the seven key values are given, leaving out only serienNr, so the set holds
			// every serial number recorded for that return position and return type.
			return PpsFfRetourenMatSerienNrSet.Fetch(Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
