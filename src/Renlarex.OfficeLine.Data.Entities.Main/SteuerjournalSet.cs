/*
 * Holds a collection of SteuerjournalItem entities for one mandant. The mandant Fetch overloads
 * build a QueryParameterList with a Mandant clause and the snapshot flag (false by default) and
 * pass it to the adapter. FindItem then searches the loaded items by ID.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	#region SteuerjournalSet
	[Serializable()]
	public class SteuerjournalSet:EntitySet<SteuerjournalItem>
	{
		#region SteuerjournalSet()
		public SteuerjournalSet() : 
				base()
		{
		}
		#endregion
		#region EntityType
		public override Type EntityType
		{
			get
			{
				return typeof(SteuerjournalItem);
			}
		}
		#endregion
		#region Fetch
		public static SteuerjournalSet Fetch(IEntityAdapter adapter, short mandant) 
		{
			return Fetch(adapter, mandant, false);		
		}
		public static SteuerjournalSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) 
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause key is the literal "Mandant", which equals
			// SteuerjournalItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);		
		}
		public static SteuerjournalSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<SteuerjournalSet>(parameters);		
		}
		#endregion
		#region FindByID

		/// <summary>
		/// Searches the current collection for the first item which matches 
		/// the supplied parameters and returns a reference to it.
		/// </summary>
		public SteuerjournalItem FindItem(int iD)
		{
			// Single-key lookup through FindFirst on the ID field of the items already in the
			// collection, with no query to the adapter.
			return FindFirst("ID", iD);
		}
		#endregion
	}
	#endregion
}
