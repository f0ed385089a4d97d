namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System; 
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;

	#region TempPrintStaffelrabattSet class

	/// <summary>
	///  is a set of TempPrintStaffelrabattItems
	/// </summary>
	[Serializable]
	public class TempPrintStaffelrabattSet : EntitySet<TempPrintStaffelrabattItem>
	{
		/// <summary>
		/// Initializes a new instance of the TempPrintStaffelrabattSet class.
		/// </summary>
		public TempPrintStaffelrabattSet() : base()
		{
		}

		/// <summary>
		/// Gets the System.Type object to identify the Entity type this set is assigned for.
		/// </summary>
		public override Type EntityType
		{
			// Names the item type, not the set type, so the framework builds each row as a
			// TempPrintStaffelrabattItem.
			get	{ return typeof(TempPrintStaffelrabattItem); }
		}

		/// <summary>
		/// Fetches a new or the committed instance of the TempPrintStaffelrabattSet class.
		/// </summary>
		public static TempPrintStaffelrabattSet Fetch(IEntityAdapter adapter)
		{
			// Passes false, so this overload never asks for an uncommitted snapshot.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches a new or the committed instance of the TempPrintStaffelrabattSet class.
		/// </summary>
		public static TempPrintStaffelrabattSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// No clause parameters are added, so this fetches every record in the table, across
			// all connections and print runs.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintStaffelrabattSet class.
		/// </summary>
		public static TempPrintStaffelrabattSet Fetch (IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintStaffelrabattSet>(parameters);
		}

		/// <summary>
		/// Gets the first TempPrintStaffelrabatt entity object from the store, that matches the given parameters.
		/// </summary>
		/// <param name="connID">The required value for columns ConnID.</param>
		/// <param name="iD">The required value for columns ID.</param>
		/// <param name="infodruckId">The required value for columns InfodruckId.</param>
		/// <param name="infodruckDatum">The required value for columns InfodruckDatum.</param>
		public TempPrintStaffelrabattItem FindItem (int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			// Field names are written as literals here rather than taken from the item's FieldID
			// constants, so a rename must change both places.
			predicates.AddEquals("ConnID" , connID);
			predicates.AddEquals("ID" , iD);
			predicates.AddEquals("InfodruckId" , infodruckId);
			predicates.AddEquals("InfodruckDatum" , infodruckDatum);
			// Searches only the items already loaded in this set, not the store; FindFirst returns
			// the first match even if several share the key.
			return this.FindFirst(predicates);
		}
	}
	#endregion

} // End of namespace
