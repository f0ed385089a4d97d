using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkObjektPlatzhalterItem"/> and <see cref="PpsKalkObjektPlatzhalterSet"/> objects.
	/// </summary>
	public class PpsKalkObjektPlatzhalterFactory :
		EntityFactory<PpsKalkObjektPlatzhalterItem, PpsKalkObjektPlatzhalterSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkObjektPlatzhalterFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkObjektPlatzhalterItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkObjektPlatzhalterItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkObjektPlatzhalterItem Create(int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant)
		{
			// The placeholder row extends the object header key with the platzhalter string, so
			// each placeholder name occurs once per object, costing and index.
			return PpsKalkObjektPlatzhalterItem.Create(Adapter, objektId, kalkId, kalkIndex, platzhalter, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkObjektPlatzhalterItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkObjektPlatzhalterItem GetItem(int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant)
		{
			// Passes false, so placeholder values not yet committed are hidden.
			return PpsKalkObjektPlatzhalterItem.Fetch(Adapter, objektId, kalkId, kalkIndex, platzhalter, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkObjektPlatzhalterItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPlatzhalterItem GetItem(int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektPlatzhalterItem.Fetch(Adapter, objektId, kalkId, kalkIndex, platzhalter, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int objektId, int kalkId, int kalkIndex, string platzhalter, short mandant)
		{
			// Deletes one placeholder; the object header and the other placeholders are not named
			// in this call.
			return PpsKalkObjektPlatzhalterItem.Delete(Adapter, objektId, kalkId, kalkIndex, platzhalter, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPlatzhalterSet"/> containing all the records.
		/// </summary>
		public PpsKalkObjektPlatzhalterSet GetList(short mandant)
		{
			// Returns placeholders of all objects and costings of the mandant.
			return PpsKalkObjektPlatzhalterSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPlatzhalterSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPlatzhalterSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektPlatzhalterSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 2 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPlatzhalterSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPlatzhalterSet GetList(int objektId, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			// Leaves out platzhalter from the key, so the set holds every placeholder of one
			// object header.
			return PpsKalkObjektPlatzhalterSet.Fetch(Adapter, objektId, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
