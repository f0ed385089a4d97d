using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkSchemaCaptionsItem"/> and <see cref="PpsKalkSchemaCaptionsSet"/> objects.
	/// </summary>
	public class PpsKalkSchemaCaptionsFactory :
		EntityFactory<PpsKalkSchemaCaptionsItem, PpsKalkSchemaCaptionsSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkSchemaCaptionsFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkSchemaCaptionsItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkSchemaCaptionsItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkSchemaCaptionsItem Create(string variable)
		{
			// This entity takes no mandant; a caption keyed by variable applies to every company.
			return PpsKalkSchemaCaptionsItem.Create(Adapter, variable);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkSchemaCaptionsItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkSchemaCaptionsItem GetItem(string variable)
		{
			// Passes false, so captions not yet committed are not found.
			return PpsKalkSchemaCaptionsItem.Fetch(Adapter, variable, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkSchemaCaptionsItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkSchemaCaptionsItem GetItem(string variable, bool uncommittedSnapshot)
		{
			return PpsKalkSchemaCaptionsItem.Fetch(Adapter, variable, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(string variable)
		{
			// Since there is no mandant, deleting a caption removes it for all companies.
			return PpsKalkSchemaCaptionsItem.Delete(Adapter, variable);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkSchemaCaptionsSet"/> containing all the records.
		/// </summary>
		public PpsKalkSchemaCaptionsSet GetList()
		{
			// Returns the captions of all companies at once, as there is no mandant filter.
			return PpsKalkSchemaCaptionsSet.Fetch(Adapter, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkSchemaCaptionsSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkSchemaCaptionsSet GetList(bool uncommittedSnapshot)
		{
			return PpsKalkSchemaCaptionsSet.Fetch(Adapter, uncommittedSnapshot);
		}


		#endregion
	}
}
