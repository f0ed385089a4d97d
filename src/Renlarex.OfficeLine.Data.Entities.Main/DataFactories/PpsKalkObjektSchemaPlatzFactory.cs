using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkObjektSchemaPlatzItem"/> and <see cref="PpsKalkObjektSchemaPlatzSet"/> objects.
	/// </summary>
	public class PpsKalkObjektSchemaPlatzFactory :
		EntityFactory<PpsKalkObjektSchemaPlatzItem, PpsKalkObjektSchemaPlatzSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkObjektSchemaPlatzFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkObjektSchemaPlatzItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkObjektSchemaPlatzItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkObjektSchemaPlatzItem Create(int kalkId, int kalkIndex, string platzhalter, short mandant)
		{
			// Unlike the object placeholders, this key has no objektId, so a placeholder here
			// belongs to the costing and index as a whole.
			return PpsKalkObjektSchemaPlatzItem.Create(Adapter, kalkId, kalkIndex, platzhalter, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkObjektSchemaPlatzItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkObjektSchemaPlatzItem GetItem(int kalkId, int kalkIndex, string platzhalter, short mandant)
		{
			// Passes false, so placeholders of an open transaction stay hidden.
			return PpsKalkObjektSchemaPlatzItem.Fetch(Adapter, kalkId, kalkIndex, platzhalter, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkObjektSchemaPlatzItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektSchemaPlatzItem GetItem(int kalkId, int kalkIndex, string platzhalter, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektSchemaPlatzItem.Fetch(Adapter, kalkId, kalkIndex, platzhalter, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int kalkId, int kalkIndex, string platzhalter, short mandant)
		{
			// Deletes one placeholder of the costing schema; the object placeholders of the same
			// name are a separate entity and are not touched by this call.
			return PpsKalkObjektSchemaPlatzItem.Delete(Adapter, kalkId, kalkIndex, platzhalter, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektSchemaPlatzSet"/> containing all the records.
		/// </summary>
		public PpsKalkObjektSchemaPlatzSet GetList(short mandant)
		{
			// Returns schema placeholders of every costing in the mandant.
			return PpsKalkObjektSchemaPlatzSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektSchemaPlatzSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektSchemaPlatzSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektSchemaPlatzSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 2 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektSchemaPlatzSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektSchemaPlatzSet GetList(int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			// Leaves out platzhalter, so the set holds all placeholders of one costing and index.
			return PpsKalkObjektSchemaPlatzSet.Fetch(Adapter, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
