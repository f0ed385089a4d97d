using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkSchemaKopfItem"/> and <see cref="PpsKalkSchemaKopfSet"/> objects.
	/// </summary>
	public class PpsKalkSchemaKopfFactory :
		EntityFactory<PpsKalkSchemaKopfItem, PpsKalkSchemaKopfSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkSchemaKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkSchemaKopfItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkSchemaKopfItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkSchemaKopfItem Create(string kalkSchema, short mandant)
		{
			// The schema header is keyed by the kalkSchema string and mandant, so each company
			// keeps its own schemas.
			return PpsKalkSchemaKopfItem.Create(Adapter, kalkSchema, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkSchemaKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkSchemaKopfItem GetItem(string kalkSchema, short mandant)
		{
			// Passes false, so a header written in an open transaction is not visible.
			return PpsKalkSchemaKopfItem.Fetch(Adapter, kalkSchema, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkSchemaKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkSchemaKopfItem GetItem(string kalkSchema, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkSchemaKopfItem.Fetch(Adapter, kalkSchema, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(string kalkSchema, short mandant)
		{
			// Returns false when no schema header with this name exists for the mandant.
			return PpsKalkSchemaKopfItem.Delete(Adapter, kalkSchema, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkSchemaKopfSet"/> containing all the records.
		/// </summary>
		public PpsKalkSchemaKopfSet GetList(short mandant)
		{
			// Returns all costing schema headers of one mandant.
			return PpsKalkSchemaKopfSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkSchemaKopfSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkSchemaKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkSchemaKopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}


		#endregion
	}
}
